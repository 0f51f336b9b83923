''' <summary>
''' The activation object dlgLocalEntryReg works with (set through its Activation property).
''' </summary>
Friend Module modActivation
    Friend _Activation As clsActivation = Nothing
End Module
