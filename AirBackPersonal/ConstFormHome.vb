''' <summary>
''' Captions of frmHome's wizard buttons. A button whose caption is "" is hidden and disabled
''' (frmHome.SetButtonSet2 / SetButtonSet3).
''' </summary>
Public NotInheritable Class ConstFormHome
    Public Const BTN_ALL_SELECT As String = ""
End Class
