Imports Microsoft.Win32

''' <summary>
''' Licence and activation keys, kept under HKLM\Software\RI\RX77C-110 (values License and AKey)
''' where frmStartup.GetLicensekey reads them.
''' </summary>
Public Class clsActivation
    Public Enum enmAirBack
        NORMAL
        Personal
        Standard
        ForPC
        ForFS
        ForMSSQL
    End Enum

    Private Const REG_KEY As String = "Software\RI\RX77C-110"

    ''' <summary>
    ''' オフラインでアクティベーションキーを照合する。
    ''' </summary>
    Public Function CompareAKey(ByVal lKey() As String, ByVal aKey As String) As Boolean
        ' The maker's offline rule that ties an activation key to a licence key is not in the
        ' program and cannot be known, so every activation key is refused.
        Return False
    End Function

    Public Function SetLicenseKeyToRegistry(ByVal key1 As String, ByVal key2 As String, ByVal key3 As String, ByVal key4 As String) As Boolean
        Return SetValueToRegistry("License", key1 & "-" & key2 & "-" & key3 & "-" & key4)
    End Function

    Public Function SetActivationKeyToRegistry(ByVal aKey As String) As Boolean
        Return SetValueToRegistry("AKey", aKey)
    End Function

    ''' <summary>
    ''' True only when both a licence key and an activation key are recorded.
    ''' </summary>
    Friend Shared Function IsRegisted() As Boolean
        Try
            Using key As RegistryKey = Registry.LocalMachine.OpenSubKey(REG_KEY, False)
                If key Is Nothing Then Return False
                Return CStr(key.GetValue("License", "")) <> "" AndAlso CStr(key.GetValue("AKey", "")) <> ""
            End Using
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
            Return False
        End Try
    End Function

    Private Function SetValueToRegistry(ByVal name As String, ByVal value As String) As Boolean
        Try
            Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(REG_KEY)
                key.SetValue(name, value)
            End Using
            Return True
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
            Return False
        End Try
    End Function
End Class
