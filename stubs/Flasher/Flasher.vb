' Stand-in for the board flashers that the forms run, FW\DSUX_4.exe (main window) and
' bins/host_win32/esptool.exe (RenraLia dialog): this one program is copied under both names, as
' neither flasher nor board is on this machine. The board's flash on a port is a file in the
' folder "flash" beside the program, one file per port.
'   DSUX_4:  -f "<port>" <file>                                  prints SC_<percent>|... lines
'   esptool: --chip esp32 --port <port> write_flash <offset> <file>  prints PROGRESS:<n> % lines
Module Flasher
    ' A serial link at 115200 baud carries about 11520 bytes a second.
    Private Const ChunkSize As Integer = 1024
    Private Const BytesPerSecond As Integer = 11520

    Function Main(args As String()) As Integer
        Dim writeAt As Integer = Array.IndexOf(args, "write_flash")
        Dim isEsptool As Boolean = writeAt >= 0
        Dim port As String = ""
        Dim fileName As String = ""
        Dim offset As Long = 0
        If isEsptool Then
            If Array.IndexOf(args, "--port") = writeAt - 2 Then port = args(writeAt - 1)
            If writeAt + 2 < args.Length Then
                offset = Convert.ToInt64(args(writeAt + 1), 16)
                fileName = args(writeAt + 2)
            End If
        ElseIf args.Length = 3 AndAlso args(0) = "-f" Then
            port = args(1)
            fileName = args(2)
        End If

        If port = "" Then
            Console.WriteLine("No port given.")
            Return 2
        End If
        Dim data As Byte()
        Try
            data = File.ReadAllBytes(fileName)
        Catch ex As Exception
            Console.WriteLine("Can't read the firmware file: " & ex.Message)
            Return 1
        End Try

        ' The forms name the program with backslashes, which are not separators on every system.
        Dim program As String = Reflection.Assembly.GetExecutingAssembly().Location.Replace("\"c, Path.DirectorySeparatorChar)
        Dim flashFolder As String = Path.Combine(Path.GetDirectoryName(program), "flash")
        Directory.CreateDirectory(flashFolder)
        Dim flashName As String = port
        For Each c As Char In Path.GetInvalidFileNameChars()
            flashName = flashName.Replace(c, "_"c)
        Next
        Using flash As New FileStream(Path.Combine(flashFolder, flashName & ".bin"), FileMode.OpenOrCreate, FileAccess.Write)
            flash.Seek(offset, SeekOrigin.Begin)
            Dim written As Integer = 0
            While written < data.Length
                Dim count As Integer = Math.Min(ChunkSize, data.Length - written)
                flash.Write(data, written, count)
                flash.Flush()
                written += count
                Dim percent As Integer = CInt(100L * written \ data.Length)
                If isEsptool Then
                    Console.WriteLine("PROGRESS:" & percent & " %")
                Else
                    Console.WriteLine("SC_" & percent & "|" & written & " of " & data.Length & " bytes on " & port)
                End If
                Console.Out.Flush()
                Threading.Thread.Sleep(count * 1000 \ BytesPerSecond)
            End While
        End Using
        Console.WriteLine("Wrote " & data.Length & " bytes at 0x" & Hex(offset) & " on " & port & ".")
        Console.Out.Flush()
        Return 0
    End Function
End Module
