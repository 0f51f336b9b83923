Imports System.IO
Imports Xunit
Imports AccessLog.AccessLog

''' <summary>
''' Each test gets its own instance under xUnit, so the constructor makes a fresh temporary log
''' folder and Dispose removes it together with every file the test wrote.
''' </summary>
Public Class AccessLogTests
    Implements IDisposable

    ''' <summary>
    ''' The GUID in "N" form is 32 hex digits with no dashes, so each instance writes into a folder
    ''' that no other run shares.
    ''' </summary>
    Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "ablog_" & Guid.NewGuid.ToString("N"))
    ''' <summary>
    ''' Every file name checked below takes this day as yyyyMMdd, here 20261215.
    ''' </summary>
    Private ReadOnly _day As New Date(2026, 12, 15, 10, 20, 30)

    Public Sub New()
        Directory.CreateDirectory(_dir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(_dir, True)
    End Sub

    <Fact>
    Public Sub OperationEntriesAreReadBackInOrderAndNewestFirst()
        Dim log As New AccessLog.AccessLog(_dir)
        ' Level ERR and codes 12 and 5 come back as "3", "0012" and "00005", as the assertions
        ' below check, so the codes are padded to four and five digits.
        log.WriteLog(enmLogKind.OPERATION, _day, enmMessageLevel.ERR, "frmHome", "Load", 12, 0, 5, "set", "first", "dst")
        log.WriteLog(enmLogKind.OPERATION, _day.AddSeconds(1), enmMessageLevel.INFORMATION, "frmHome", "Load", 0, 0, 0, "", "second", "")
        Assert.True(File.Exists(Path.Combine(_dir, "op_20261215.log")))

        Dim buf() As typLogRecordVar = Nothing
        Dim last As Long
        log.ReadLogVar(enmLogKind.OPERATION, 0, buf, last, , "20261215")
        Assert.Equal(2, buf.Length)
        Assert.Equal("2026/12/15 10:20:30", buf(0).DateEvent)
        Assert.Equal("3", buf(0).MessageLevel)
        Assert.Equal("0012", buf(0).ErrorCode)
        Assert.Equal("00005", buf(0).RunTimeErrCode)
        Assert.Equal("first", buf(0).SrcFileName)

        Dim rev() As typLogRecordVar = Nothing
        ' Reading backwards from 0 with room for 10 entries returns the newer entry first, and
        ' last is expected to be -1 afterwards.
        Assert.True(log.ReadLogVarReverse(enmLogKind.OPERATION, "20261215", 10, 0, last, rev))
        Assert.Equal({"second", "first"}, rev.Select(Function(r) r.SrcFileName).ToArray)
        Assert.Equal(-1L, last)

        ' A message with a line feed in it leaves two short lines, which are left out.
        log.WriteLog(enmLogKind.OPERATION, _day.AddSeconds(2), enmMessageLevel.ERR, "frmHome", "Load", 0, 0, 1, "", "third" & vbLf & "line", "")
        log.ReadLogVar(enmLogKind.OPERATION, 0, buf, last, , "20261215")
        Assert.Equal({"first", "second"}, buf.Select(Function(r) r.SrcFileName).ToArray)

        ' An update entry goes to a file of its own, its message in the last column.
        log.WriteLog(enmLogKind.UPDATE, _day, enmMessageLevel.INFORMATION, "frmHome", "Update", 0, 0, 0, "", "1.0.1")
        Assert.EndsWith(vbTab & "1.0.1" & vbCrLf, File.ReadAllText(Path.Combine(_dir, "up_20261215.log")))
    End Sub

    <Fact>
    Public Sub RestoreEntriesGoToOneFilePerKindAndLocalFoldersShareLN()
        Dim log As New AccessLog.AccessLog(_dir)
        ' DT goes to rt_DT, while LD lands in rt_LN, as the next assertions show.
        log.WriteLog(enmLogKind.RESTORE, _day, enmMessageLevel.INFORMATION, "RestoreOrDelete", "DoAction", , , , "E:\bk", "a.txt", "b.txt", "DT")
        log.WriteLog(enmLogKind.RESTORE, _day, enmMessageLevel.INFORMATION, "RestoreOrDelete", "DoAction", , , , "E:\bk", "c.txt", "d.txt", "LD")
        Assert.True(File.Exists(Path.Combine(_dir, "rt_DT_20261215.log")))
        Assert.True(File.Exists(Path.Combine(_dir, "rt_LN_20261215.log")))

        Dim rev() As typLogRecordVar = Nothing
        Dim last As Long
        ' Asking for NP reads the same LN file, so the newest line there, the LD entry for c.txt,
        ' comes first.
        log.ReadLogVarReverse(enmLogKind.RESTORE, "20261215", 10, 0, last, rev, "NP")
        Assert.Equal("c.txt", rev(0).SrcFileName)
    End Sub

    <Fact>
    Public Sub BackupLogIsWrittenOnlyByTheAgentAndReadPerKind()
        Dim log As New AccessLog.AccessLog(_dir)
        log.WriteLog(enmLogKind.BACKUP, _day, enmMessageLevel.INFORMATION, "x", "y")
        Assert.Empty(Directory.GetFiles(_dir))

        ' The line is built by hand in the agent's 13 tab-separated columns; the second column
        ' reads back as BackupKind and the last as DstFileName.
        Dim line As String = String.Join(vbTab, {"2026/12/15 10:00:00", "LD", "0", "E:\bk", "a.txt", "agent", "copy", "0000", "0000", "00000", "", "C:\a.txt", "E:\bk\a.txt"})
        File.WriteAllText(Path.Combine(_dir, "bk_LN_20261215.log"), line & vbCrLf, Text.Encoding.UTF8)
        Dim rev() As typLogRecordVar = Nothing
        Dim last As Long
        Assert.True(log.ReadLogVarReverse(enmLogKind.BACKUP, "20261215", 500, 0, last, rev, "LN"))
        Assert.Equal("LD", rev(0).BackupKind)
        Assert.Equal("E:\bk\a.txt", rev(0).DstFileName)
    End Sub
End Class
