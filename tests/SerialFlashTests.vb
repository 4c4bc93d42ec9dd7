''' <summary>
''' Runs real flashes through the main window and the dialog, each of which starts a flasher program
''' in FW or bins/host_win32 beside the tests. Results are checked by reading the flash file that
''' program writes in its "flash" folder. Tests that compare flash contents erase that folder first,
''' so FlashOf finds exactly one file. Failure tests wait in StartLongFlash for a progress line,
''' kill the flasher with pkill, and then flash an empty file to show that progress from the earlier
''' run isn't counted. Ui turns off parallel runs, because the folders and process names are shared.
''' </summary>
Public Class SerialFlashTests
    ' The stand-in keeps the board's flash for each port as one file in the folder "flash" beside it.
    Private Shared Function FlashFolder(flasherFolder As String) As String
        Return Path.Combine(Application.StartupPath, flasherFolder, "flash")
    End Function

    Private Shared Function FlashOf(flasherFolder As String) As Byte()
        ' Single throws if the folder holds no file or more than one, so callers erase first and
        ' flash through one port.
        Return File.ReadAllBytes(Directory.GetFiles(FlashFolder(flasherFolder)).Single())
    End Function

    Private Shared Sub EraseFlash(flasherFolder As String)
        If Directory.Exists(FlashFolder(flasherFolder)) Then Directory.Delete(FlashFolder(flasherFolder), True)
    End Sub

    ' Runs pkill or pgrep on the flasher's command line; pgrep exits with 0 only while one runs.
    Private Shared Function OnFlasher(command As String, name As String) As Integer
        ' With -f, the name is matched anywhere in the full command line rather than only against
        ' the process name.
        Using tool As Process = Process.Start("/usr/bin/" & command, "-f " & name)
            tool.WaitForExit()
            Return tool.ExitCode
        End Using
    End Function

    ' Starts a flash that takes seconds and waits for its first progress line.
    Private Shared Sub StartLongFlash(form As Form, fileBox As String, button As String, progress As String)
        ' The flasher sleeps count*1000\11520 ms per chunk: 88 ms for each of 39 full 1024-byte
        ' chunks plus 5 ms for the last 64 bytes. That is about 3.4 seconds, long enough to act
        ' after the first progress line.
        Find(Of TextBox)(form, fileBox).Text = TempFile("long.bin", 40000)
        Find(Of Button)(form, button).PerformClick()
        Assert.True(WaitFor(Function() Find(Of TextBox)(form, "tbresult").Text.Contains(progress)))
    End Sub

    <Fact>
    Public Sub MainWindowFlashesFirmwareThroughDsux()
        EraseFlash("FW")
        ' The space checks that the path reaches the flasher as one argument; split in two, it
        ' would fail with "No port given."
        Dim firmware As String = TempFile("fw one.hex", 4000)
        Dim form As SYBENEX.frmFWUpdate = Open(Of SYBENEX.frmFWUpdate)()
        Find(Of TextBox)(form, "txtFilename").Text = firmware
        Find(Of Button)(form, "cmdStart").PerformClick()

        Dim response As Label = Find(Of Label)(form, "lblResponse")
        ' Waiting for either outcome lets a failure show its own text in the next assert instead
        ' of a timeout.
        Assert.True(WaitFor(Function() response.Text.StartsWith("Success") OrElse response.Text.StartsWith("Failed")))
        Assert.Equal("Success! Please cycle power on your board.", response.Text)
        Assert.Equal(100, Find(Of ProgressBar)(form, "pbFirmware").Value)
        ' The flasher prints one line per 1024-byte chunk, so 4000 bytes give four lines, the last
        ' being SC_100|4000 of 4000.
        Assert.Contains("SC_100|", Find(Of TextBox)(form, "tbresult").Text)
        Assert.Equal(File.ReadAllBytes(firmware), FlashOf("FW").Take(4000))
        form.Dispose()
    End Sub

    <Fact>
    Public Sub MainWindowFailsWhenDsuxFailsOrGivesNoProgress()
        Dim form As SYBENEX.frmFWUpdate = Open(Of SYBENEX.frmFWUpdate)()
        Dim start As Button = Find(Of Button)(form, "cmdStart")
        Dim response As Label = Find(Of Label)(form, "lblResponse")
        ' The flasher stops with an error after some progress.
        StartLongFlash(form, "txtFilename", "cmdStart", "SC_")
        ' Killing the flasher mid-run must make the window report failure and enable the start
        ' button again.
        OnFlasher("pkill", "DSUX_4.exe")
        Assert.True(WaitFor(Function() start.Enabled))
        Assert.Equal("Failed!.. see resuts window", response.Text)

        ' The progress lines of the run before do not count for this one.
        Find(Of TextBox)(form, "txtFilename").Text = TempFile("empty.hex", 0)
        start.PerformClick()
        Assert.True(WaitFor(Function() start.Enabled))
        Assert.Equal("Failed!.. see resuts window", response.Text)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub MainWindowRefusesWithoutFileOrPort()
        Dim form As SYBENEX.frmFWUpdate = Open(Of SYBENEX.frmFWUpdate)()
        Dim start As Button = Find(Of Button)(form, "cmdStart")
        Find(Of TextBox)(form, "txtFilename").Text = "/no/such/firmware.hex"
        ' A missing file must open a message box captioned "Error" before any flasher starts.
        Assert.Equal("Error", ClickThrough(start))

        Find(Of TextBox)(form, "txtFilename").Text = TempFile("fw.hex", 10)
        Find(Of ComboBox)(form, "cmbPorts").Items.Clear()
        Assert.Equal("Select Com Port!", ClickThrough(start))
        ' The start button stays enabled after either refusal.
        Assert.True(start.Enabled)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub DialogFlashesBinThroughEsptoolAndOkCloses()
        EraseFlash("bins/host_win32")
        Dim firmware As String = TempFile("fw.bin", 4000)
        Dim dialog As RenraLia.frmFWUpdate = Open(Of RenraLia.frmFWUpdate)()
        ' Unlike the main window, the dialog lists bare port names.
        Assert.Equal(My.Computer.Ports.SerialPortNames, Find(Of ComboBox)(dialog, "cmbPorts").Items.Cast(Of String)())
        Find(Of TextBox)(dialog, "txtBinFile").Text = firmware
        Dim button As Button = Find(Of Button)(dialog, "cmdStart")
        button.PerformClick()
        ' The window is busy for a while, so the tool's lines queue up and it exits before they are read.
        Threading.Thread.Sleep(1000)

        Dim response As Label = Find(Of Label)(dialog, "lblResponse")
        Assert.True(WaitFor(Function() button.Enabled))
        ' The dialog writes at offset 0x10000, which Hex prints as "10000".
        Assert.Contains("Wrote 4000 bytes at 0x10000", Find(Of TextBox)(dialog, "tbresult").Text)
        Assert.Equal("Firmware successfully loaded.", response.Text)
        Assert.Equal("&OK", button.Text)
        Assert.Equal(100, Find(Of ProgressBar)(dialog, "pbFirmware").Value)
        ' Seeking past the end of a new file fills the first 0x10000 bytes with zeros, so only
        ' what follows is compared.
        Assert.Equal(File.ReadAllBytes(firmware), FlashOf("bins/host_win32").Skip(&H10000))

        ' After success, the same button reads "&OK", and clicking it must close and dispose the
        ' dialog.
        button.PerformClick()
        Assert.True(dialog.IsDisposed)
    End Sub

    <Fact>
    Public Sub DialogFailsWhenEsptoolFailsOrGivesNoProgressAndRefusesWithoutFile()
        Dim dialog As RenraLia.frmFWUpdate = Open(Of RenraLia.frmFWUpdate)()
        Dim button As Button = Find(Of Button)(dialog, "cmdStart")
        ' Without a file, a message box captioned "No firmware." opens.
        Assert.Equal("No firmware.", ClickThrough(button))

        ' The tool stops with an error after some progress.
        StartLongFlash(dialog, "txtBinFile", "cmdStart", "PROGRESS:")
        OnFlasher("pkill", "esptool.exe")
        Assert.True(WaitFor(Function() button.Enabled))
        Assert.Equal("Firmware update failed...", Find(Of Label)(dialog, "lblResponse").Text)

        ' The progress lines of the run before do not count for this one.
        Find(Of TextBox)(dialog, "txtBinFile").Text = TempFile("empty.bin", 0)
        button.PerformClick()
        Assert.True(WaitFor(Function() button.Enabled))
        Assert.Equal("Firmware update failed...", Find(Of Label)(dialog, "lblResponse").Text)
        ' After a failure, the button keeps "Start Update" rather than turning into OK.
        Assert.Equal("Start Update", button.Text)
        dialog.Dispose()
    End Sub

    <Fact>
    Public Sub ClosingTheDialogStopsTheTool()
        Dim dialog As RenraLia.frmFWUpdate = Open(Of RenraLia.frmFWUpdate)()
        StartLongFlash(dialog, "txtBinFile", "cmdStart", "PROGRESS:")
        dialog.Close()
        Threading.Thread.Sleep(500)
        ' pgrep exits with 1 when no process matches, so the tool must have ended within 500 ms of
        ' the dialog closing.
        Assert.Equal(1, OnFlasher("pgrep", "esptool.exe"))
    End Sub
End Class
