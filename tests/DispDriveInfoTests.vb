Imports System.IO
Imports Xunit
Imports CommonVB.CommonFunc

''' <summary>
''' The drive root of the temp folder is given to the control through its indexer with False. The
''' expected texts are built from DriveInfo for the same root.
''' </summary>
Public Class DispDriveInfoTests
    <Fact>
    Public Sub ShowsTheDrivesSizesMediaTypeAndVolume()
        Dim root As String = Path.GetPathRoot(Path.GetTempPath())
        Dim d As New DriveInfo(root)
        Dim ctl As New DispDriveInfo.DispDriveInfo
        ctl(False) = root

        Assert.Equal(root, ctl.GetLogicalDrive)
        ' Bytes are divided by 1024 cubed and shown with two decimals and thousands separators, so
        ' 1610612736 bytes give "1.50 GB".
        Dim gb As Func(Of Long, String) = Function(b) (b / 1024.0 ^ 3).ToString("#,##0.00") & " GB"
        Assert.Equal("使用領域：" & gb(d.TotalSize - d.AvailableFreeSpace) & " 空き領域：" & gb(d.AvailableFreeSpace), ctl.GetInfo)
        ' Fixed maps to hard disk, Removable to USB and Network to net. Every other drive type is
        ' expected as invalid.
        Dim expected As enmMediaType = If(d.DriveType = DriveType.Fixed, enmMediaType.etmHardDisk, _
                                       If(d.DriveType = DriveType.Removable, enmMediaType.etmUsbDisk, _
                                       If(d.DriveType = DriveType.Network, enmMediaType.etmNet, enmMediaType.etmInvalid)))
        Assert.Equal(expected, ctl.GetMediaType)
        Assert.Matches("^[0-9A-F]{8}$", ctl.GetVolume)
    End Sub

    <Fact>
    Public Sub AMissingDriveHidesTheControl()
        Dim ctl As New DispDriveInfo.DispDriveInfo
        ctl.Visible = True
        ' Given a path that is no drive, the control hides itself and its info becomes empty.
        ctl(False) = "/no/such/drive/"
        Assert.False(ctl.Visible)
        Assert.Equal("", ctl.GetInfo)
    End Sub
End Class
