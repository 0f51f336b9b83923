' Checks access rights for backup sources and the backup destination before a backup runs, using
' the native RX77CheckPermissions call, and shows the results only when that call does not return
' True. Load moves the form off screen, fills _tRX77Permission through SetDataToStruct, then
' passes it to CheckReadWrite. If the check returns True, tmrKill closes the dialog with OK once
' Load has finished; otherwise DispData fills both grids and the form is centred on the parent.
' Any exception in these steps reaches Load, which reports it as M0501 and sets Cancel.
Imports ReadWriteSettingFiles.ReadWriteSettingFiles
Imports System.Runtime.InteropServices

Public Class dlgCheckReadWrite

#Region "API定義"

    ''' <summary>
    ''' Sequential layout with pack 1 and an LPWStr dir set the native memory layout each element
    ''' must match.
    ''' </summary>
    <StructLayoutAttribute( _
     LayoutKind.Sequential, _
     pack:=1 )> _
    Public Structure RX77Permission
        <MarshalAs(UnmanagedType.LPWStr)> Public dir As String
        Public perm As UInt32
        Public result As UInt32
    End Structure

    ''' <summary>
    ''' The array is marshalled In/Out, so the native side writes each element's result field back
    ''' into _tRX77Permission.
    ''' </summary>
    <DllImport("AirBackCommons.dll", EntryPoint:="RX77CheckPermissions", CharSet:=CharSet.Unicode)> _
    Private Shared Function RX77CheckPermissions(ByVal username As String, _
         ByVal password As String, _
         ByVal domain As String, _
         <[In](), Out()> _
         ByVal perms As RX77Permission(), _
         ByVal len As Integer) As Boolean
    End Function
#End Region

#Region "メンバー定義"
    Private _pathBackupTo As String = ""
    Private _separateSettings As typSeparateSettings
    ''' <summary>
    ''' Source entries come first and the destination is always the last element; DispData relies on
    ''' this order.
    ''' </summary>
    Private _tRX77Permission() As RX77Permission
    Private _saveHeight As Integer = 0
    Private _parentForm As Form
#End Region

#Region "初期処理"
    Public Sub New(ByVal parentForm As Form, _
                   ByVal pathBackupTo As String, _
                   ByVal separateSettings As typSeparateSettings)

        InitializeComponent()
        _parentForm = parentForm
        _pathBackupTo = pathBackupTo
        _separateSettings = separateSettings

    End Sub

#End Region

#Region "ロード処理"
    Private Sub dlgCheckReadWrite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The form is kept off screen while the check runs, so the user does not see it when
            ' it closes itself on success.
            Me.Top = -1000
            Me.Left = -1000
            Me.Cursor = Cursors.WaitCursor
            Application.DoEvents()

            '高さを退避しておく
            _saveHeight = Me.DataGridViewListTo.Height

            '比較用構造体にデータをセットする
            Call SetDataToStruct()

            'チェックの実行
            If CheckReadWrite() Then
                tmrKill.Enabled = True
                Exit Sub
            End If

            Call DispData()

            ' Centres the dialog on the parent, e.g. parent Top 100, Height 600, dialog Height 300
            ' gives 100 + 300 - 150 = 250.
            Me.Top = _parentForm.Top + CInt(_parentForm.Height / 2) - CInt(Me.Height / 2)
            Me.Left = _parentForm.Left + CInt(_parentForm.Width / 2) - CInt(Me.Width / 2)

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M0501]", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturn.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

#Region "データのセット処理"

    ''' <summary>
    ''' Only settings of kind KIND_DRIVE_FULL with IsDoAct set become entries, each using the first
    ''' BackupObject item with perm 1.
    ''' </summary>
    Private Function SetDataToStruct() As Boolean
        Try
            _tRX77Permission = Nothing
            Dim flindx As Integer = 0

            For ix As Integer = 0 To _separateSettings.tSetting.Count - 1
                '外部ドライブの書き込みチェック用
                If _separateSettings.tSetting(ix).BackupKind = CommonVB.CommonFunc.enmBackupKind.KIND_DRIVE_FULL Then
                    '実行対象のみ
                    If _separateSettings.tSetting(ix).IsDoAct Then
                        ' The array grows by one slot per match, e.g. two matching settings fill
                        ' indices 0 and 1.
                        ReDim Preserve _tRX77Permission(flindx)
                        With _tRX77Permission(flindx)
                            .dir = _separateSettings.tSetting(ix).BackupObject(0)
                            .perm = 1
                        End With
                        flindx += 1
                    End If
                End If
            Next

            'バックアップ先の配列を作成
            ReDim Preserve _tRX77Permission(flindx)

            With _tRX77Permission(_tRX77Permission.Length - 1)
                .dir = _pathBackupTo
                ' The destination requests perm 3, while each source requests perm 1.
                .perm = 3
            End With

            Return True
        Catch ex As Exception
            ' Rethrowing keeps only the message, and Load shows that message as M0501.
            Throw New Exception(ex.Message)
        End Try

    End Function

#End Region

#Region "チェック処理"
    Private Function CheckReadWrite() As Boolean
        Try
            If _tRX77Permission Is Nothing OrElse _tRX77Permission.Length = 0 Then Return False

            ' Null credentials are passed for user name, password and domain.
            Return RX77CheckPermissions(Nothing, _
                                            Nothing, _
                                            Nothing, _
                                            _tRX77Permission, _
                                            _tRX77Permission.Length)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    Private Function DispData() As Boolean
        Try
            If _tRX77Permission Is Nothing Then Return True

            With Me.DataGridViewListFrom
                .SuspendLayout()
                .RowCount = 0

                ' Stops at Length - 2 so the last element, the destination, is left for the second
                ' grid; with no sources the loop runs zero times.
                For ix As Integer = 0 To _tRX77Permission.Length - 2
                    .RowCount += 1

                    .Item(0, ix).Value = _tRX77Permission(ix).dir

                    ' Only bit value 1 of result is shown for sources, as ○ when set and × when
                    ' clear.
                    Select Case (_tRX77Permission(ix).result And 1)
                        Case 0
                            .Item(1, ix).Value = "×"
                        Case 1
                            .Item(1, ix).Value = "○"
                    End Select

                Next
                .ClearSelection()

                .ResumeLayout()
            End With

            With Me.DataGridViewListTo
                .SuspendLayout()
                .RowCount = 1

                .Item(0, 0).Value = _tRX77Permission(_tRX77Permission.Length - 1).dir

                Select Case (_tRX77Permission(_tRX77Permission.Length - 1).result And 1)
                    Case 0
                        .Item(1, 0).Value = "×"
                    Case 1
                        .Item(1, 0).Value = "○"
                End Select

                ' For the destination, bit value 2 is also shown, in a third column.
                Select Case (_tRX77Permission(_tRX77Permission.Length - 1).result And 2)
                    Case 0
                        .Item(2, 0).Value = "×"
                    Case 2
                        .Item(2, 0).Value = "○"
                End Select

                .ClearSelection()

                .ResumeLayout()
            End With

            Return True
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function


#End Region

#Region "自己終了処理"
    Private Sub tmrKill_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrKill.Tick
        ' The timer is disabled first so the tick cannot run again while the form is closing.
        tmrKill.Enabled = False
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

#End Region
End Class
