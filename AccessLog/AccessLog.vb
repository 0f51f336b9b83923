' Writes and reads tab-separated, CRLF-terminated log records in dated files under one folder, and
' turns numeric codes into message text from the assembly's resources or the Windows system
' message table. The folder is set by the constructor or ChgLogPath, and MakeFileName builds every
' file path from it, the log kind, a yyyyMMdd date and an extract key, so the writer and the
' readers open the same name. WriteLog appends one line per call. ReadLogVar reads forward, either
' from a saved position or over the last few lines, and ReadLogVarReverse walks backward from the
' end or a saved line start, newest line first. Both readers split lines into typLogRecordVar
' entries and return a position that the caller passes back to continue, and every open is retried
' on IOException.
Imports CommonVB.CommonFunc
Imports System.IO
Imports System.Text
Imports System.Threading

''' <summary>
''' Each instance keeps its own folder path and resource manager; nothing here is Shared.
''' </summary>
Public Class AccessLog
  Public Const LOG_EXT As String = ".log"
  Public Const LOG_OP As String = "op_"            '操作履歴ログファイル先頭文字
  Public Const LOG_BK As String = "bk_"            'バックアップログファイル先頭文字
  Public Const LOG_RT As String = "rt_"            '戻しログファイル先頭文字
  Public Const LOG_UP As String = "up_"            '更新ログファイル先頭文字
  Public Const EXT_STATUS As String = ".status"
  Public Const EXT_RESTORE As String = ".restore"
  ''' <summary>
  ''' Open attempts per call: an IOException waits 50 ms and tries again until the tenth failure
  ''' throws, so about 450 ms of waiting at most.
  ''' </summary>
  Private Const MAX_RETRY As Integer = 10  '05.12.02 ファイルオープンリトライ他
  ''' <summary>
  ''' The readers compare these against raw bytes, so a line break is the byte pair 13 then 10.
  ''' </summary>
  Private Const CR As Integer = 13
  Private Const LF As Integer = 10
  ''' <summary>
  ''' Every path from MakeFileName is combined with this folder.
  ''' </summary>
  Private LogFolderPath As String = ""
  ''' <summary>
  ''' Built in the constructor over the assembly's "&lt;assembly name&gt;.message" resources; keys
  ''' are M plus four digits.
  ''' </summary>
  Public rm As System.Resources.ResourceManager

  ''' <summary>
  ''' LogFolder is ByRef, so the caller's variable gets the folder actually used: the system temp
  ''' path when the argument is empty or names a folder that does not exist. A missing folder is not
  ''' created here.
  ''' </summary>
  Public Sub New(ByRef LogFolder As String)
    Try
      If LogFolder <> "" Then
        LogFolderPath = LogFolder
        If Directory.Exists(LogFolderPath) <> True Then
          LogFolderPath = Path.GetTempPath
        End If
      Else
        LogFolderPath = Path.GetTempPath
      End If
      'メッセージリソースセット
      LogFolder = LogFolderPath
      Dim execute_assembly As System.Reflection.Assembly = _
          System.Reflection.Assembly.GetExecutingAssembly
      rm = New Resources.ResourceManager(execute_assembly.GetName.Name & ".message", execute_assembly)
    Catch ex As Exception
      ' Every method wraps failures this way: the original message, a line break and the method
      ' name, as an ApplicationException.
      Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Try
  End Sub

  Public WriteOnly Property ChgLogPath() As String
    Set(ByVal value As String)
      ' Unlike the constructor, a missing folder is created rather than replaced by the temp path,
      ' and later file names use it.
      LogFolderPath = value
      If Directory.Exists(AddFolderSlash(LogFolderPath)) <> True Then
        Directory.CreateDirectory(AddFolderSlash(LogFolderPath))
      End If
    End Set
  End Property

  Public Function GetCodeToMsgFromResource(ByVal ErrorCode As String) As String
    Try
      ' A non-numeric code gives an empty string. A numeric one is padded to four digits, so "12"
      ' looks up M0012 and 12345 looks up M12345. GetString gives Nothing for a key the resources
      ' lack.
      If IsNumeric(ErrorCode) <> True Then Return ""
      Return rm.GetString("M" & CType(ErrorCode, Integer).ToString("0000"))
    Catch ex As Exception
      Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Try
  End Function
  ' メッセージの先頭に付く情報の指定
  Private Enum FormatMessageOptions As Integer
    MaxWidthMask = &HFF
    AllocateBuffer = &H100
    IgnoreInserts = &H200
    FromString = &H400
    FromHModule = &H800
    FromSystem = &H1000
    ArgumentArray = &H2000
  End Enum
  ' Win32APIを呼ぶための記述
  Private Declare Function FormatMessage Lib "Kernel32.dll" Alias "FormatMessageA" (ByVal dwFlags As FormatMessageOptions, ByRef lpSource As IntPtr, ByVal dwMessageId As Integer, ByVal dwLanguageId As Integer, ByVal lpBuffer As System.Text.StringBuilder, ByVal nSize As Integer, ByRef Arguments As IntPtr) As Integer

  Public Function GetCodeToMsgFromOS(ByVal ErrorCode As String) As String
    Dim sbMsg As System.Text.StringBuilder
    Try
      If IsNumeric(ErrorCode) <> True Then Return ""
      sbMsg = New System.Text.StringBuilder(255)
      ' Language 0 lets the system choose. The returned character count is not used, so the result
      ' is whatever the 255-character buffer holds.
      FormatMessage(FormatMessageOptions.FromSystem, IntPtr.Zero, CType(ErrorCode, Integer), 0, sbMsg, sbMsg.Capacity, IntPtr.Zero)
      Return sbMsg.ToString()
    Catch ex As Exception
      Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Try
  End Function

  '05.12.02 上位アプリケーションからのパラメータ追加
  '05.12.02 上位アプリケーションからのパラメータ追加
  '05.12.15 OSからのエラーコードを取得する
  Public Sub WriteLog(ByVal LogKind As enmLogKind, _
                      ByVal DateEvent As DateTime, _
                      ByVal MessageLevel As enmMessageLevel, _
                      ByVal SourceProg As String, _
                      ByVal GeneratedPart As String, _
                      Optional ByVal ErrorCode As Integer = 0, _
                      Optional ByVal CorrespondCode As Integer = 0, _
                      Optional ByVal RunTimeErrCode As Integer = 0, _
                      Optional ByVal BackupSet As String = "", _
                      Optional ByVal OtherSrc As String = "", _
                      Optional ByVal OtherDst As String = "", _
                      Optional ByVal BackupKind As String = "")
    Dim sw As StreamWriter = Nothing
    Dim logLine As String
    Dim fileDate As String
    Dim RetryCount As Integer
    Try
      ' BACKUP records are not written here: leaving the Try goes straight to Finally with no file
      ' open.
      If LogKind = enmLogKind.BACKUP Then Exit Try
      fileDate = DateEvent.ToString("yyyyMMdd")
      ' BackupKind is the extract key of the file name, so for RESTORE it goes through the LD/NP
      ' and ST_ mapping in MakeFileName.
      Dim fname As String = MakeFileName(LogKind, fileDate, BackupKind)
      logLine = ""
      ' Column order is the one both readers expect for OPERATION and RESTORE: time, level,
      ' source, part, error, correspond, runtime code, backup set, source, destination.
      logLine = logLine & DateEvent.ToString("yyyy/MM/dd HH:mm:ss") & vbTab
      ' The level is stored as its number, e.g. ALERT is written as 2.
      logLine = logLine & DumpMessageLevel(MessageLevel).ToString.Trim() & vbTab
      logLine = logLine & SourceProg.Trim() & vbTab
      logLine = logLine & GeneratedPart.Trim() & vbTab
      ' Codes are zero-padded, so ErrorCode 7 gives 0007 and RunTimeErrCode 5 gives 00005. Values
      ' wider than the mask keep all their digits.
      logLine = logLine & ErrorCode.ToString("0000") & vbTab
      logLine = logLine & CorrespondCode.ToString("0000") & vbTab
      ' For an ERR entry with no runtime code, the value Marshal.GetLastWin32Error returns at this
      ' point is logged instead.
      If MessageLevel = enmMessageLevel.ERR AndAlso RunTimeErrCode = 0 Then
        RunTimeErrCode = System.Runtime.InteropServices.Marshal.GetLastWin32Error()
      End If
      logLine = logLine & RunTimeErrCode.ToString("00000") & vbTab
      logLine = logLine & BackupSet.Trim() & vbTab
      ' UPDATE lines end with one free field (9 in all), and OPERATION and RESTORE lines end with
      ' source and destination (10 in all). Only embedded CRLF pairs are removed, which keeps a
      ' record on one line.
      Select Case LogKind
        Case enmLogKind.UPDATE
          logLine = logLine & OtherSrc.Replace(ControlChars.CrLf, "").Trim()
        Case enmLogKind.OPERATION, enmLogKind.BACKUP, enmLogKind.RESTORE
          logLine = logLine & OtherSrc.Replace(ControlChars.CrLf, "").Trim() & vbTab & _
            OtherDst.Replace(ControlChars.CrLf, "").Trim()
      End Select

      RetryCount = 0
      Do While True
        Try
          ' Appends in UTF-8, writing the three-byte preamble into a new file first. A file of
          ' three bytes or less therefore holds no record, and the readers test for that bound.
          sw = New StreamWriter(fname, True, System.Text.Encoding.UTF8)
          Exit Do
        Catch ex As IOException
          RetryCount += 1
          If RetryCount < MAX_RETRY Then
            Thread.Sleep(50)
            Continue Do
          End If
          Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod().Name & ":ファイルオープンリトライ回数オーバー")
        Catch ex As Exception
          ' Any exception other than IOException ends the retry at once, keeping only its message.
          Throw New ApplicationException(ex.Message)
        End Try
      Loop
      ' Lines end in CRLF on every platform: ReadLogVarReverse looks for CR LF pairs.
      sw.Write(logLine & vbCrLf)
    Catch ex As Exception
      Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod().Name)
    Finally
      ' Runs on every path, including the BACKUP exit where sw is still Nothing.
      If sw Is Nothing = False Then
        sw.Close()
        sw.Dispose()
      End If
    End Try
  End Sub


  '05.12.02 上位アプリケーションからのパラメータ追加
  Public Sub ReadLogVar(ByVal LogKind As enmLogKind, _
                        ByVal ReadFromEnd As Integer, _
                        ByRef tBuff() As typLogRecordVar, _
                        ByRef LastPosition As Long, _
                        Optional ByVal StartPosition As Long = -1, _
                        Optional ByVal ReadDate As String = "", _
                        Optional ByVal StrExtract As String = "")
    ' StartPosition above 0 resumes after a LastPosition from an earlier call. Otherwise a nonzero
    ' ReadFromEnd reads only that many lines from the end, and zero reads the whole file.
    Dim buf As String
    Dim fs As FileStream = Nothing
    Dim fi As FileInfo
    Dim sr As StreamReader
    Dim LineItem As String
    Dim RecordData As List(Of String)
    Dim sitem() As String
    Dim fname As String
    Dim RetryCount As Integer
    Dim LineCount As Integer
    Dim before As Integer
    Dim current As Integer
    Dim offset As Long
    Dim ec As Text.Encoding = Text.Encoding.UTF8
    Try
      'ファイル情報の取得
      '******  MOD  2005.11.22
      If LogKind = enmLogKind.UPDATE Then Exit Try
      ' An empty date means today's file.
      If ReadDate = "" Then
        ReadDate = Now.ToString("yyyyMMdd")
      End If
      '******  MOD  2005.11.22
      fname = MakeFileName(LogKind, ReadDate, StrExtract)
      '*
      RetryCount = 0
      Do While True
        Try
          ' A missing file returns at once with tBuff and LastPosition unchanged.
          ' FileShare.ReadWrite lets WriteLog keep appending while this stream is open.
          If File.Exists(fname) <> True Then Exit Sub
          fs = New FileStream(fname, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
          Exit Do
        Catch ex As IOException
          RetryCount += 1
          If RetryCount < MAX_RETRY Then
            Thread.Sleep(50)
            Continue Do
          End If
          Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod().Name & ":ファイルオープンリトライ回数オーバー")
        Catch ex As Exception
          Throw New ApplicationException(ex.Message)
        End Try
      Loop
      fi = New FileInfo(fname)
      ' Three bytes or less is at most the UTF-8 preamble, so there is nothing to read.
      If fi.Length <= 3 Then Exit Try

      RecordData = New List(Of String)
      sitem = Nothing

      If StartPosition > 0 Then
        ' Pairs with LastPosition = Position - 1 below: a file read to 500 bytes returns 499, and
        ' the next call starts at byte 500, the first byte appended since.
        fs.Seek(StartPosition + 1, SeekOrigin.Begin)
      Else
        If ReadFromEnd Then
          '既読部分の最終行の位置を取得する
          offset = 0
          LineCount = 0
          ' Walks back one byte per pass. ReadByte advances the position, so each Seek is taken
          ' from End. before holds the byte to the right of current, so a CR followed by LF counts
          ' as one break.
          Do
            offset -= 1
            Try
              ' Seeking before the file start throws, meaning there are fewer breaks than asked
              ' for; the whole file is then read from byte 0.
              fs.Seek(offset, SeekOrigin.End)
            Catch ex As Exception
              '既読部分が存在しない場合
              fs.Seek(0, SeekOrigin.Begin)
              Exit Do
            End Try
            current = fs.ReadByte()
            If current = CR And before = LF Then
              LineCount += 1
            End If
            ' The last line's own CRLF is the first break counted. With ReadFromEnd = 2 the walk
            ' stops at the third break from the end, and Seek(1, Current) steps past its LF so the
            ' last two lines are read.
            If LineCount > ReadFromEnd Then
              fs.Seek(1, SeekOrigin.Current)
              Exit Do
            End If
            before = current
          Loop Until 0
        End If
      End If
      '既読部分の最終行の次の行から読込
      sr = New StreamReader(fs, ec)
      LineItem = ""
      ' When reading from byte 0, the StreamReader detects and skips the UTF-8 preamble; blank
      ' lines are dropped.
      Do While sr.EndOfStream <> True
        LineItem = sr.ReadLine()
        If LineItem Is Nothing Then Continue Do
        If LineItem = "" Then Continue Do
        Select Case LogKind
          '******  MOD  2007.03.01
          Case enmLogKind.BACKUP
            '・バックアップログファイルは時系列が混在する
            '・LD/NPは日付でsort
            '・他は機器別の配列でsort
            sitem = LineItem.Split(vbTab.ToCharArray())
            ' Field 1 decides which rows are kept. LD and NP rows are kept only when StrExtract is
            ' LN, and any other row only when field 1 equals StrExtract exactly.
            Select Case sitem(1)
              Case "LD", "NP"
                If StrExtract = "LN" Then
                  RecordData.Add(LineItem)
                End If
              Case Else
                If sitem(1) = StrExtract Then
                  RecordData.Add(LineItem)
                End If
            End Select
            '******  MOD  2007.03.01
        Case Else
            RecordData.Add(LineItem)
        End Select

      Loop
      '******  MOD  2006.09.16
      ReDim tBuff(RecordData.Count - 1)
      '******  MOD  2006.09.16
      current = 0
      ' With no rows, ReDim tBuff(-1) gives an empty array. A row with too few fields leaves by
      ' Continue For before current advances, so kept rows stay contiguous and the final ReDim
      ' Preserve drops the unused tail.
      For Each buf In RecordData
        sitem = buf.Split(vbTab.ToCharArray())
        Select Case LogKind
          Case enmLogKind.OPERATION, enmLogKind.RESTORE
            ' OPERATION and RESTORE need the 10 fields WriteLog produces; extra fields are
            ' ignored.
            If sitem.Length < 10 Then Continue For
            With tBuff(current)
              .DateEvent = sitem(0).Trim
              .MessageLevel = sitem(1).Trim
              .SourceProg = sitem(2).Trim
              .GeneratedPart = sitem(3).Trim
              .ErrorCode = sitem(4).Trim
              .CorrespondCode = sitem(5).Trim
              .RunTimeErrCode = sitem(6).Trim
              .BackupSet = sitem(7).Trim
              .SrcFileName = sitem(8).Trim
              .DstFileName = sitem(9).Trim
            End With
          Case enmLogKind.BACKUP
            ' BACKUP rows need 13 fields, with the kind in column 1 and the level in column 2.
            If sitem.Length < 13 Then Continue For
            With tBuff(current)
              .DateEvent = sitem(0).Trim
              .BackupKind = sitem(1).Trim
              .MessageLevel = sitem(2).Trim
              .BackupToFolder = sitem(3).Trim
              .BackupFileName = sitem(4).Trim
              .SourceProg = sitem(5).Trim
              .GeneratedPart = sitem(6).Trim
              .ErrorCode = sitem(7).Trim
              .CorrespondCode = sitem(8).Trim
              .RunTimeErrCode = sitem(9).Trim
              .BackupSet = sitem(10).Trim
              .SrcFileName = sitem(11).Trim
              .DstFileName = sitem(12).Trim
            End With
        End Select
        current += 1
      Next buf
      ReDim Preserve tBuff(current - 1)
      ' Once the reader reaches the end of the stream, the position is the file length, so this is
      ' the index of the last byte.
      LastPosition = fs.Position - 1
    Catch ex As Exception
      Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod().Name)
    Finally
      If fs Is Nothing = False Then
        fs.Close()
        fs.Dispose()
      End If
    End Try
  End Sub

  '******  ADD  2006.08.22
  '05.05.15 ログの逆順読み込み
  Public Function ReadLogVarReverse(ByVal LogKind As enmLogKind, _
                       ByVal ReadDate As String, _
                       ByVal MaxRead As UInt32, _
                       ByVal ReadStart As Long, _
                       ByRef ReadLast As Long, _
                       ByRef tBuff() As typLogRecordVar, _
                       Optional ByVal StrExtract As String = "") As Boolean

    ' Returns False for a missing file, an UPDATE kind, a file of three bytes or less, or a failed
    ' seek. It returns True otherwise, even when no line was found. ControlCodeBuff remembers an
    ' LF seen to the right, so a CR only counts as a break after one.
    Dim ControlCodeBuff As Byte
    Dim fs As FileStream = Nothing
    Dim fname As String
    Dim RetryCount As Integer     'ファイルオープンリトライ回数
    Dim ec As Text.Encoding = Text.Encoding.UTF8

    Try
      '******  MOD  2005.11.22
      If LogKind = enmLogKind.UPDATE Then Exit Try
      If ReadDate = "" Then
        ReadDate = Now.ToString("yyyyMMdd")
      End If
      '******  MOD  2005.11.22
      fname = MakeFileName(LogKind, ReadDate, StrExtract)
      '*
      RetryCount = 0
      Do While True
        Try
          If File.Exists(fname) <> True Then Exit Function
          fs = New FileStream(fname, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
          Exit Do
        Catch ex As IOException
          RetryCount += 1
          If RetryCount < MAX_RETRY Then
            Thread.Sleep(50)
            Continue Do
          End If
          Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod().Name & ":ファイルオープンリトライ回数オーバー")
        Catch ex As Exception
          Throw New ApplicationException(ex.Message)
        End Try
      Loop
      '*
      'ファイルサイズ取得
      Dim fi As New FileInfo(fname)
      ' Same empty-file bound as ReadLogVar.
      If fi.Length <= 3 Then Return False

      '読み込みポインタセット
      Dim CurrentPosition As Long = 0
      Try
        ' A ReadLast of -1 from an earlier call makes this Seek fail, so the walk ends with False
        ' once the file start was reached.
        If ReadStart = 0 Then
          '先頭ポインタセット
          CurrentPosition = fs.Seek(0, SeekOrigin.End)
        Else
          '先頭位置を記憶
          CurrentPosition = fs.Seek(ReadStart, SeekOrigin.Begin)
        End If
      Catch ex As Exception
        Return False
      End Try

      Dim ReadCnt As Integer = 0
      Dim OneBytes(0) As Byte
      ' A line plus its CRLF must fit in these 4096 bytes, because Fwd - Bwd bytes are read into
      ' it in one call.
      Dim dumBuff(4095) As Byte
      Dim Fwd As Long = 0 '(改行コード)+(1行データ)を後方サーチするときの最終アドレス
      Dim Bwd As Long = 0 '(改行コード)+(1行データ)を後方サーチするときの最初アドレス
      ' LFFlg is set once the CRLF that closes the current line has been found; the next CRLF to
      ' its left then opens the line.
      Dim LFFlg As Boolean = False
      Dim LineItem As String = ""
      Dim buf As Char()
      ReDim buf(0)
      Dim RecordData As New List(Of String)
      Dim sitem() As String = Nothing
      ' buf holds only the null char, so TrimEnd drops the buffer's unused zero bytes after
      ' decoding.
      buf(0) = vbNullChar

      '最初の1行について
      Do
        '後方サーチ
        CurrentPosition = fs.Seek(-1, SeekOrigin.Current)
        '1バイトRead
        fs.Read(OneBytes, 0, 1)
        'ポインタ戻し
        CurrentPosition = fs.Seek(-1, SeekOrigin.Current)
        ' Each pass moves back one byte and stays on the byte just read. For "AB\r\nCD\r\n" read
        ' from the end: the CR at 6 sets Fwd = 6, and the CR at 2 gives Bwd = 2. Then 4 bytes are
        ' read from 4 ("CD\r\n") and ReadLast becomes 4. The next CR, at 2, becomes Fwd, and byte
        ' 0 then yields "AB" with ReadLast -1.
        Select Case OneBytes(0)
          Case CR
            If ControlCodeBuff = LF Then   '改行コードは左が$D（CR）右が$A（LF）
              If LFFlg = True Then 'LFが出現済みの場合
                '行数カウント
                ReadCnt += 1
                '改行コード初期位置セット
                Bwd = CurrentPosition
                '改行コードの末尾位置セット
                fs.Seek(2, SeekOrigin.Current)
                ' A fresh zeroed buffer each time, so no bytes from a longer earlier line follow
                ' the decoded text.
                dumBuff = New Byte(4095) {}
                fs.Read(dumBuff, 0, Fwd - Bwd)
                RecordData.Add(System.Text.Encoding.UTF8.GetString(dumBuff).TrimEnd(buf))
                '次行サーチポイントセット
                CurrentPosition = fs.Seek(-(Fwd - Bwd), SeekOrigin.Current)
                ReadLast = CurrentPosition
                'フラグクリア
                ControlCodeBuff = 0 : LFFlg = False
              Else                       'LFが未出の場合
                'CRのスタート位置を保存
                Fwd = CurrentPosition : LFFlg = True
              End If
            End If
          Case LF
            ControlCodeBuff = OneBytes(0)
          Case Else
            ' Reaching byte 0 takes the first line, bytes 0 to Fwd - 1, and sets ReadLast to -1.
            If CurrentPosition <= 0 Then  'ファイルの先頭
              dumBuff = New Byte(4095) {}
              fs.Read(dumBuff, 0, Fwd)
              RecordData.Add(System.Text.Encoding.UTF8.GetString(dumBuff).TrimEnd(buf))
              ReadLast = -1
              Exit Do
            End If
        End Select
        ' The line taken at the file start does not add to ReadCnt, but the walk ends there, so at
        ' most MaxRead lines come back. MaxRead 0 stops after one byte with no lines.
        If ReadCnt >= MaxRead Then Exit Do
      Loop
      ' With no lines, tBuff is left as passed.
      If RecordData.Count = 0 Then Return True
      '******  MOD  2006.09.16
      ReDim tBuff(RecordData.Count - 1)
      '******  MOD  2006.09.16

      Dim idx As Integer = 0
      ' Records come out newest first, mapped as in ReadLogVar except that OPERATION and RESTORE
      ' also copy field 7 into BackupToFolder. Trim on the last field removes the CRLF read with
      ' each line, and a short row is skipped without advancing idx.
      For Each LineItem In RecordData
        sitem = LineItem.Split(vbTab.ToCharArray())
        Select Case LogKind
          Case enmLogKind.OPERATION, enmLogKind.RESTORE
            If sitem.Length < 10 Then Continue For
            With tBuff(idx)
              .DateEvent = sitem(0).Trim
              .MessageLevel = sitem(1).Trim
              .SourceProg = sitem(2).Trim
              .GeneratedPart = sitem(3).Trim
              .ErrorCode = sitem(4).Trim
              .CorrespondCode = sitem(5).Trim
              .RunTimeErrCode = sitem(6).Trim
              .BackupSet = sitem(7).Trim
              .BackupToFolder = sitem(7).Trim
              .SrcFileName = sitem(8).Trim
              .DstFileName = sitem(9).Trim
            End With
          Case enmLogKind.BACKUP
            If sitem.Length < 13 Then Continue For
            With tBuff(idx)
              .DateEvent = sitem(0).Trim
              .BackupKind = sitem(1).Trim
              .MessageLevel = sitem(2).Trim
              .BackupToFolder = sitem(3).Trim
              .BackupFileName = sitem(4).Trim
              .SourceProg = sitem(5).Trim
              .GeneratedPart = sitem(6).Trim
              .ErrorCode = sitem(7).Trim
              .CorrespondCode = sitem(8).Trim
              .RunTimeErrCode = sitem(9).Trim
              .BackupSet = sitem(10).Trim
              .SrcFileName = sitem(11).Trim
              .DstFileName = sitem(12).Trim
            End With
        End Select
        idx += 1
      Next LineItem
      ReDim Preserve tBuff(idx - 1)
      Return True
    Catch ex As Exception
      Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod().Name)
    Finally
      If fs Is Nothing = False Then
        fs.Close() : fs.Dispose()
      End If
    End Try
  End Function

  ''' <summary>
  ''' Names are op_&lt;yyyyMMdd&gt;.log, bk_&lt;extract&gt;_&lt;yyyyMMdd&gt;.log,
  ''' rt_&lt;extract&gt;_&lt;yyyyMMdd&gt;.log and up_&lt;yyyyMMdd&gt;.log in LogFolderPath.
  ''' </summary>
  Private Function MakeFileName(ByVal LogKind As enmLogKind, _
                                ByVal ReadDate As String, _
                                Optional ByVal StrExtract As String = "") As String
    Try
      Select Case LogKind
        Case enmLogKind.OPERATION
          Return Path.Combine(LogFolderPath, LOG_OP & ReadDate & LOG_EXT)
        Case enmLogKind.BACKUP
          ' BACKUP uses the extract key unchanged, so ReadLogVar with LN opens bk_LN_<date>.log.
          Return Path.Combine(LogFolderPath, LOG_BK & StrExtract & "_" & ReadDate & LOG_EXT)
        Case enmLogKind.RESTORE
          '******  MOD  2007.03.01
          If StrExtract = enmRX77SourceType.LD.ToString() Or _
            StrExtract = enmRX77SourceType.NP.ToString() Then
            ' Keys equal to the names of enmRX77SourceType.LD or NP share one LN file. Otherwise
            ' every "ST_" is removed, so "ST_AB" becomes AB.
            StrExtract = "LN"
          Else
            StrExtract = StrExtract.Replace("ST_", "")
          End If
          Return Path.Combine(LogFolderPath, LOG_RT & StrExtract & "_" & ReadDate & LOG_EXT)
        Case enmLogKind.UPDATE
          Return Path.Combine(LogFolderPath, LOG_UP & ReadDate & LOG_EXT)
        Case Else
          ' Any other kind gives an empty name.
          Return ""
      End Select
    Catch ex As Exception
      Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Try
  End Function

  ''' <summary>
  ''' Gives the level's numeric value, so WriteLog stores ERR as 3 rather than its name.
  ''' </summary>
  Private Function DumpMessageLevel(ByVal e As enmMessageLevel) As UInt16
    Try
      Return CType(e, UInt16)
    Catch ex As Exception
      Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Try
  End Function
  ''' <summary>
  ''' Values 0 to 3 in this order; UPDATE lines can be written, but neither reader returns them.
  ''' </summary>
  Public Enum enmLogKind
    UPDATE
    OPERATION
    BACKUP
    RESTORE
  End Enum

  Public Enum enmMessageLevel
    INFORMATION = 0
    WARNNING = 1
    ALERT = 2
    ERR = 3
  End Enum
  Public Structure typLogRecordFix
    Dim DateEvent As String
    Dim MessageLevel As String
    Dim SourceProg As String
    Dim GeneratedPart As String
    Dim ErrorCode As String
    Dim CorrespondCode As String
    Dim RunTimeErrCode As String
    Dim BackupSet As String
    Dim OtherMatter As String
  End Structure
  ''' <summary>
  ''' Both readers fill these with trimmed text and parse nothing, so codes keep their zero padding.
  ''' </summary>
  Public Structure typLogRecordVar
    Dim DateEvent As String
    Dim BackupKind As String
    Dim MessageLevel As String
    Dim BackupToFolder As String
    Dim BackupFileName As String
    Dim SourceProg As String
    Dim GeneratedPart As String
    Dim ErrorCode As String
    Dim CorrespondCode As String
    Dim RunTimeErrCode As String
    Dim BackupSet As String
    Dim SrcFileName As String
    Dim DstFileName As String
  End Structure
End Class
