' A user control that shows one drive's volume label and letter, a type icon, a used/free bar and
' size text, either as a plain label or as a radio button among siblings. Assigning the default
' property runs SetDriveInfo, which probes the drive with a timeout, hides the control if the
' drive is unreachable or not ready, and otherwise fills the display and the fields read back
' through the read-only properties. Checking one control's radio button unchecks each other
' DispDriveInfo on the same parent whose Tag differs.
Imports System.Runtime.InteropServices
Imports System.IO

Public Class DispDriveInfo
    Dim _StrDrive As String = ""
    Dim _StrInfo As String = ""
    Dim _StrVolume As String = ""
    ''' <summary>
    ''' Stays etmHardDisk until SetDriveInfo succeeds, so a hidden control still reports hard disk.
    ''' </summary>
    Dim _MediaType As CommonVB.CommonFunc.enmMediaType = CommonVB.CommonFunc.enmMediaType.etmHardDisk
    Dim _timeOut As Integer = 5000 'DriveInfoWithTimeoutのスレッドタイムアウト時間

    <DllImport("AirBackCommons.dll", EntryPoint:="GetVolumeSerial", CharSet:=CharSet.Ansi)> _
    Private Shared Function GetVolumeSerial(ByVal drive As String) As ULong
    End Function

    ''' <summary>
    ''' Indexed by IsAlone, so ctl(True) = "C:\" shows a label and ctl(False) = "C:\" shows a
    ''' selectable radio button.
    ''' </summary>
    Default Public WriteOnly Property SetDriveName(ByVal IsAlone As Boolean) As String
        Set(ByVal DriveInfo As String)
            Call SetDriveInfo(IsAlone, DriveInfo)
        End Set
    End Property

    Public Property Checked() As Boolean
        Set(ByVal blnChecked As Boolean)
            rdbDrive.Checked = blnChecked
        End Set
        Get
            Return rdbDrive.Checked
        End Get
    End Property

    Public ReadOnly Property GetLogicalDrive() As String
        Get
            Return _StrDrive
        End Get
    End Property

    Public ReadOnly Property GetInfo() As String
        Get
            Return _StrInfo
        End Get
    End Property

    Public ReadOnly Property GetVolume() As String
        Get
            Return _StrVolume
        End Get
    End Property

    Public ReadOnly Property GetMediaType() As CommonVB.CommonFunc.enmMediaType
        Get
            Return _MediaType
        End Get
    End Property

    ''' <summary>
    ''' Only affects later assignments, because SetDriveInfo reads _timeOut at call time.
    ''' </summary>
    Public Property SetTimeOut() As Integer
        Set(ByVal num As Integer)
            _timeOut = num
        End Set
        Get
            Return _timeOut
        End Get
    End Property

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化処理を追加します。
        lblAlone.Text = ""
        ' Both the label and the radio button start hidden and disabled until SetDriveInfo shows
        ' exactly one of them, placed at the same spot.
        lblAlone.Visible = False
        lblAlone.Enabled = False
        rdbDrive.Text = ""
        rdbDrive.Visible = False
        rdbDrive.Enabled = False
        lblFree.Text = ""
        lblAlone.Location = rdbDrive.Location
        PanelAreaUse.Location = PanelBase.Location
        PanelAreaFree.Location = PanelBase.Location
        ' The bars start at zero width, so an unfilled control shows an empty PanelBase.
        PanelAreaUse.Width = 0
        PanelAreaFree.Width = 0
    End Sub

    Public Sub New(ByVal timeOut As Integer)
        ' Set before InitializeComponent, so it is already in place when any drive is assigned.
        _timeOut = timeOut

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化処理を追加します。
        lblAlone.Text = ""
        lblAlone.Visible = False
        lblAlone.Enabled = False
        rdbDrive.Text = ""
        rdbDrive.Visible = False
        rdbDrive.Enabled = False
        lblFree.Text = ""
        lblAlone.Location = rdbDrive.Location
        PanelAreaUse.Location = PanelBase.Location
        PanelAreaFree.Location = PanelBase.Location
        PanelAreaUse.Width = 0
        PanelAreaFree.Width = 0
    End Sub

    Private Sub rdbDrive_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbDrive.CheckedChanged
        Try
            ' Only the newly checked control acts, so unchecking siblings, which raises their own
            ' CheckedChanged with False, does not recurse.
            If Me.rdbDrive.Checked = False Then
                Exit Sub
            End If

            Dim RootControl As Control
            ' Needs a parent, and a non-null Tag on this control and on every sibling of this
            ' type, or the wrapped exception below is thrown.
            For Each RootControl In Me.Parent.Controls
                ' Exact type match, so subclasses of DispDriveInfo are left alone.
                If RootControl.GetType Is GetType(DispDriveInfo) Then

                    If RootControl.Tag.ToString <> Me.Tag.ToString Then
                        DirectCast(RootControl, DispDriveInfo).Checked = False
                    End If

                End If
            Next
        Catch ex As Exception
            ' Only the message survives, with the method name appended on a new line.
            Throw New ApplicationException(ex.Message _
                & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    Private Sub SetDriveInfo(ByVal IsAlone As Boolean, ByVal DriveStr As String)
        Dim strRevText() As String = Nothing
        Try
            ' On a failed probe or a drive that is not ready, the control is hidden and all fields
            ' keep their earlier values.
            If CommonVB.CommonFunc.DriveInfoWithTimeout(DriveStr, _timeOut) = False Then
                Visible = False
                Exit Sub
            End If

            Dim DInfo As New System.IO.DriveInfo(DriveStr)
            If DInfo.IsReady = False Then
                Visible = False
                Exit Sub
            End If

            Visible = True
            ' Paired with ResumeLayout at the end, which is skipped if an exception is thrown in
            ' between.
            SuspendLayout()
            With DInfo
                Select Case .DriveType
                    Case Is = DriveType.Fixed
                        picImage.Image = ImageListForDrive.Images(0)
                        _MediaType = CommonVB.CommonFunc.enmMediaType.etmHardDisk
                    Case Is = DriveType.Removable
                        picImage.Image = ImageListForDrive.Images(1)
                        _MediaType = CommonVB.CommonFunc.enmMediaType.etmUsbDisk
                    Case Is = DriveType.Network
                        picImage.Image = ImageListForDrive.Images(2)
                        _MediaType = CommonVB.CommonFunc.enmMediaType.etmNet
                    Case Else
                        picImage.Image = Nothing
                        _MediaType = CommonVB.CommonFunc.enmMediaType.etmInvalid
                End Select

                _StrDrive = .Name
                If IsAlone = True Then
                    ' For Name "C:\" and label "System" this gives "System(C:)".
                    lblAlone.Text = .VolumeLabel & "(" & .Name.Replace("\", "") & ")"
                Else
                    rdbDrive.Text = .VolumeLabel & "(" & .Name.Replace("\", "") & ")"
                End If

                lblAlone.Visible = IsAlone
                lblAlone.Enabled = IsAlone
                rdbDrive.Visible = Not IsAlone
                rdbDrive.Enabled = Not IsAlone

                ' Avoids dividing by zero; with a zero size the bars keep their previous widths.
                If .TotalSize > 0 Then
                    ' With TotalSize 100 GB, 25 GB available and PanelBase 200 wide, used =
                    ' 75/100*200 = 150 and free = 50.
                    PanelAreaUse.Width = CInt((.TotalSize - .AvailableFreeSpace) / .TotalSize * PanelBase.Width)
                    PanelAreaFree.Width = PanelBase.Width - PanelAreaUse.Width
                End If

                PanelAreaFree.Left = PanelAreaUse.Left + PanelAreaUse.Width
                ' Index 0 of the result is the used text and index 1 the free text, both in GB.
                strRevText = CommonVB.CommonFunc.CnvUnit(CommonVB.CommonFunc.enmCalUnitType.ectGB _
                    , (.TotalSize - .AvailableFreeSpace), .AvailableFreeSpace)
                _StrInfo = "使用領域：" & strRevText(0) & " 空き領域：" & strRevText(1)
                lblFree.Text = "ディスク領域（" & _StrInfo & "）"
                _StrVolume = GetSerialNumber2(_StrDrive)
            End With

            PanelBase.BorderStyle = BorderStyle.None
            BorderStyle = BorderStyle.None
            ResumeLayout()
        Catch ex As Exception
            Throw New ApplicationException(ex.Message _
                & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    Private Function GetSerialNumber2(ByVal DrvNo As String) As String
        Try
            ' The native call receives a root path such as "C:\", even when given "C:".
            If DrvNo.EndsWith("\") = False Then
                DrvNo = DrvNo & "\"
            End If

            ' Hex gives no leading zeros, so 0x1A2B becomes "00001A2B", and Substring keeps only
            ' the last eight digits of a longer value.
            Dim wkSerial As String = Hex(GetVolumeSerial(DrvNo)).PadLeft(8, "0"c)
            Return wkSerial.Substring(wkSerial.Length - 8, 8)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message _
                & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Function

End Class
