Namespace Controls

    ''' <summary>
    ''' Page container, like a tab control without tabs. Its children are ManagedPanels; only the
    ''' selected one is visible, and it fills the manager.
    ''' </summary>
    Public Class PanelManager
        Inherits Panel

        Private _selectedPanel As ManagedPanel

        ''' <summary>The page shown. Every other page is hidden.</summary>
        Public Property SelectedPanel() As ManagedPanel
            Get
                Return _selectedPanel
            End Get
            Set(ByVal value As ManagedPanel)
                _selectedPanel = value
                For Each page As Control In Controls
                    page.Visible = page Is value
                Next
                If value IsNot Nothing Then
                    value.Dock = DockStyle.Fill
                End If
            End Set
        End Property

        ''' <summary>Index of the page shown, in the order the pages were added; -1 when none.</summary>
        Public Property SelectedIndex() As Integer
            Get
                Return Controls.IndexOf(_selectedPanel)
            End Get
            Set(ByVal value As Integer)
                SelectedPanel = CType(Controls(value), ManagedPanel)
            End Set
        End Property

        ''' <summary>The first page added is shown until another is selected; later ones start hidden.</summary>
        Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            If _selectedPanel Is Nothing Then
                SelectedPanel = CType(e.Control, ManagedPanel)
            Else
                e.Control.Visible = False
            End If
        End Sub

    End Class

End Namespace
