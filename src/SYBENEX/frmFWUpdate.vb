' Flashes a board's firmware or WebUI files, either by running a bundled command-line flasher
' against a serial port or by posting the file over HTTP to the board's IP address. cmdStart_Click
' checks the inputs, disables the buttons and picks a path. On the serial path, CommandExecutor
' streams the flasher's lines back through OutputRead and Invoke to ProcessOutputLine, which
' drives the progress bar and gives the verdict. On the network paths, WebClient events or a
' polling task report progress. Each path re-enables the buttons when it ends. The serial port
' list is built from two WMI queries, with the framework's port names as a fallback.
Imports System.Threading
Imports System.IO
Imports System.IO.Ports
Imports System.Management

Namespace SYBENEX
Public Class frmFWUpdate
    ''' <summary>
    ''' Set only when an "SC_" progress line arrives and reset before each start. ProcessOutputLine
    ''' needs it before a "Flash Complete" counts as success.
    ''' </summary>
    Dim toolRunning As Boolean = False
    Public ComPort As String = ""
    Public IPAddr As String = ""
    ''' <summary>
    ''' Set by cmdStart_Click from radComPort, and used there to choose between the flasher and an
    ''' HTTP upload.
    ''' </summary>
    Public ConnType As Integer = 0 ' ComPort = 0, Ethernet = 1

    Public isPatchFix As Boolean = False
    Public Successful As Boolean = False
    ''' <summary>
    ''' Overwritten by txtFilename.Text on every start, so this default only matters before the
    ''' first run.
    ''' </summary>
    Public FWFilename As String = "LORVIREN-FUX-Release-v3.2.bin"
    ''' <summary>
    ''' Shared by UploadFile and UploadFileUI. Its UploadProgressChanged and UploadFileCompleted
    ''' handlers move the bar and end the run.
    ''' </summary>
    Private WithEvents WC As New System.Net.WebClient
    Private WithEvents _commandExecutor As CommandExecutor = New CommandExecutor()
    Public IsWebUI As Boolean = False
    ''' <summary>
    ''' Cleared the first time radWebClient is checked, so that warning shows once per form
    ''' instance.
    ''' </summary>
    Private NotAnnounced As Boolean = True

    Private Delegate Sub VoidCallback()

    Private Delegate Sub ProgressCallback(ByVal Pcentval As String)

    Private Delegate Sub StringCallback(output As String)

    ''' <summary>
    ''' OutputRead is raised on the process's output-reading thread. Invoke marshals each line onto
    ''' the UI thread before any control is touched, and it waits for the line to be handled, so
    ''' lines are processed in order.
    ''' </summary>
    Private Sub CommandExecutor_OutputRead(output As String) Handles _commandExecutor.OutputRead
        Me.Invoke(New StringCallback(AddressOf ProcessOutputLine), output)
    End Sub

    Private Sub ProcessOutputLine(output As String)
        Try
            tbresult.Text &= output & vbCrLf
            If output Is Nothing Then
                output = ""
            End If
            If output.StartsWith("SC_") Then
                toolRunning = True
                ' A line such as "SC_42|x" splits on "SC_" to "42|x" and then on "|" to "42", so
                ' the bar shows 42. A non-numeric value or one outside the bar's range throws and
                ' lands in the Catch below.
                Dim val As Integer = CInt(Split(Split(output, "SC_")(1), "|")(0))
                pbFirmware.Value = val
                lblResponse.Text = "Running..."
            End If

            ' These lines come from CommandExecutor once the flasher's output ends, not from the
            ' flasher: "Flash Complete" for a zero exit code, else "Flash Failed". The run counts as
            ' success only if it completed and at least one "SC_" progress line was seen.
            If output = "Flash Complete" OrElse output = "Flash Failed" Then
                If toolRunning AndAlso output = "Flash Complete" Then
                    lblResponse.Text = "Success! Please cycle power on your board."
                    cmdStart.Enabled = True
                    cmdClose.Enabled = True
                Else
                    lblResponse.Text = "Failed!.. see resuts window"
                    cmdStart.Enabled = True
                    cmdClose.Enabled = True
                    pbFirmware.Value = 0
                End If
            End If
        Catch ex As Exception
            ' Any parse or range failure ends the run here: a full bar is taken as success,
            ' anything else as failure with the bar reset.
            If pbFirmware.Value = 100 Then
                lblResponse.Text = "Success!"
                cmdStart.Enabled = True
                cmdClose.Enabled = True
            Else
                lblResponse.Text = "Failed!.. see resuts window"
                cmdStart.Enabled = True
                cmdClose.Enabled = True
                pbFirmware.Value = 0
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Checks run in order: the file exists, a port or IP is given, and, for WebUI, the name ends
    ''' in ".bin". Any failed check exits before the buttons are disabled, so the form stays usable.
    ''' </summary>
    Private Sub cmdStart_Click(sender As Object, e As EventArgs) Handles cmdStart.Click

        tbresult.Text = ""

        If Not File.Exists(txtFilename.Text) Then
            MsgBox("Firmware file does not exist!", MsgBoxStyle.Exclamation, "Error")
            Exit Sub
        End If

        FWFilename = txtFilename.Text

        If radComPort.Checked Then
            ' Checks only that the list has entries, not that one is chosen. RePopulateCom selects
            ' the first entry whenever there is one.
            If cmbPorts.Items.Count = 0 Then
                MsgBox("Please select a Com Port before continuing.", MsgBoxStyle.Exclamation, "Select Com Port!")
                Exit Sub
            End If
            ConnType = 0
            ' Port entries begin with the port name followed by a space, so "COM3 USB-SERIAL
            ' CH340" gives "COM3".
            ComPort = cmbPorts.Text.Split(" "c)(0).Trim
        Else
            If txtIP.Text = "" Then
                MsgBox("Please select an IP Address before continuing.", MsgBoxStyle.Exclamation, "Select IP Address!")
                Exit Sub
            End If
            ConnType = 1
            IPAddr = txtIP.Text
        End If

        If radFW.Checked Then
            IsWebUI = False
        Else
            If Not txtFilename.Text.EndsWith(".bin") Then
                MsgBox("Firmware file should end with .bin extension.", MsgBoxStyle.Exclamation, "Firmware file selection error!")
                Exit Sub
            End If
            IsWebUI = True
        End If

        ' The buttons stay disabled until ProcessOutputLine, WC_UploadFileCompleted or tStatus
        ' ends the run.
        cmdStart.Enabled = False
        cmdClose.Enabled = False
        lblResponse.Text = "Initializing..."
        pbFirmware.Value = 0
        toolRunning = False

        If Not IsWebUI Then 'radFW
            ' The serial path passes "-f", the port and the file to the flasher, quoting the port
            ' and file so a path with spaces stays a single argument. Output returns through
            ' CommandExecutor_OutputRead.
            If ConnType = 0 Then
                'USB File Update
                _commandExecutor.Execute(Application.StartupPath & "\FW\DSUX_4.exe", "-f """ & ComPort & """ """ & FWFilename & """")
            Else
                'Network Update
                lblResponse.Text = "Please wait while the new firmware is uploaded."
                cmdStart.Enabled = False
                ' Starts full. WC_UploadProgressChanged overwrites it for WebClient uploads, and
                ' progressTracker redraws it from the stream position for UploadFile2.
                pbFirmware.Value = 100
                Invalidate()
                ' radWebRequest selects UploadFile2, which blocks this handler until the board
                ' responds. Otherwise the WebClient upload starts and returns at once.
                If radWebRequest.Checked Then
                    UploadFile2(FWFilename, IPAddr)
                Else
                    UploadFile(FWFilename, IPAddr)
                End If
            End If
        Else
            ' WebUI files go only over the network. radComPort_CheckedChanged unchecks radWebUI
            ' whenever serial is chosen.
            If ConnType = 1 Then
                'USB File Update not supported
                'Network Update
                lblResponse.Text = "Please wait while the WebUI components are being flashed."
                cmdStart.Enabled = False
                pbFirmware.Value = 0
                Invalidate()
                UploadFileUI(FWFilename, IPAddr)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Posts the WebUI file to the board's "/upload" endpoint. The result arrives later in
    ''' WC_UploadFileCompleted. The Catch only sees errors raised while the upload is being started.
    ''' </summary>
    Private Sub UploadFileUI(ByVal FWFilename As String, ByVal UpdateURL As String)
        lblResponse.Text = "Sending Command1..."

        Dim putUrl = "http://" & UpdateURL & "/upload"
        Try
            WC.UploadFileAsync(New Uri(putUrl), "POST", FWFilename)
        Catch ex As System.Net.WebException
            MsgBox(ex.Message & vbCrLf & ex.InnerException.Message)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Ends both WebClient uploads. A failed connection or an error status from the board sets
    ''' e.Error, which reports failure.
    ''' </summary>
    Private Sub WC_UploadFileCompleted(ByVal sender As Object, ByVal e As System.Net.UploadFileCompletedEventArgs) Handles WC.UploadFileCompleted
        pbFirmware.Value = 0
        lblResponse.Text = If(e.Error Is Nothing, "Please cyle power on your board.", "Failed! Please re-check IP Address.")
        cmdStart.Enabled = True
        cmdClose.Enabled = True
    End Sub

    Private Sub WC_UploadProgressChanged(ByVal sender As Object, ByVal e As System.Net.UploadProgressChangedEventArgs) Handles WC.UploadProgressChanged
        ' The reported percentage is doubled and capped: 30 shows 60, and 55 gives 110, which is
        ' capped at 100.
        Dim val As Integer = (e.ProgressPercentage * 2)

        If val > 100 Then
            val = 100
        End If

        pbFirmware.Value = val
    End Sub


    ''' <summary>
    ''' Runs on the task started by UploadFile2 and polls every 100 ms how far the upload has read
    ''' the file. For example, Position 512 of Length 2048 shows 25. The loop stops on reaching 100,
    ''' or when UploadFile2 clears its flag, which arrives here through the ByRef keepTracking.
    ''' </summary>
    Public Sub progressTracker(ByVal streamToTrack As FileStream, ByRef keepTracking As Boolean)
        Dim lastProgressVal As Long = -1

        While keepTracking
            Dim progressVal As Long = CLng(100 * (streamToTrack.Position / streamToTrack.Length))

            If progressVal <> lastProgressVal Then ' a little optimization to reduce the amount of updates
                pbFirmware.Value = CInt(progressVal)

                If (progressVal >= 100) Then
                    keepTracking = False
                    System.Console.WriteLine("completed")
                End If

            End If

            lastProgressVal = progressVal

            Thread.Sleep(100) ' wait 100ms before we check again

        End While
    End Sub

    Private Sub streamProgressChanged(ByVal Pcentval As String)

    End Sub

    ''' <summary>
    ''' Ends an UploadFile2 run: shows the verdict, resets the bar and re-enables the buttons.
    ''' Called without an argument, it reports success.
    ''' </summary>
    Private Sub tStatus(Optional ByVal Succeed As Boolean = True)
        If Succeed Then
            lblResponse.Text = "Success! Please cyle power on your board."
        Else
            lblResponse.Text = "Failed! Please re-check IP Address."
        End If
        pbFirmware.Value = 0
        cmdStart.Enabled = True
        cmdClose.Enabled = True
    End Sub

    ''' <summary>
    ''' Same as UploadFileUI, but posts to the board's "/update" endpoint used for firmware.
    ''' </summary>
    Private Sub UploadFile(ByVal FWFilename As String, ByVal UpdateURL As String)
        lblResponse.Text = "Updating Firmware..."

        Dim putUrl = "http://" & UpdateURL & "/update"
        Try
            WC.UploadFileAsync(New Uri(putUrl), "POST", FWFilename)
        Catch ex As System.Net.WebException
            MsgBox(ex.Message & vbCrLf & ex.InnerException.Message)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Builds a two-part form. One text part holds the file size in bytes, and the other streams
    ''' the file. For "C:\fw\board.bin", the text part's field name is "/update?file=board.bin.bin"
    ''' and the file part's file name is "/upload/board.bin.bin".
    ''' </summary>
    Public Sub UploadFile2(ByVal FWFilename As String, ByVal UpdateURL As String)
        Dim FileName As String = "/upload/" & IO.Path.GetFileName(FWFilename) & ".bin"
        Dim fieldName = "/update?file=" & IO.Path.GetFileName(FWFilename) & ".bin"
        Dim posturl As String
        ' cmdStart_Click calls this only when IsWebUI is False, so those calls post to "/update".
        If Not IsWebUI Then
            posturl = "http://" & UpdateURL & "/update"
        Else
            posturl = "http://" & UpdateURL & "/upload"
        End If

        Dim FI As New FileInfo(FWFilename)
        Dim FileSize As Long = FI.Length

        Dim httpClient As New Net.Http.HttpClient()
        Dim formDataContent As New Net.Http.MultipartFormDataContent()

        Dim httpContent As Net.Http.HttpContent = New Net.Http.StringContent(CStr(FileSize))
        httpContent.Headers.ContentDisposition = New Net.Http.Headers.ContentDispositionHeaderValue("form-data") With {
            .Name = fieldName
        }
        formDataContent.Add(httpContent)

        'Ref: https://stackoverflow.com/questions/31731578/what-is-the-correct-net-http-httpclient-usage-for-larger-file-uploads
        Dim fs As FileStream = File.OpenRead(FWFilename)
        Dim streamContent As New Net.Http.StreamContent(fs)
        streamContent.Headers.ContentDisposition = New Net.Http.Headers.ContentDispositionHeaderValue("form-data") With {
            .Name = "file",
            .FileName = FileName
        }
        formDataContent.Add(streamContent)

        Dim isTracking As Boolean = True
        ' The state object "status" is not read by the lambda. progressTracker watches fs.Position
        ' advance as StreamContent reads the file during the post.
        Dim OutputTask As New Task(Sub(state) Me.progressTracker(fs, isTracking), "status")

        Try
            OutputTask.Start()
            ' with form data, make sure you dont fall into the URI trap: https://stackoverflow.com/questions/23438416/why-is-httpclient-baseaddress-not-working
            Dim response As Net.Http.HttpResponseMessage = httpClient.PostAsync(
                posturl, formDataContent).Result
            isTracking = False
            ' An HTTP error status, like an exception such as a refused connection, reports failure.
            tStatus(response.IsSuccessStatusCode)
        Catch ex As Exception
            isTracking = False
            tStatus(False)
        End Try
    End Sub

    ''' <summary>
    ''' Serial mode swaps the IP panel for the COM panel and disables WebUI, because a WebUI update
    ''' with a serial port starts nothing in cmdStart_Click.
    ''' </summary>
    Private Sub radComPort_CheckedChanged(sender As Object, e As EventArgs) Handles radComPort.CheckedChanged
        Me.SuspendLayout()
        pnlIP.Visible = Not radComPort.Checked
        pnlComPort.Visible = radComPort.Checked

        radWebUI.Enabled = Not radComPort.Checked
        If Not radWebUI.Enabled Then
            radWebUI.Checked = False
            radFW.Checked = True
        End If
        Me.ResumeLayout()
    End Sub

    Private Sub frmFWUpdate_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The designer places pnlComPort off to the right. It is moved onto pnlIP's position so
        ' the two panels swap in one place.
        pnlComPort.Location = pnlIP.Location
        pnlComPort.Visible = True
    End Sub

    Private Sub cmdRefresh_Click(sender As Object, e As EventArgs) Handles cmdRefresh.Click
        RePopulateCom()
    End Sub

    ''' <summary>
    ''' Tries three sources in order: the CH340 PnP query, Win32_SerialPort, then the framework's
    ''' port names. Errors from the first query are swallowed, which leaves the list empty so the
    ''' next source is tried.
    ''' </summary>
    Private Sub RePopulateCom()
        cmbPorts.Items.Clear()
        Dim comList As List(Of String)

        comList = New List(Of String)

        Try
            comList = GetComportList2
        Catch ex As Exception

        End Try

        If comList.Count = 0 Then
            Try
                comList = GetComportList
            Catch ex As Exception
                comList = GetComportListLegacy
            End Try
        End If

        ' Reached when Win32_SerialPort returned no ports without throwing.
        If comList.Count = 0 Then
            comList = GetComportListLegacy()
        End If


        For Each s As String In comList
            cmbPorts.Items.Add(s)
        Next

        If cmbPorts.Items.Count > 0 Then
            cmbPorts.SelectedIndex = 0
        End If
    End Sub

    Public Function GetComportList() As List(Of String)
        Dim comList As New List(Of String)

        Try
            ' Each port yields its DeviceID and Description.
            Dim SerQuery As New System.Management.ManagementObjectSearcher("SELECT * FROM Win32_SerialPort")
            For Each port As System.Management.ManagementObject In SerQuery.Get()
                ' The port name comes first, for example "COM3 Communications Port".
                comList.Add(port("DeviceID") & " " & port("Description"))
            Next

            Return comList

        Catch ex As System.Management.ManagementException
            ' A ManagementException returns whatever was collected before it. Other exceptions
            ' reach RePopulateCom, which then uses the legacy list.
            Return comList
        End Try

    End Function

    ''' <summary>
    ''' The WMI filter is broader than the name check below: only names containing "USB-SERIAL
    ''' CH340", in any case, are kept.
    ''' </summary>
    Public Function GetComportList2() As List(Of String)
        Dim comList As New List(Of String)

        Dim wmiQuery As ManagementObjectSearcher
        Dim queryCollection As ManagementObjectCollection

        Try
            Dim searchForName As String = "USB-SERIAL CH340"

            wmiQuery = New ManagementObjectSearcher("SELECT * FROM Win32_PnPEntity WHERE (Description LIKE 'USB-SERIAL %') or (Name LIKE '%USB Serial%') or (Name LIKE '%CH340%')")

            queryCollection = wmiQuery.Get()

            For Each mObj As ManagementObject In queryCollection
                If mObj.Properties("Name").Value <> "" Then
                    If CType(mObj.Properties("Name").Value, String).ToUpper().Contains(searchForName.ToUpper()) Then
                        ' Names look like "USB-SERIAL CH340 (COM3)", which gives "COM3 USB-SERIAL CH340".
                        ' A name without " (" makes tmpArr(1) throw, and RePopulateCom treats that as
                        ' an empty result.
                        Dim tmpArr() As String = Split(mObj.Properties("Name").Value.ToString, " (")
                        Dim strPort As String = tmpArr(1).Replace(")", "") & " " & tmpArr(0).Trim
                        comList.Add(strPort)
                    End If
                End If
            Next

        Catch ex As Exception
            ' Rethrown as a plain Exception, which RePopulateCom swallows before falling back.
            Throw New Exception(ex.Message)
        End Try

        Return comList
    End Function


    Public Function GetComportListLegacy() As List(Of String)
        Dim comList As New List(Of String)
        Dim str As String

        ' Only names are available here. The " (USB Device)" suffix keeps the port name as the
        ' first token, so "COM4 (USB Device)" still gives "COM4".
        For Each str In My.Computer.Ports.SerialPortNames
            comList.Add(str & " (USB Device)")
        Next str

        Return comList
    End Function

    Private Sub cmdIPALert_Click(sender As Object, e As EventArgs) Handles cmdIPALert.Click
        MsgBox("Programming via network is currently a experimental feature." & vbCrLf _
               & "Programming via wifi will prevent robot operation " & vbCrLf _
               & "and will leave robot in wrong state after completion.", MsgBoxStyle.Exclamation, "Network Based Programming Warning!")
    End Sub

    Private Sub frmFWUpdate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        RePopulateCom()
    End Sub

    Private Sub cmdBrowse_Click(sender As Object, e As EventArgs) Handles cmdBrowse.Click

        ' Selects opFile's second filter for WebUI files and its first otherwise. FilterIndex
        ' counts from 1.
        If radWebUI.Checked Then
            opFile.Title = "Choose a bin file.."
            opFile.FilterIndex = 2
        Else
            opFile.Title = "Choose a hex file.."
            opFile.FilterIndex = 1
        End If

        If opFile.ShowDialog <> DialogResult.Cancel Then
            txtFilename.Text = opFile.FileName
        End If

    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click
        Process.Start("http://vendor.example?HWTM_Info")
    End Sub

    Private Sub frmFWUpdate_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Closing stops a flasher that is still running, and no later line reaches the closed form.
        _commandExecutor.Dispose()
    End Sub

    ''' <summary>
    ''' Exits the whole application rather than closing only this form.
    ''' </summary>
    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Application.Exit()
    End Sub

    Private Sub radWebRequest_CheckedChanged(sender As Object, e As EventArgs) Handles radWebRequest.CheckedChanged

    End Sub

    Private Sub radWebClient_CheckedChanged(sender As Object, e As EventArgs) Handles radWebClient.CheckedChanged
        ' Shows the WebClient warning only the first time the option is checked.
        If Me.radWebClient.Checked And NotAnnounced Then
            NotAnnounced = False
            MsgBox("WebRequest reponse always show file upload as 100% complete, even though" & vbCrLf _
                   & "file upload is still in progress, please wait after the file upload reads 100%..." & vbCrLf _
                   & "to see if flash was successful, WebClient does not do this..but is slow.", MsgBoxStyle.Exclamation,
                   "Radio Selection Warning")

        End If
    End Sub

    ''' <summary>
    ''' Toggles the width between MinimumSize and MaximumSize and shifts X by half the difference,
    ''' so the form stays centred. With widths 900 and 500, it moves 200 pixels.
    ''' </summary>
    Private Sub cmdExpand_Click(sender As Object, e As EventArgs) Handles cmdExpand.Click
        If cmdExpand.Text = "◀" Then
            cmdExpand.Text = "▶"
            Me.Location = New System.Drawing.Point(CInt(Me.Location.X + (Me.MaximumSize.Width - Me.MinimumSize.Width) / 2), Me.Location.Y)
            Me.Width = Me.MinimumSize.Width
        Else
            cmdExpand.Text = "◀"
            Me.Location = New System.Drawing.Point(CInt(Me.Location.X - (Me.MaximumSize.Width - Me.MinimumSize.Width) / 2), Me.Location.Y)
            Me.Width = Me.MaximumSize.Width
        End If
    End Sub

    ''' <summary>
    ''' Runs one external process at a time with its standard output redirected, and raises
    ''' OutputRead for each line. Execute throws while a process is still active. _process is
    ''' cleared when output ends, so the same instance can run again.
    ''' </summary>
    Public Class CommandExecutor
        Implements IDisposable

        Public Event OutputRead(output As String)

        Private WithEvents _process As Process
        Private disposed As Boolean = False

        Public Sub Execute(filePath As String, arguments As String)

            If _process IsNot Nothing Then
                Throw New Exception("CommandExecutor is already used")
            End If

            _process = New Process()

            _process.StartInfo.FileName = filePath
            _process.StartInfo.CreateNoWindow = True
            _process.StartInfo.Arguments = arguments
            _process.StartInfo.UseShellExecute = False
            ' Standard input is redirected but never written to.
            _process.StartInfo.RedirectStandardInput = True
            _process.StartInfo.RedirectStandardOutput = True

            _process.Start()
            ' Starts asynchronous line reads. Each line raises OutputDataReceived on a background
            ' thread, which is why the form marshals with Invoke.
            _process.BeginOutputReadLine()

        End Sub

        ''' <summary>
        ''' The flasher's output has ended (e.Data Nothing, after every line it wrote). This waits for
        ''' its exit, clears _process so Execute can run again, and raises a synthetic "Flash
        ''' Complete" (exit code 0) or "Flash Failed" before forwarding that final Nothing, which is
        ''' why ProcessOutputLine guards against Nothing.
        ''' </summary>
        Private Sub OutputDataReceived(sender As Object, e As DataReceivedEventArgs) Handles _process.OutputDataReceived

            If e.Data Is Nothing Then
                ' A finite wait: WaitForExit() would also wait for this very end of output.
                _process.WaitForExit(Integer.MaxValue)
                Dim exitCode As Integer = _process.ExitCode
                _process.Dispose()
                _process = Nothing

                RaiseEvent OutputRead(If(exitCode = 0, "Flash Complete", "Flash Failed"))
            End If

            RaiseEvent OutputRead(e.Data)
        End Sub

        ''' <summary>
        ''' The disposed flag makes repeated calls do nothing. Only an explicit Dispose touches
        ''' _process.
        ''' </summary>
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not Me.disposed Then
                If disposing AndAlso _process IsNot Nothing Then
                    ' _process is still set until the flasher's output has ended, so a flasher that
                    ' has not exited yet is killed rather than left running. Its handler goes first,
                    ' so the end of output that the kill brings is not taken as a finished run.
                    RemoveHandler _process.OutputDataReceived, AddressOf OutputDataReceived
                    If Not _process.HasExited Then _process.Kill()
                    _process.Dispose()
                    _process = Nothing
                End If
            End If
            Me.disposed = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

    End Class
End Class
End Namespace
