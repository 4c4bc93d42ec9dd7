''' <summary>
''' Checks the main window's controls without flashing anything. Each test opens a fresh window
''' through Open, finds controls by name, drives them by clicking or setting Checked, and then reads
''' back list items, visibility, widths or the caption of the modal window that ClickThrough closed.
''' No state is shared between tests: each disposes its own window, except the last, which ends it
''' through cmdClose. The port list is compared with the serial ports the machine reports, so the
''' machine needs at least one port.
''' </summary>
Public Class MainWindowTests
    <Fact>
    Public Sub LoadAndRefreshListTheSerialPorts()
        Dim form As SYBENEX.frmFWUpdate = Open(Of SYBENEX.frmFWUpdate)()
        Dim ports As ComboBox = Find(Of ComboBox)(form, "cmbPorts")
        ' Each expected item is a port name with " (USB Device)" appended, in SerialPortNames
        ' order; for example, COM3 becomes "COM3 (USB Device)".
        Dim expected As String() = My.Computer.Ports.SerialPortNames.Select(Function(p) p & " (USB Device)").ToArray()
        ' With no ports, both lists would be empty and the comparisons below would pass without
        ' proving anything.
        Assert.NotEmpty(expected)
        Assert.Equal(expected, ports.Items.Cast(Of String)())
        Assert.Equal(0, ports.SelectedIndex)

        ' The list is cleared first so the next assert shows that cmdRefresh refills it, rather
        ' than seeing items left over from loading.
        ports.Items.Clear()
        Find(Of Button)(form, "cmdRefresh").PerformClick()
        Assert.Equal(expected, ports.Items.Cast(Of String)())
        form.Dispose()
    End Sub

    <Fact>
    Public Sub ConnectionTypeSwapsPanelsAndFileTypes()
        Dim form As SYBENEX.frmFWUpdate = Open(Of SYBENEX.frmFWUpdate)()
        Dim webUI As RadioButton = Find(Of RadioButton)(form, "radWebUI")
        Assert.False(webUI.Enabled)

        Find(Of RadioButton)(form, "radIP").Checked = True
        Assert.True(Find(Of Panel)(form, "pnlIP").Visible)
        Assert.False(Find(Of Panel)(form, "pnlComPort").Visible)
        Assert.True(webUI.Enabled)
        webUI.Checked = True

        ' Going back to serial must uncheck and disable radWebUI and fall back to radFW.
        Find(Of RadioButton)(form, "radComPort").Checked = True
        Assert.False(Find(Of Panel)(form, "pnlIP").Visible)
        Assert.True(Find(Of Panel)(form, "pnlComPort").Visible)
        Assert.False(webUI.Enabled)
        Assert.False(webUI.Checked)
        Assert.True(Find(Of RadioButton)(form, "radFW").Checked)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub BrowseOpensTheFilterOfTheFileType()
        Dim form As SYBENEX.frmFWUpdate = Open(Of SYBENEX.frmFWUpdate)()
        ' The file dialog's caption shows which filter opened: hex for firmware over serial, bin
        ' for Web UI files.
        Assert.Equal("Choose a hex file..", ClickThrough(Find(Of Button)(form, "cmdBrowse")))

        Find(Of RadioButton)(form, "radIP").Checked = True
        Find(Of RadioButton)(form, "radWebUI").Checked = True
        Assert.Equal("Choose a bin file..", ClickThrough(Find(Of Button)(form, "cmdBrowse")))
        ' Closing the dialog without a choice leaves the file box empty.
        Assert.Equal("", Find(Of TextBox)(form, "txtFilename").Text)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub QuestionMarkWarnsAboutNetworkProgramming()
        Dim form As SYBENEX.frmFWUpdate = Open(Of SYBENEX.frmFWUpdate)()
        Find(Of RadioButton)(form, "radIP").Checked = True
        Assert.Equal("Network Based Programming Warning!", ClickThrough(Find(Of Button)(form, "cmdIPALert")))
        form.Dispose()
    End Sub

    <Fact>
    Public Sub ExpandShowsTheLogAndCloseEndsTheApplication()
        Dim form As SYBENEX.frmFWUpdate = Open(Of SYBENEX.frmFWUpdate)()
        Dim expand As Button = Find(Of Button)(form, "cmdExpand")
        ' 448 is the collapsed width and 969 the width with the log shown, so two clicks must
        ' return to exactly 448.
        Assert.Equal(448, form.Width)
        expand.PerformClick()
        Assert.Equal(969, form.Width)
        Assert.Equal("◀", expand.Text)
        expand.PerformClick()
        Assert.Equal(448, form.Width)

        Find(Of Button)(form, "cmdClose").PerformClick()
        ' No Dispose follows, because the close button must already have removed the form from
        ' OpenForms.
        Assert.DoesNotContain(form, Application.OpenForms.Cast(Of Form)())
    End Sub
End Class
