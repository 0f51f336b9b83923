Namespace Controls

    ''' <summary>One page of a PanelManager.</summary>
    Public Class ManagedPanel
        Inherits Panel
    End Class

End Namespace
