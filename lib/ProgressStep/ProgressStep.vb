''' <summary>
''' Wizard step indicator: a numbered box for each of ProgressMax steps, the current one
''' highlighted in white (as frmFirstTime highlights its current step label).
''' </summary>
Public Class ProgressStep
    Inherits UserControl

    Private _progressMax As Integer
    Private _currentStep As Integer

    ''' <summary>Number of steps shown.</summary>
    Public Property ProgressMax() As Integer
        Get
            Return _progressMax
        End Get
        Set(ByVal value As Integer)
            _progressMax = value
            Invalidate()
        End Set
    End Property

    ''' <summary>No step is current.</summary>
    Public Sub StepInit()
        _currentStep = 0
        Invalidate()
    End Sub

    ''' <summary>Next step, stopping at the last.</summary>
    Public Sub StepUp()
        If _currentStep < _progressMax Then
            _currentStep += 1
        End If
        Invalidate()
    End Sub

    ''' <summary>Previous step, stopping at the first.</summary>
    Public Sub StepBack()
        If _currentStep > 1 Then
            _currentStep -= 1
        End If
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        If _progressMax <= 0 Then
            Exit Sub
        End If
        Dim cellWidth As Integer = Width \ _progressMax
        Using format As New StringFormat()
            format.Alignment = StringAlignment.Center
            format.LineAlignment = StringAlignment.Center
            For i As Integer = 1 To _progressMax
                Dim box As New Rectangle((i - 1) * cellWidth + 3, 4, cellWidth - 6, Height - 8)
                If i = _currentStep Then
                    e.Graphics.FillRectangle(Brushes.White, box)
                    e.Graphics.DrawRectangle(Pens.SteelBlue, box)
                    e.Graphics.DrawString(i.ToString(), Font, Brushes.Black, box, format)
                Else
                    e.Graphics.DrawRectangle(Pens.Gray, box)
                    e.Graphics.DrawString(i.ToString(), Font, Brushes.Gray, box, format)
                End If
            Next
        End Using
    End Sub

End Class
