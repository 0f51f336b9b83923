''' <summary>
''' Implementations return whether collecting files into dstDir succeeded, using iniFile settings.
''' </summary>
Public Interface InterfaceSupportFileCollector
    '' <summary>
    '' サポートファイルを収集する
    '' </summary>
    '' <param name="dstDir">サポートファイルを格納するフォルダ</param>
    Function CopySupportFiles(ByVal dstDir As String, ByVal iniFile As String) As Boolean
End Interface
