Imports System.IO
Imports System.IO.Compression
Imports System.Linq
Imports System.Net
Imports System.Net.Sockets
Imports System.Windows.Forms
Imports AirBackSupport
Imports Xunit


''' <summary>
''' The support panel against the support server stand-in, started in-process on a free port that
''' the working ini's [Support] server names.
''' </summary>
Public Class SupportTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own uniquely named temp folder, so the server's files, the ini
    ''' and the collected folders of one test never mix with another's, and Dispose removes it all.
    ''' </summary>
    Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "SupportTests" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _port As Integer
    Private ReadOnly _server As SupportServer.Server
    Private ReadOnly _ini As String
    ' Type names of the dialogs that opened
    Private ReadOnly _seen As New List(Of String)

    Public Sub New()
        ' Binding to port 0 makes the OS pick a free loopback port; the probe is stopped so the
        ' server can bind that same number.
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        _port = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        ' The server keeps its files under _dir\server, which is where the upload test later looks
        ' for the stored upload.
        _server = New SupportServer.Server(_port, Path.Combine(_dir, "server"))
        _server.Start()
        _ini = Path.Combine(_dir, "AirBackPersonal.ini")
        Directory.CreateDirectory(Path.Combine(_dir, "set"))
        Directory.CreateDirectory(Path.Combine(_dir, "log"))
        ' These empty files exist only so the support data zip has them to collect; their names
        ' are asserted as zip entries.
        File.WriteAllText(Path.Combine(_dir, "set", "common.cfg"), "")
        File.WriteAllText(Path.Combine(_dir, "log", "op_20261215.log"), "")
        ' The [Support] server URL points the panel at the loopback port above, and [Folder] Set
        ' and Log point it at the two folders just created.
        File.WriteAllText(_ini, "[Support]" & vbCrLf & "server=http://127.0.0.1:" & _port & "/" & vbCrLf & _
                          "[Folder]" & vbCrLf & "Set=" & Path.Combine(_dir, "set") & vbCrLf & "Log=" & Path.Combine(_dir, "log") & vbCrLf)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The server is stopped before the folder is deleted, because its files live inside that
        ' folder.
        _server.Stop()
        Directory.Delete(_dir, True)
    End Sub

    Private Shared Function Find(ByVal parent As Control, ByVal name As String) As Control
        ' The search includes nested controls; with no match, indexing the empty result throws,
        ' which fails the test.
        Return parent.Controls.Find(name, True)(0)
    End Function

    Private Shared Sub Click(ByVal parent As Control, ByVal name As String)
        DirectCast(Find(parent, name), Button).PerformClick()
    End Sub

    ''' <summary>In dlgProxy: 手動, 127.0.0.1:port, user1 / pass1, OK.</summary>
    Friend Shared Sub SetManualProxy(ByVal dlg As Form, ByVal port As Integer)
        DirectCast(Find(dlg, "rdbProxy3"), RadioButton).Checked = True
        ' values and names are parallel arrays matched by index; the address is given as four
        ' separate octets.
        Dim values() As String = {"127", "0", "0", "1", port.ToString(), "user1", "pass1"}
        Dim names() As String = {"txtIP1", "txtIP2", "txtIP3", "txtIP4", "txtPort", "txtUser", "txtPass"}
        For i As Integer = 0 To names.Length - 1
            Find(dlg, names(i)).Text = values(i)
        Next
        Click(dlg, "btnOK")
    End Sub

    Private Sub Init(ByVal panel As userControlSupport)
        ' These locals only receive whatever Init writes back through them, and are then
        ' discarded.
        Dim user As String = "", pass As String = "", host As String = "", isIE As Boolean = False, changed As Boolean = False
        panel.Init(False, False, _ini, False, False, False, False, Nothing, Nothing, Nothing, Nothing, user, pass, host, isIE, changed, False)
    End Sub

    ''' <summary>
    ''' Runs action; every other form that opens meanwhile is handed once to answer.
    ''' </summary>
    Private Sub WithDialogs(ByVal host As Form, ByVal answer As Action(Of Form), ByVal action As Action)
        ' handled keeps a form that stays open across several ticks from being answered twice.
        Dim handled As New List(Of Form)
        ' A WinForms timer ticks on the UI thread, so it can only fire while action is pumping
        ' messages, for example inside a modal dialog's loop.
        Using timer As New Timer
            timer.Interval = 100
            AddHandler timer.Tick, Sub()
                                       ' The list is copied first because answer may close forms
                                       ' and change Application.OpenForms mid-loop.
                                       For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                           If f Is host OrElse Not f.Visible OrElse handled.Contains(f) Then Continue For
                                           handled.Add(f)
                                           _seen.Add(f.GetType().Name)
                                           Try
                                               answer(f)
                                           Catch ex As Exception
                                               ' A failing answer is recorded in _seen beside the
                                               ' type names, and the form is closed so a modal loop
                                               ' can return.
                                               _seen.Add(ex.Message)
                                               f.Close()
                                           End Try
                                       Next
                                   End Sub
            timer.Start()
            action()
        End Using
    End Sub

    <Fact>
    Public Sub LicenceRefusedByServerLeavesAgentStopped()
        Dim isKeySet As Boolean = False
        Using host As New Form, panel As New userControlSupport
            ' isKeySet turns True only if the panel raises SetLKey, that is, if a key was
            ' recorded.
            AddHandler panel.SetLKey, Sub(k) isKeySet = True
            host.Controls.Add(panel)
            host.Show()
            Init(panel)
            For i As Integer = 1 To 4
                ' Fills txtLKey1 to txtLKey4 with "AB11" to "AB14".
                Find(panel, "txtLKey" & i).Text = "AB1" & i
            Next
            WithDialogs(host, Sub(f)
                                  ' The EULA is accepted; every other dialog, such as the server's
                                  ' refusal, is simply closed.
                                  If TypeOf f Is dlgEula Then Click(f, "btnAccept") Else f.Close()
                              End Sub, Sub() Click(panel, "btnEntry"))

            ' Online path (no phone registration), refused, nothing recorded.
            Assert.Contains("dlgEula", _seen)
            ' No phone registration dialog opening shows that the online route was taken.
            Assert.DoesNotContain("dlgLocalEntryReg", _seen)
            Assert.False(isKeySet)
            Assert.False(panel.IsCanKickAgent(clsActivation.enmAirBack.Personal, False, True))
            ' state starts at Registed, so the check below shows that Init overwrote it with None.
            Dim state As userControlSupport.enmRegistedLicence = userControlSupport.enmRegistedLicence.Registed
            Dim user As String = "", pass As String = "", proxy As String = "", isIE As Boolean = False, changed As Boolean = False
            panel.Init(False, False, _ini, False, False, False, False, state, Nothing, Nothing, Nothing, user, pass, proxy, isIE, changed, False)
            Assert.Equal(userControlSupport.enmRegistedLicence.None, state)
        End Using
    End Sub

    <Fact>
    Public Sub SupportDataReachesServerAndShowsItsNumber()
        ' If dlgAfterMakeSupportData never opens, shown stays empty and the StartsWith check
        ' fails.
        Dim shown As String = ""
        Using host As New Form, panel As New userControlSupport
            host.Controls.Add(panel)
            host.Show()
            panel.SetSupportFileCollector = New AirBackPersonal.clsCopySupportFiles
            Init(panel)
            WithDialogs(host, Sub(f)
                                  If TypeOf f Is dlgAfterMakeSupportData Then shown = Find(f, "lblMain").Text
                                  f.Close()
                              End Sub, Sub() Click(panel, "btnSendSupport"))
        End Using

        ' The server must have stored exactly one upload, and its file name without extension is
        ' the number the dialog shows, e.g. a stored 123.zip requires the label to start with the
        ' prefix followed by 123.
        Dim stored() As String = Directory.GetFiles(Path.Combine(_dir, "server", "upload"))
        Assert.Single(stored)
        Assert.StartsWith("サポート番号：" & Path.GetFileNameWithoutExtension(stored(0)), shown)
        Using zip As ZipArchive = ZipFile.OpenRead(stored(0))
            Assert.Contains(zip.Entries, Function(entry) entry.Name = "AirBackPersonal.ini")
            Assert.Contains(zip.Entries, Function(entry) entry.Name = "common.cfg")
            Assert.Contains(zip.Entries, Function(entry) entry.Name = "op_20261215.log")
        End Using
    End Sub

    <Fact>
    Public Sub ProxySetThroughDialogComesBackFromInit()
        Dim isSet As Boolean
        Using host As New Form, panel As New userControlSupport
            ' The panel is not placed on host here; host is only passed to SetProxy as the
            ' dialog's owner.
            host.Show()
            Init(panel)
            Dim user As String = "", pass As String = "", proxy As String = "", isIE As Boolean = True
            WithDialogs(host, Sub(f)
                                  If Not TypeOf f Is dlgProxy Then
                                      f.Close()
                                      Return
                                  End If
                                  ' The server's port is reused merely as a port value that must
                                  ' come back unchanged.
                                  SetManualProxy(f, _port)
                              End Sub, Sub() isSet = panel.SetProxy(host, user, pass, proxy, isIE))
            Assert.True(isSet)
        End Using

        ' A later panel's Init hands the values to its host to be saved.
        Using panel As New userControlSupport
            Dim user As String = "", pass As String = "", proxy As String = "", isIE As Boolean = True, changed As Boolean = False
            ' A fresh panel reading the same ini must report the proxy entered through the first
            ' panel's dialog.
            panel.Init(False, False, _ini, False, False, False, False, Nothing, Nothing, Nothing, Nothing, user, pass, proxy, isIE, changed, False)
            Assert.True(changed)
            Assert.Equal({"user1", "pass1", "127.0.0.1:" & _port, "False"}, {user, pass, proxy, isIE.ToString()})
        End Using
    End Sub
End Class
