' Shows notice pages kept as "*_*.html" files in a data folder chosen by product type, one at a
' time, and lets the user page through, delete and reload them. ReadHistoryFiles collects and
' sorts the paths into _tFileInfo and points at the last one. ReadFileInfoFromRI then fills three
' labels and the browser from that file. The Up, Down and Delete handlers move or shrink the
' shared index and set the button states. _isDisplayed, together with tmrReturn, decides whether a
' browser navigation is the content loading or a link the user clicked.
Imports System.IO
Public Class frmDisplayInfomation
    '*******************************
    'AIRBACK お知らせControl
    '*******************************
    Private _tFileInfo As typFileInfo
    ''' <summary>
    ''' False lets the next Navigating event through, so content being loaded is not cancelled; True
    ''' makes every navigation count as a link click.
    ''' </summary>
    Private _isDisplayed As Boolean = False
    ''' <summary>
    ''' Chooses which product folder ReadHistoryFiles scans; it is set only in the constructor.
    ''' </summary>
    Private _eAirBack As clsActivation.enmAirBack

    ''' <summary>
    ''' Value type, so passing it ByVal copies index, but lstFileInfo in the copy still refers to
    ''' the same list object.
    ''' </summary>
    Private Structure typFileInfo
        Public index As Integer
        Public lstFileInfo As List(Of String)
    End Structure

    Public Sub New(ByVal eAirBack As clsActivation.enmAirBack)
        InitializeComponent()
        _eAirBack = eAirBack
    End Sub

    ''' <summary>
    ''' お知らせ、フォームロード処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmDisplayInfomation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Labels are cleared first so nothing stale shows when no notice file is found.
        Try
            lblVar1.Text = ""
            lblVar2.Text = ""
            lblVar3.Text = ""
            Call DispHistoryFilesAndChangeButton()

        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            MessageBox.Show(Me, ex.Message, "Air Back エラー [S2301]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' 「更新」ボタン押下処理、履歴を読む
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            ' Reset before loading so the content's own navigation is allowed; the timer later
            ' switches link handling back on.
            _isDisplayed = False
            DispHistoryFilesAndChangeButton()
            tmrReturn.Enabled = True
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            MessageBox.Show(Me, ex.Message, "Air Back エラー [S2302]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' 「↑」ボタン押下処理 前の履歴を読む
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Try
            ' Nothing is loaded yet or every file was deleted, so there is no position to move.
            If _tFileInfo.lstFileInfo Is Nothing OrElse _tFileInfo.lstFileInfo.Count = 0 Then
                Exit Sub
            End If
            _isDisplayed = False
            ' The list starts at its last entry, so Up moves toward later sorted paths and Down
            ' toward earlier ones.
            _tFileInfo.index = _tFileInfo.index + 1
            ' Clamp and disable Up on arrival; with 3 files, index 1 becomes 2, which is >= 2, so
            ' Up is disabled.
            If _tFileInfo.index >= _tFileInfo.lstFileInfo.Count - 1 Then
                _tFileInfo.index = _tFileInfo.lstFileInfo.Count - 1
                btnUp.Enabled = False
                btnDw.Enabled = True
            Else
                btnUp.Enabled = True
                btnDw.Enabled = True
            End If
            Call ReadFileInfoFromRI(_tFileInfo)
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            MessageBox.Show(Me, ex.Message, "Air Back エラー [S2303]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' 「↓」ボタン押下処理 後の履歴を読む
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDw.Click
        Try
            If _tFileInfo.lstFileInfo Is Nothing OrElse _tFileInfo.lstFileInfo.Count = 0 Then
                Exit Sub
            End If
            _isDisplayed = False
            _tFileInfo.index = _tFileInfo.index - 1
            ' With 3 files starting at index 2, Down gives 1 (both buttons on), then 0, which
            ' disables Down.
            If _tFileInfo.index <= 0 Then
                _tFileInfo.index = 0
                btnUp.Enabled = True
                btnDw.Enabled = False
            Else
                btnUp.Enabled = True
                btnDw.Enabled = True
            End If
            Call ReadFileInfoFromRI(_tFileInfo)
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            MessageBox.Show(Me, ex.Message, "Air Back エラー [S2304]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' 「削除」押下処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        Try
            _isDisplayed = False
            ' The display is cleared before the guard, so it ends up empty even when there is
            ' nothing to delete.
            lblVar1.Text = ""
            lblVar2.Text = ""
            lblVar3.Text = ""
            webBrowser.DocumentText = ""
            If _tFileInfo.lstFileInfo Is Nothing OrElse _tFileInfo.lstFileInfo.Count = 0 Then
                Exit Sub
            End If
            ' The entry is dropped from the list even if its file is already gone from disk.
            If System.IO.File.Exists(_tFileInfo.lstFileInfo.Item(_tFileInfo.index)) Then
                System.IO.File.Delete(_tFileInfo.lstFileInfo.Item(_tFileInfo.index))
            End If
            _tFileInfo.lstFileInfo.RemoveAt(_tFileInfo.index)
            Select Case _tFileInfo.lstFileInfo.Count
                ' Exit Try skips the reload, which would otherwise index position -1.
                Case 0
                    _tFileInfo.index = -1
                    webBrowser.DocumentText = ""
                    btnDel.Enabled = False
                    btnUp.Enabled = False
                    btnDw.Enabled = False
                    Exit Try
                ' A single remaining file leaves nowhere to page to.
                Case 1
                    btnUp.Enabled = False
                    btnDw.Enabled = False
                Case Else
                    btnUp.Enabled = True
                    btnDw.Enabled = True
            End Select
            _tFileInfo.lstFileInfo.Sort()
            ' Steps back one position: deleting index 2 of [a,b,c] leaves [a,b] and shows b;
            ' deleting index 0 gives -1, which is clamped to 0 and shows the next file.
            _tFileInfo.index = _tFileInfo.index - 1
            If _tFileInfo.index < 0 Then
                _tFileInfo.index = 0
            End If
            _isDisplayed = False
            Call ReadFileInfoFromRI(_tFileInfo)
            tmrReturn.Enabled = True
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            MessageBox.Show(Me, ex.Message, "Air Back エラー [S2305]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' 「閉じる」ボタン押下処理、フォームを閉じる
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            MessageBox.Show(Me, ex.Message, "Air Back エラー [S2306]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub DispHistoryFilesAndChangeButton()
        Dim lCount As Long
        Try
            ' The count is used only to set buttons. On 0 they are left as they were. On 1 Up and
            ' Down are not touched.
            lCount = ReadHistoryFiles()
            Select Case lCount
                Case 0
                Case 1
                    btnRefresh.Enabled = True
                    btnDel.Enabled = True
                Case Else
                    btnRefresh.Enabled = True
                    ' Up starts disabled because ReadHistoryFiles points at the last file.
                    btnUp.Enabled = False
                    btnDw.Enabled = True
                    btnDel.Enabled = True
            End Select
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            ' Re-raised with only the message, so the calling event handler shows it in its error
            ' box.
            Throw New Exception(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' 配信履歴ファイルを読む処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Function ReadHistoryFiles() As Long
        Try
            ' This default is kept when _eAirBack matches none of the cases below.
            Dim sDir As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Contoso\AirBack\Information"
            Select Case _eAirBack
                Case clsActivation.enmAirBack.ForPC
                    sDir = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Contoso\AirBack\Information"
                Case clsActivation.enmAirBack.ForFS
                    sDir = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\Contoso\AirBackFS\Information"
                Case clsActivation.enmAirBack.ForMSSQL
                    sDir = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\Contoso\AirBack for MSSQL\Information"
                Case clsActivation.enmAirBack.Personal
                    sDir = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Contoso\AirBackPersonal\Information"
            End Select
            ' Missing folder: clear the display and report 0, leaving any earlier list in
            ' _tFileInfo as it was.
            If Not System.IO.Directory.Exists(sDir) Then
                lblVar1.Text = ""
                lblVar2.Text = ""
                lblVar3.Text = ""
                webBrowser.DocumentText = ""
                Return 0
            End If
            ' Subfolders are searched too, and only names holding an underscore and ending in
            ' .html count.
            Dim sFiles As String() = System.IO.Directory.GetFiles(sDir, "*_*.html", System.IO.SearchOption.AllDirectories)
            If sFiles Is Nothing OrElse sFiles.Length = 0 Then
                webBrowser.DocumentText = ""
                Return 0
            End If
            ' The list is rebuilt from scratch, so earlier deletions and positions are discarded.
            _tFileInfo.lstFileInfo = New List(Of String)
            For Each sFile As String In sFiles
                _tFileInfo.lstFileInfo.Add(sFile)
            Next
            ' Full paths are sorted, so the folder part also affects the order.
            _tFileInfo.lstFileInfo.Sort()
            ' Start at the last sorted file, which is the one shown first.
            _tFileInfo.index = _tFileInfo.lstFileInfo.Count - 1
            Call ReadFileInfoFromRI(_tFileInfo)
            Return _tFileInfo.lstFileInfo.Count
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            Throw New Exception(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Reads the path at tFileInfo.index. The caller must ensure the list is non-empty and the
    ''' index is in range, or Item throws.
    ''' </summary>
    Private Sub ReadFileInfoFromRI(ByVal tFileInfo As typFileInfo)
        Try
            ' The file may have vanished since the folder scan; in that case the display is
            ' cleared instead of failing.
            If System.IO.File.Exists(tFileInfo.lstFileInfo.Item(tFileInfo.index)) Then
                ' The file is read as UTF-16. Its first three lines fill the labels and the fourth
                ' is the whole HTML body, so the page must sit on one line.
                Dim sReader As System.IO.StreamReader = New System.IO.StreamReader(tFileInfo.lstFileInfo.Item(tFileInfo.index), System.Text.Encoding.Unicode)
                lblVar1.Text = sReader.ReadLine
                lblVar2.Text = sReader.ReadLine
                lblVar3.Text = sReader.ReadLine
                webBrowser.DocumentText = sReader.ReadLine
                sReader.Close()
            Else
                lblVar1.Text = ""
                lblVar2.Text = ""
                lblVar3.Text = ""
                webBrowser.DocumentText = ""
            End If
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            Throw New Exception(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' WEBBrowser Navigating イベント、「_isDisplayed」をチェックしてWEBブラウザに表示する場合、
    ''' 「cancel=True」なので、このイベントが実行されるときはリンクがクリックされたとき
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub webBrowser_Navigating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles webBrowser.Navigating
        Try
            ' The first navigation after a reset is the page content loading, so it is allowed and
            ' the flag is flipped.
            If _isDisplayed = False Then
                _isDisplayed = True
                Exit Sub
            End If
            ' Every later navigation is cancelled inside the form and handled below as a link
            ' click.
            e.Cancel = True
            If e.Url.AbsoluteUri = "" Then
                Exit Sub
            End If
            ' Only absolute http or https links are passed on; any other scheme is silently
            ' ignored.
            If Not (e.Url.IsAbsoluteUri AndAlso _
                    (e.Url.Scheme = Uri.UriSchemeHttp OrElse e.Url.Scheme = Uri.UriSchemeHttps)) Then
                Exit Sub
            End If

            ' Checks connectivity with the proxy settings held in the shared fields before opening
            ' anything.
            If Not IsInternetConnected(_proxyUser, _proxyPass, _proxyHost, _isUseIESetting, False) Then
                MessageBox.Show(Me, "インターネット接続ができないため、Contosoのサイトに接続できません。" & vbCrLf & "インターネット接続できる環境で接続してください。", _
                "注意", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' Hands the URL to the system's default handler, so the page opens outside this form.
            System.Diagnostics.Process.Start(e.Url.AbsoluteUri)
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            MessageBox.Show(Me, ex.Message, "Air Back エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' One-shot: it disables itself and marks the content as shown. Refresh and Delete start it
    ''' after loading, so from then on navigations are treated as clicks.
    ''' </summary>
    Private Sub tmrReturn_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrReturn.Tick
        tmrReturn.Enabled = False
        _isDisplayed = True
    End Sub
End Class
