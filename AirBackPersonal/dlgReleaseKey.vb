Imports Microsoft.Win32

''' <summary>
''' Asks for the release key that shows the original names of files saved with file-name
''' conversion. The key is the security password set on the options page; OK is given only when
''' it matches.
''' </summary>
Public Class dlgReleaseKey

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim strPw As String = ""
        Dim reg As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\RI\RX77C-110", False)
        If reg IsNot Nothing Then
            strPw = CStr(reg.GetValue("PW", ""))
            reg.Close()
        End If
        If strPw = "" Then strPw = CommonVB.CommonFunc.CalcMD5("")
        If CommonVB.CommonFunc.CalcMD5(txtKey.Text) <> strPw Then
            MessageBox.Show(Me, "解除キーが一致しません。", "AirBack 注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtKey.Focus()
            Exit Sub
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
