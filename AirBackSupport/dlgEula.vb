''' <summary>
''' Shows the license text from airback_eula.txt, which sits beside the executable, and reports the
''' user's choice through DialogResult: OK when Accept is clicked and Cancel when Cancel is clicked.
''' </summary>
Public Class dlgEula
    Private Sub dlgEula_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' 初期化
            Me.txtBoxEula.Text = ""

            Dim startupDir As String = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
            Dim eulaPath As String = System.IO.Path.Combine(startupDir, "airback_eula.txt")

            ' 書き込む
            Dim eula As String
            ' The file is read as Shift-JIS. If it is missing or unreadable, the exception is
            ' swallowed below and the box stays empty, so the dialog still opens.
            Dim sr As New System.IO.StreamReader(eulaPath, System.Text.Encoding.GetEncoding("Shift-JIS"))
            eula = sr.ReadToEnd()
            sr.Close()

            Me.txtBoxEula.Text = eula
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccept.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
