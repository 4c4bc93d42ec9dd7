Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' xUnit creates one instance per test, so each test gets its own WebUpdater process, folder and
''' port, and Dispose runs after it.
''' </summary>
Public Class NetworkFlashTests
    Implements IDisposable

    ' The board's web updater stand-in, listening on a free loopback port.
    Private ReadOnly board As Process
    ''' <summary>
    ''' A random folder per instance keeps one test's stored uploads apart from another's;
    ''' WebUpdater creates it on start.
    ''' </summary>
    Private ReadOnly boardFolder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' OutputDataReceived fires on another thread, so a concurrent queue lets Reported scan lines
    ''' while new ones arrive. A Nothing line marks the end of output, which is why Reported checks
    ''' for it.
    ''' </summary>
    Private ReadOnly boardLines As New Concurrent.ConcurrentQueue(Of String)
    Private ReadOnly address As String = "127.0.0.1:" & FreePort()

    Public Sub New()
        ' BeginOutputReadLine needs standard output redirected, which in turn needs
        ' UseShellExecute off.
        board = Process.Start(New ProcessStartInfo(Path.Combine(Application.StartupPath, "WebUpdater.exe"), address.Replace(":", " ") & " " & boardFolder) With {
            .UseShellExecute = False, .RedirectStandardOutput = True})
        AddHandler board.OutputDataReceived, Sub(sender, e) boardLines.Enqueue(e.Data)
        board.BeginOutputReadLine()
        ' Waiting for the "Listening on " line ensures the listener has started before any test
        ' posts to it.
        Assert.True(Reported("Listening on "))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' WebUpdater's accept loop never ends by itself, so the process has to be killed.
        board.Kill()
    End Sub

    Private Shared Function FreePort() As Integer
        ' Port 0 lets the system choose an unused port. Stopping right after reading it gives an
        ' address where nothing listens, used both for the updater and for failing addresses.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        FreePort = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
    End Function

    Private Function OpenForNetwork(firmware As String) As SYBENEX.frmFWUpdate
        Dim form As SYBENEX.frmFWUpdate = Open(Of SYBENEX.frmFWUpdate)()
        Find(Of RadioButton)(form, "radIP").Checked = True
        Find(Of TextBox)(form, "txtIP").Text = address
        Find(Of TextBox)(form, "txtFilename").Text = firmware
        Return form
    End Function

    Private Function Reported(start As String) As Boolean
        ' WaitFor pumps messages for up to 60 seconds, so this is False only if no matching line
        ' came in that time.
        Return WaitFor(Function() boardLines.Any(Function(line) line IsNot Nothing AndAlso line.StartsWith(start)))
    End Function

    ' Waits for the board to report the upload on that path, then returns the bytes it stored.
    Private Function Stored(urlPath As String, name As String) As Byte()
        ' The trailing space keeps "fw.hex" from matching "fw.hex.bin".
        Assert.True(Reported(urlPath & ": stored " & name & " "))
        Return File.ReadAllBytes(Path.Combine(boardFolder, name))
    End Function

    <Fact>
    Public Sub WebRequestPostsFirmwareToUpdate()
        Dim firmware As String = TempFile("fw.hex", 50000)
        Dim form As SYBENEX.frmFWUpdate = OpenForNetwork(firmware)
        Find(Of Button)(form, "cmdStart").PerformClick()

        ' The label is read right after the click with no wait, so this sending mode must finish
        ' before PerformClick returns.
        Assert.Equal("Success! Please cyle power on your board.", Find(Of Label)(form, "lblResponse").Text)
        ' In this mode the upload arrives as fw.hex.bin, while the WebClient mode below stores it
        ' as fw.hex.
        Assert.Equal(File.ReadAllBytes(firmware), Stored("/update", "fw.hex.bin"))
        form.Dispose()
    End Sub

    <Fact>
    Public Sub WebRequestFailsWhereNothingListensOrTheBoardRefusesAndRefusesWithoutAddress()
        Dim form As SYBENEX.frmFWUpdate = OpenForNetwork(TempFile("fw.hex", 100))
        Dim start As Button = Find(Of Button)(form, "cmdStart")
        ' A new free port has no listener, so the connection is refused.
        Find(Of TextBox)(form, "txtIP").Text = "127.0.0.1:" & FreePort()
        start.PerformClick()
        Assert.Equal("Failed! Please re-check IP Address.", Find(Of Label)(form, "lblResponse").Text)

        ' With a slash after the address the board gets "//update" and answers 404.
        Find(Of TextBox)(form, "txtIP").Text = address & "/"
        start.PerformClick()
        Assert.Equal("Failed! Please re-check IP Address.", Find(Of Label)(form, "lblResponse").Text)

        Find(Of TextBox)(form, "txtIP").Text = ""
        ' With no address, a message box must open instead of a request being sent.
        Assert.Equal("Select IP Address!", ClickThrough(start))
        form.Dispose()
    End Sub

    <Fact>
    Public Sub WebClientWarnsOnceAndPostsFirmwareToUpdate()
        Dim firmware As String = TempFile("fw.hex", 50000)
        Dim form As SYBENEX.frmFWUpdate = OpenForNetwork(firmware)
        ' The first pick of radWebClient opens a warning. After switching away and back, none
        ' opens, so the warning comes once per window.
        Assert.Equal("Radio Selection Warning", ClickThrough(Find(Of RadioButton)(form, "radWebClient")))
        Find(Of RadioButton)(form, "radWebRequest").Checked = True
        Assert.Null(ClickThrough(Find(Of RadioButton)(form, "radWebClient")))

        Find(Of Button)(form, "cmdStart").PerformClick()
        Dim response As Label = Find(Of Label)(form, "lblResponse")
        ' This mode finishes after PerformClick returns and reports through the synchronization
        ' context that Open installs, so the label has to be awaited.
        Assert.True(WaitFor(Function() response.Text = "Please cyle power on your board."))
        Assert.Equal(File.ReadAllBytes(firmware), Stored("/update", "fw.hex"))

        Find(Of TextBox)(form, "txtIP").Text = "127.0.0.1:" & FreePort()
        Find(Of Button)(form, "cmdStart").PerformClick()
        ' The button being enabled again shows that the failed upload has ended, and only then is
        ' the label checked.
        Assert.True(WaitFor(Function() Find(Of Button)(form, "cmdStart").Enabled))
        Assert.Equal("Failed! Please re-check IP Address.", response.Text)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub WebUIPostsBinToUploadAndRefusesOtherFiles()
        Dim form As SYBENEX.frmFWUpdate = OpenForNetwork(TempFile("ui.hex", 100))
        Find(Of RadioButton)(form, "radWebUI").Checked = True
        ' A hex file is refused for Web UI before anything is sent, so only a message box appears.
        Assert.Equal("Firmware file selection error!", ClickThrough(Find(Of Button)(form, "cmdStart")))

        Dim webUI As String = TempFile("ui.bin", 50000)
        Find(Of TextBox)(form, "txtFilename").Text = webUI
        Find(Of Button)(form, "cmdStart").PerformClick()
        Dim response As Label = Find(Of Label)(form, "lblResponse")
        Assert.True(WaitFor(Function() response.Text = "Please cyle power on your board."))
        Assert.Equal(File.ReadAllBytes(webUI), Stored("/upload", "ui.bin"))
        form.Dispose()
    End Sub
End Class
