Option Explicit On
Option Strict On


Namespace RenraLia
Public Class frmFWUpdate

    Private WithEvents _commandExecutor As CommandExecutor = New CommandExecutor()
    Private _done As Boolean = False

    Private Delegate Sub OutputCallback(output As String)

    Private Sub _commandExecutor_OutputRead(output As String) Handles _commandExecutor.OutputRead
        ' OutputDataReceived fires on a worker thread, so each line is marshalled to the UI thread
        ' before any control is touched.
        Me.Invoke(New OutputCallback(AddressOf ProcessOutputLine), output)
    End Sub


    Private Sub ProcessOutputLine(output As String)
        tbresult.Text = tbresult.Text & output & vbCrLf
        If output IsNot Nothing AndAlso output.StartsWith("PROGRESS:") Then
            ' Success needs this flag as well as a zero exit code, so an exit with no progress line
            ' counts as a failure.
            _done = True
            ' A line such as "PROGRESS:42 %" gives fields(1) = "42 %" and words(0) = "42", so the
            ' bar shows 42 of its default maximum of 100.
            Dim fields() As String = Split(output, ":", -1)
            Dim words() As String = Split(fields(1), " ", -1)
            pbFirmware.Value = CInt(words(0))
            lblResponse.Text = "Uploading firmware, please wait..."
        End If
        ' The executor sends this marker, with the tool's exit code, once the tool's output has ended.
        If output IsNot Nothing AndAlso output.StartsWith("EXIT_CODE:") Then

            If _done AndAlso output = "EXIT_CODE:0" Then
                lblResponse.Text = "Firmware successfully loaded."
                cmdStart.Enabled = True
                cmdStart.Text = "&OK"
            Else
                lblResponse.Text = "Firmware update failed..."
                cmdStart.Text = "Start Update"
                cmdStart.Enabled = True
                pbFirmware.Value = 0
            End If

        End If
    End Sub

    Private Sub cmdStart_Click(sender As System.Object, e As System.EventArgs) Handles cmdStart.Click
        If Not System.IO.File.Exists(txtBinFile.Text) Then
            MsgBox("You must select a firmware file to upload!", MsgBoxStyle.Exclamation, "No firmware.")
            Return
        End If
        ' The button text holds the state: after a successful run it reads "&OK", and a click
        ' closes the form.
        If cmdStart.Text = "Start Update" Then
            cmdStart.Enabled = False
            lblResponse.Text = "Starting..."
            pbFirmware.Value = 0
            _done = False
            ' The file path is quoted so that spaces in it survive, and the image is written at
            ' offset 0x10000.
            _commandExecutor.Execute(Application.StartupPath & "/bins/host_win32/esptool.exe", "--chip esp32 --port " & cmbPorts.Text & " write_flash 0x10000 """ & txtBinFile.Text & """")
        Else
            Me.Close()
        End If


    End Sub

    Private Sub frmFWUpdate_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        refresh_comports()
    End Sub


    Private Sub cmdRefresh_Click(sender As System.Object, e As System.EventArgs) Handles cmdRefresh.Click
        refresh_comports()
    End Sub

    Private Sub refresh_comports()
        On Error Resume Next
        cmbPorts.Items.Clear()
        For Each Comport As String In My.Computer.Ports.SerialPortNames
            Me.cmbPorts.Items.Add(Comport)
        Next
        If cmbPorts.Items.Count > 0 Then cmbPorts.SelectedIndex = 0
    End Sub

    Private Sub cmdOpenBin_Click(sender As System.Object, e As System.EventArgs) Handles cmdOpenBin.Click
        Using dialog As New OpenFileDialog
            dialog.Filter = "Firmware Binary (*.bin)|*.bin"
            ' A cancelled dialog keeps the file picked before.
            If dialog.ShowDialog() = DialogResult.OK Then txtBinFile.Text = dialog.FileName
        End Using
    End Sub

    Private Sub frmFWUpdate_FormClosed(sender As System.Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Closing stops a tool that is still running, and no later line reaches the closed form.
        _commandExecutor.Dispose()
    End Sub

    Public Class CommandExecutor : Implements IDisposable
        Public Event OutputRead(output As String)
        Private WithEvents _process As Process
        Private _disposed As Boolean = False
        Public Sub Execute(filePath As String, arguments As String)
            If _process IsNot Nothing Then Throw New Exception("Another command is executing!")
            _process = New Process
            _process.StartInfo.FileName = filePath
            _process.StartInfo.CreateNoWindow = True
            _process.StartInfo.Arguments = arguments
            _process.StartInfo.UseShellExecute = False
            _process.StartInfo.RedirectStandardInput = True
            _process.StartInfo.RedirectStandardOutput = True
            _process.Start()
            _process.BeginOutputReadLine()
        End Sub
        Private Sub _process_OutputDataReceived(sender As Object, e As DataReceivedEventArgs) Handles _process.OutputDataReceived
            ' The end of the output (e.Data Nothing) comes after every line the tool wrote, so the exit
            ' is taken there and its code goes out in the marker. Clearing _process lets Execute run
            ' again.
            If e.Data Is Nothing Then
                ' A finite wait: WaitForExit() would also wait for this very end of output.
                _process.WaitForExit(Integer.MaxValue)
                Dim exitCode As Integer = _process.ExitCode
                _process.Dispose()
                _process = Nothing
                RaiseEvent OutputRead("EXIT_CODE:" & exitCode)
            End If
            RaiseEvent OutputRead(e.Data)
        End Sub
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not _disposed Then
                If disposing Then
                    If _process IsNot Nothing Then
                        ' The handler goes first, so the end of output that the kill brings reaches
                        ' no closed form.
                        RemoveHandler _process.OutputDataReceived, AddressOf _process_OutputDataReceived
                        If Not _process.HasExited Then _process.Kill()
                        _process.Dispose()
                        _process = Nothing
                    End If
                End If
            End If
            _disposed = True
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
    End Class

End Class

End Namespace
