Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Drives the forms as a user would: shows them, clicks, and pumps their messages while waiting.
Module Ui
    Function Open(Of T As {Form, New})() As T
        ' Application.Run would install this context; WebClient raises its events through it.
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        Dim form As New T
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    Function Find(Of T As Control)(form As Form, name As String) As T
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    Function WaitFor(done As Func(Of Boolean)) As Boolean
        Dim deadline As Date = Date.Now.AddSeconds(60)
        While Not done() AndAlso Date.Now < deadline
            Application.DoEvents()
            Thread.Sleep(20)
        End While
        Return done()
    End Function

    ' Clicks the button and closes the modal window (message box or file dialog) that it opens;
    ' returns that window's caption, or Nothing when none opened.
    Function ClickThrough(button As ButtonBase) As String
        Dim caption As String = Nothing
        Using timer As New System.Windows.Forms.Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       For Each other As Form In Application.OpenForms
                                           If other.Modal Then
                                               caption = other.Text
                                               other.Close()
                                               Exit For
                                           End If
                                       Next
                                   End Sub
            timer.Start()
            If TypeOf button Is RadioButton Then
                CType(button, RadioButton).Checked = True
            Else
                CType(button, Button).PerformClick()
            End If
        End Using
        Return caption
    End Function

    Function TempFile(name As String, size As Integer) As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim data(size - 1) As Byte
        Call New Random().NextBytes(data)
        File.WriteAllBytes(Path.Combine(folder, name), data)
        Return Path.Combine(folder, name)
    End Function
End Module
