Imports System.IO

''' <summary>
''' Searches the backed-up files of one destination by name (wildcards * and ?), through every
''' kind's area and generation.
''' </summary>
Public Class frmSearch
    ''' <summary>
    ''' Starts empty, so a search run before SetBackupPath is set passes an empty path to
    ''' GetTargetBase.
    ''' </summary>
    Private _BackupPath As String = ""
    Private _Index As Integer

    ''' <summary>
    ''' The path is read only when the search button is clicked, so it can be set at any time before
    ''' that.
    ''' </summary>
    Public WriteOnly Property SetBackupPath() As String
        Set(ByVal value As String)
            _BackupPath = value
        End Set
    End Property

    Public WriteOnly Property SetIndex() As Integer
        Set(ByVal value As Integer)
            _Index = value
        End Set
    End Property

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            Dim pattern As String = txtSearch.Text.Trim
            ' Leaving here skips setting the wait cursor, but the Finally below still runs and
            ' sets the default cursor.
            If pattern = "" Then Exit Sub
            ' A pattern without wildcards becomes a contains-match: report turns into *report*,
            ' while a*.txt is passed on as typed.
            If pattern.IndexOfAny(New Char() {"*"c, "?"c}) < 0 Then pattern = "*" & pattern & "*"
            Me.Cursor = Cursors.WaitCursor
            ListViewResult.Items.Clear()
            For Each kind As CommonVB.CommonFunc.enmRX77SourceType In [Enum].GetValues(GetType(CommonVB.CommonFunc.enmRX77SourceType))
                ' Every source kind except None is searched, and a kind whose base is empty or not
                ' an existing folder adds nothing.
                If kind = CommonVB.CommonFunc.enmRX77SourceType.None Then Continue For
                Dim base As String = modCommon.GetTargetBase(kind, _BackupPath)
                If base = "" OrElse Not Directory.Exists(base) Then Continue For
                ' The search recurses into subfolders, and an exception from any folder jumps to
                ' the Catch, which keeps the rows already added but leaves lblCount as it was.
                For Each f As String In Directory.GetFiles(base, pattern, SearchOption.AllDirectories)
                    Dim item As ListViewItem = ListViewResult.Items.Add(Path.GetFileName(f))
                    item.SubItems.Add(Path.GetDirectoryName(f))
                    item.SubItems.Add(File.GetLastWriteTime(f).ToString("yyyy/MM/dd HH:mm"))
                Next
            Next
            lblCount.Text = ListViewResult.Items.Count.ToString & " 件"
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.OPERATION, Now, AccessLog.AccessLog.enmMessageLevel.ERR, Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "")
            MessageBox.Show(Me, ex.Message, "AirBack エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
