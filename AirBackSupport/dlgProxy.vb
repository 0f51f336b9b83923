''' <summary>
''' Dialog that edits the shared proxy settings (_proxyHost, _proxyUser, _proxyPass,
''' _isUseIESetting) through three modes: no proxy, IE settings, or a manually typed IPv4 address
''' and port. On load it chooses the mode from the stored values and splits the stored host into the
''' octet and port boxes. The radio buttons' change handler enables only the boxes that apply to the
''' chosen mode. OK validates the input and calls IsInternetConnected with the candidate values. It
''' writes the shared fields only when that call returns True, so a failed test leaves the old
''' settings in place.
''' </summary>
Public Class dlgProxy

    Private Sub dlgProxy_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' With IE settings off and no stored host, the no-proxy mode is chosen. Setting Checked
        ' raises rdbProxy_CheckedChanged, which enables the matching boxes.
        If Not _isUseIESetting And _proxyHost = "" Then
            Me.rdbProxy1.Checked = True
        Else
            Me.rdbProxy2.Checked = _isUseIESetting
            Me.rdbProxy3.Checked = Not _isUseIESetting
        End If

        Dim hostInfo() As String = Nothing
        ' A stored host such as "w.x.y.z:port" gives two parts. An empty or malformed host gives
        ' any other count, so the boxes stay blank.
        hostInfo = _proxyHost.Split(":"c)

        If Not hostInfo Is Nothing AndAlso hostInfo.Length = 2 Then

            Me.txtPort.Text = hostInfo(1)

            Dim ipInfo() As String = hostInfo(0).Split("."c)
            If Not ipInfo Is Nothing AndAlso ipInfo.Length = 4 Then
                Me.txtIP1.Text = ipInfo(0)
                Me.txtIP2.Text = ipInfo(1)
                Me.txtIP3.Text = ipInfo(2)
                Me.txtIP4.Text = ipInfo(3)
            End If
        End If

        Me.txtUser.Text = _proxyUser
        Me.txtPass.Text = _proxyPass

    End Sub


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim msg As String
        ' Defaults to the stored host, so the IE-settings mode passes and saves that host
        ' unchanged.
        Dim proxyIP As String = _proxyHost

        ' Clears the credentials so that an empty user, password and host are tested and saved.
        If Me.rdbProxy1.Checked Then
            Me.txtUser.Text = ""
            Me.txtPass.Text = ""
            proxyIP = ""
        End If

        If Me.rdbProxy3.Checked Then
            ' Only checks that the boxes are not empty. Range limits come only from the key
            ' filter.
            If Me.txtIP1.Text.Trim = "" Or Me.txtIP2.Text.Trim = "" Or Me.txtIP3.Text.Trim = "" Or Me.txtIP4.Text.Trim = "" Or Me.txtPort.Text.Trim = "" Then
                MessageBox.Show(Me, "プロキシサーバIP/ポート番号を入力してください。", "注意", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            proxyIP = Me.txtIP1.Text & "." & Me.txtIP2.Text & "." & Me.txtIP3.Text & "." & Me.txtIP4.Text & ":" & Me.txtPort.Text
        End If

        ' If the connection test fails, the dialog stays open and nothing is saved.
        If Not IsInternetConnected(Me.txtUser.Text, Me.txtPass.Text, proxyIP, Me.rdbProxy2.Checked, True) Then
            msg = "インターネット接続ができませんでした。"
            If Not Me.rdbProxy1.Checked Then
                msg = "プロキシ経由での" & msg
            End If
            MessageBox.Show(Me, msg & vbCrLf & "入力を確認してください。", "注意", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If


        _proxyUser = Me.txtUser.Text
        _proxyPass = Me.txtPass.Text

        _proxyHost = proxyIP
        _isUseIESetting = Me.rdbProxy2.Checked

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub rdbProxy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbProxy1.CheckedChanged, rdbProxy2.CheckedChanged, rdbProxy3.CheckedChanged

        ' Select Case True runs the first branch whose condition is true. The event also fires for
        ' the button being unchecked, and the Checked test makes that call do nothing.
        Select Case True

            Case sender Is Me.rdbProxy1 AndAlso Me.rdbProxy1.Checked
                Me.txtIP1.Enabled = False
                Me.txtIP2.Enabled = False
                Me.txtIP3.Enabled = False
                Me.txtIP4.Enabled = False
                Me.txtPort.Enabled = False
                Me.txtUser.Enabled = False
                Me.txtPass.Enabled = False

            Case sender Is Me.rdbProxy2 AndAlso Me.rdbProxy2.Checked
                Me.txtIP1.Enabled = False
                Me.txtIP2.Enabled = False
                Me.txtIP3.Enabled = False
                Me.txtIP4.Enabled = False
                Me.txtPort.Enabled = False
                Me.txtUser.Enabled = True
                Me.txtPass.Enabled = True

            Case sender Is Me.rdbProxy3 AndAlso Me.rdbProxy3.Checked
                Me.txtIP1.Enabled = True
                Me.txtIP2.Enabled = True
                Me.txtIP3.Enabled = True
                Me.txtIP4.Enabled = True
                Me.txtPort.Enabled = True
                Me.txtUser.Enabled = True
                Me.txtPass.Enabled = True

        End Select

    End Sub

    Private Sub txtkey_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIP1.KeyPress, txtIP3.KeyPress, txtIP2.KeyPress, txtIP4.KeyPress, txtPort.KeyPress

        ' Only digits and backspace reach the IP and port boxes.
        If (e.KeyChar < "0"c Or e.KeyChar > "9"c) And e.KeyChar <> vbBack Then
            e.Handled = True
        End If

    End Sub

End Class
