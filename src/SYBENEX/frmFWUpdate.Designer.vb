Namespace SYBENEX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFWUpdate
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFWUpdate))
        Me.tbresult = New System.Windows.Forms.TextBox()
        Me.pbFirmware = New System.Windows.Forms.ProgressBar()
        Me.lblResponse = New System.Windows.Forms.Label()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.cmdExpand = New SButton.CButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.pnlComPort = New System.Windows.Forms.Panel()
        Me.cmdRefresh = New SButton.CButton()
        Me.cmbPorts = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.pnlFileType = New System.Windows.Forms.Panel()
        Me.radWebUI = New System.Windows.Forms.RadioButton()
        Me.radFW = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.pnlIP = New System.Windows.Forms.Panel()
        Me.radWebClient = New System.Windows.Forms.RadioButton()
        Me.radWebRequest = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtIP = New System.Windows.Forms.TextBox()
        Me.cmdIPALert = New SButton.CButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdBrowse = New SButton.CButton()
        Me.txtFilename = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.radIP = New System.Windows.Forms.RadioButton()
        Me.radComPort = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlUpdate = New System.Windows.Forms.Panel()
        Me.cmdClose = New SButton.CButton()
        Me.cmdStart = New SButton.CButton()
        Me.pbLogo = New System.Windows.Forms.PictureBox()
        Me.opFile = New System.Windows.Forms.OpenFileDialog()
        Me.pnlMain.SuspendLayout()
        Me.pnlComPort.SuspendLayout()
        Me.pnlFileType.SuspendLayout()
        Me.pnlIP.SuspendLayout()
        Me.pnlUpdate.SuspendLayout()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbresult
        '
        Me.tbresult.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbresult.Location = New System.Drawing.Point(448, 34)
        Me.tbresult.Multiline = True
        Me.tbresult.Name = "tbresult"
        Me.tbresult.ReadOnly = True
        Me.tbresult.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tbresult.Size = New System.Drawing.Size(492, 443)
        Me.tbresult.TabIndex = 0
        Me.tbresult.WordWrap = False
        '
        'pbFirmware
        '
        Me.pbFirmware.Location = New System.Drawing.Point(12, 60)
        Me.pbFirmware.Name = "pbFirmware"
        Me.pbFirmware.Size = New System.Drawing.Size(405, 24)
        Me.pbFirmware.TabIndex = 2
        '
        'lblResponse
        '
        Me.lblResponse.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResponse.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblResponse.Location = New System.Drawing.Point(18, 1)
        Me.lblResponse.Name = "lblResponse"
        Me.lblResponse.Size = New System.Drawing.Size(409, 56)
        Me.lblResponse.TabIndex = 4
        Me.lblResponse.Text = "IP Address"
        Me.lblResponse.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlMain
        '
        Me.pnlMain.BackgroundImage = CType(resources.GetObject("pnlMain.BackgroundImage"), System.Drawing.Image)
        Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMain.Controls.Add(Me.cmdExpand)
        Me.pnlMain.Controls.Add(Me.Label7)
        Me.pnlMain.Controls.Add(Me.tbresult)
        Me.pnlMain.Controls.Add(Me.pnlComPort)
        Me.pnlMain.Controls.Add(Me.pnlFileType)
        Me.pnlMain.Controls.Add(Me.pnlIP)
        Me.pnlMain.Controls.Add(Me.cmdBrowse)
        Me.pnlMain.Controls.Add(Me.txtFilename)
        Me.pnlMain.Controls.Add(Me.Label2)
        Me.pnlMain.Controls.Add(Me.radIP)
        Me.pnlMain.Controls.Add(Me.radComPort)
        Me.pnlMain.Controls.Add(Me.Label1)
        Me.pnlMain.Controls.Add(Me.pnlUpdate)
        Me.pnlMain.Controls.Add(Me.pbLogo)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(432, 490)
        Me.pnlMain.TabIndex = 3
        '
        'cmdExpand
        '
        Me.cmdExpand.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExpand.BackColor = System.Drawing.Color.Transparent
        Me.cmdExpand.ButtonTheme = SButton.CButton.Themes.Theme2
        Me.cmdExpand.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExpand.Location = New System.Drawing.Point(390, 3)
        Me.cmdExpand.Name = "cmdExpand"
        Me.cmdExpand.ShowTextEffects = False
        Me.cmdExpand.Size = New System.Drawing.Size(37, 26)
        Me.cmdExpand.TabIndex = 37
        Me.cmdExpand.Text = "▶"
        Me.cmdExpand.ThemeColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(192, Byte), Integer))
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(445, 10)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(117, 18)
        Me.Label7.TabIndex = 35
        Me.Label7.Text = "Log Information"
        '
        'pnlComPort
        '
        Me.pnlComPort.BackColor = System.Drawing.Color.Transparent
        Me.pnlComPort.Controls.Add(Me.cmdRefresh)
        Me.pnlComPort.Controls.Add(Me.cmbPorts)
        Me.pnlComPort.Controls.Add(Me.Label3)
        Me.pnlComPort.Location = New System.Drawing.Point(503, 266)
        Me.pnlComPort.Name = "pnlComPort"
        Me.pnlComPort.Size = New System.Drawing.Size(388, 59)
        Me.pnlComPort.TabIndex = 31
        '
        'cmdRefresh
        '
        Me.cmdRefresh.BackColor = System.Drawing.Color.Transparent
        Me.cmdRefresh.ButtonTheme = SButton.CButton.Themes.Theme2
        Me.cmdRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRefresh.Location = New System.Drawing.Point(301, 16)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.ShowTextEffects = False
        Me.cmdRefresh.Size = New System.Drawing.Size(73, 27)
        Me.cmdRefresh.TabIndex = 32
        Me.cmdRefresh.Text = "Refresh"
        Me.cmdRefresh.ThemeColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(192, Byte), Integer))
        '
        'cmbPorts
        '
        Me.cmbPorts.BackColor = System.Drawing.Color.Gray
        Me.cmbPorts.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPorts.DropDownWidth = 600
        Me.cmbPorts.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPorts.FormattingEnabled = True
        Me.cmbPorts.Location = New System.Drawing.Point(96, 16)
        Me.cmbPorts.Name = "cmbPorts"
        Me.cmbPorts.Size = New System.Drawing.Size(199, 27)
        Me.cmbPorts.TabIndex = 31
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(9, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 19)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = "Com Port"
        '
        'pnlFileType
        '
        Me.pnlFileType.BackColor = System.Drawing.Color.Transparent
        Me.pnlFileType.Controls.Add(Me.radWebUI)
        Me.pnlFileType.Controls.Add(Me.radFW)
        Me.pnlFileType.Controls.Add(Me.Label5)
        Me.pnlFileType.Location = New System.Drawing.Point(23, 222)
        Me.pnlFileType.Name = "pnlFileType"
        Me.pnlFileType.Size = New System.Drawing.Size(388, 43)
        Me.pnlFileType.TabIndex = 34
        '
        'radWebUI
        '
        Me.radWebUI.AutoSize = True
        Me.radWebUI.BackColor = System.Drawing.Color.Transparent
        Me.radWebUI.Enabled = False
        Me.radWebUI.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radWebUI.ForeColor = System.Drawing.Color.Gold
        Me.radWebUI.Location = New System.Drawing.Point(254, 10)
        Me.radWebUI.Name = "radWebUI"
        Me.radWebUI.Size = New System.Drawing.Size(77, 23)
        Me.radWebUI.TabIndex = 34
        Me.radWebUI.Text = "Web UI"
        Me.radWebUI.UseVisualStyleBackColor = False
        '
        'radFW
        '
        Me.radFW.AutoSize = True
        Me.radFW.BackColor = System.Drawing.Color.Transparent
        Me.radFW.Checked = True
        Me.radFW.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radFW.ForeColor = System.Drawing.Color.Gold
        Me.radFW.Location = New System.Drawing.Point(112, 10)
        Me.radFW.Name = "radFW"
        Me.radFW.Size = New System.Drawing.Size(98, 23)
        Me.radFW.TabIndex = 33
        Me.radFW.TabStop = True
        Me.radFW.Text = "Firmware"
        Me.radFW.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(25, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(79, 19)
        Me.Label5.TabIndex = 32
        Me.Label5.Text = "File Type"
        '
        'pnlIP
        '
        Me.pnlIP.BackColor = System.Drawing.Color.Transparent
        Me.pnlIP.Controls.Add(Me.radWebClient)
        Me.pnlIP.Controls.Add(Me.radWebRequest)
        Me.pnlIP.Controls.Add(Me.Label6)
        Me.pnlIP.Controls.Add(Me.txtIP)
        Me.pnlIP.Controls.Add(Me.cmdIPALert)
        Me.pnlIP.Controls.Add(Me.Label4)
        Me.pnlIP.Location = New System.Drawing.Point(23, 129)
        Me.pnlIP.Name = "pnlIP"
        Me.pnlIP.Size = New System.Drawing.Size(404, 87)
        Me.pnlIP.TabIndex = 33
        Me.pnlIP.Visible = False
        '
        'radWebClient
        '
        Me.radWebClient.AutoSize = True
        Me.radWebClient.BackColor = System.Drawing.Color.Transparent
        Me.radWebClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radWebClient.ForeColor = System.Drawing.Color.Gold
        Me.radWebClient.Location = New System.Drawing.Point(254, 52)
        Me.radWebClient.Name = "radWebClient"
        Me.radWebClient.Size = New System.Drawing.Size(105, 23)
        Me.radWebClient.TabIndex = 36
        Me.radWebClient.Text = "WebClient"
        Me.radWebClient.UseVisualStyleBackColor = False
        '
        'radWebRequest
        '
        Me.radWebRequest.AutoSize = True
        Me.radWebRequest.BackColor = System.Drawing.Color.Transparent
        Me.radWebRequest.Checked = True
        Me.radWebRequest.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radWebRequest.ForeColor = System.Drawing.Color.Gold
        Me.radWebRequest.Location = New System.Drawing.Point(112, 52)
        Me.radWebRequest.Name = "radWebRequest"
        Me.radWebRequest.Size = New System.Drawing.Size(125, 23)
        Me.radWebRequest.TabIndex = 35
        Me.radWebRequest.TabStop = True
        Me.radWebRequest.Text = "WebRequest"
        Me.radWebRequest.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(32, 54)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 19)
        Me.Label6.TabIndex = 34
        Me.Label6.Text = "Library :"
        '
        'txtIP
        '
        Me.txtIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIP.Location = New System.Drawing.Point(110, 16)
        Me.txtIP.Name = "txtIP"
        Me.txtIP.Size = New System.Drawing.Size(227, 26)
        Me.txtIP.TabIndex = 33
        '
        'cmdIPALert
        '
        Me.cmdIPALert.BackColor = System.Drawing.Color.Transparent
        Me.cmdIPALert.ButtonTheme = SButton.CButton.Themes.Theme2
        Me.cmdIPALert.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdIPALert.Location = New System.Drawing.Point(343, 16)
        Me.cmdIPALert.Name = "cmdIPALert"
        Me.cmdIPALert.ShowTextEffects = False
        Me.cmdIPALert.Size = New System.Drawing.Size(37, 26)
        Me.cmdIPALert.TabIndex = 32
        Me.cmdIPALert.Text = "?"
        Me.cmdIPALert.ThemeColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(192, Byte), Integer))
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(7, 19)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(97, 19)
        Me.Label4.TabIndex = 30
        Me.Label4.Text = "IP Address"
        '
        'cmdBrowse
        '
        Me.cmdBrowse.BackColor = System.Drawing.Color.Transparent
        Me.cmdBrowse.ButtonTheme = SButton.CButton.Themes.Theme2
        Me.cmdBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowse.Location = New System.Drawing.Point(344, 313)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.ShowTextEffects = False
        Me.cmdBrowse.Size = New System.Drawing.Size(67, 26)
        Me.cmdBrowse.TabIndex = 5
        Me.cmdBrowse.Text = "Browse..."
        Me.cmdBrowse.ThemeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        'txtFilename
        '
        Me.txtFilename.BackColor = System.Drawing.Color.Silver
        Me.txtFilename.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilename.Location = New System.Drawing.Point(23, 315)
        Me.txtFilename.Name = "txtFilename"
        Me.txtFilename.Size = New System.Drawing.Size(315, 22)
        Me.txtFilename.TabIndex = 29
        Me.txtFilename.Tag = "LORVIREN-FUX-Release-v3.2.bin"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(19, 288)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(161, 18)
        Me.Label2.TabIndex = 28
        Me.Label2.Text = "Filename to upload"
        '
        'radIP
        '
        Me.radIP.AutoSize = True
        Me.radIP.BackColor = System.Drawing.Color.Transparent
        Me.radIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radIP.ForeColor = System.Drawing.Color.Gold
        Me.radIP.Location = New System.Drawing.Point(233, 106)
        Me.radIP.Name = "radIP"
        Me.radIP.Size = New System.Drawing.Size(109, 23)
        Me.radIP.TabIndex = 27
        Me.radIP.Text = "Ethernet IP"
        Me.radIP.UseVisualStyleBackColor = False
        '
        'radComPort
        '
        Me.radComPort.AutoSize = True
        Me.radComPort.BackColor = System.Drawing.Color.Transparent
        Me.radComPort.Checked = True
        Me.radComPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radComPort.ForeColor = System.Drawing.Color.Gold
        Me.radComPort.Location = New System.Drawing.Point(73, 106)
        Me.radComPort.Name = "radComPort"
        Me.radComPort.Size = New System.Drawing.Size(100, 23)
        Me.radComPort.TabIndex = 26
        Me.radComPort.TabStop = True
        Me.radComPort.Text = "Com Port"
        Me.radComPort.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(132, 73)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(174, 16)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "Set Connection Type"
        '
        'pnlUpdate
        '
        Me.pnlUpdate.BackColor = System.Drawing.Color.DimGray
        Me.pnlUpdate.Controls.Add(Me.cmdClose)
        Me.pnlUpdate.Controls.Add(Me.lblResponse)
        Me.pnlUpdate.Controls.Add(Me.pbFirmware)
        Me.pnlUpdate.Controls.Add(Me.cmdStart)
        Me.pnlUpdate.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlUpdate.Location = New System.Drawing.Point(0, 345)
        Me.pnlUpdate.Name = "pnlUpdate"
        Me.pnlUpdate.Size = New System.Drawing.Size(430, 143)
        Me.pnlUpdate.TabIndex = 24
        '
        'cmdClose
        '
        Me.cmdClose.ButtonTheme = SButton.CButton.Themes.Theme2
        Me.cmdClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(283, 97)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.ShowTextEffects = False
        Me.cmdClose.Size = New System.Drawing.Size(128, 35)
        Me.cmdClose.TabIndex = 5
        Me.cmdClose.Text = "Close"
        Me.cmdClose.ThemeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        '
        'cmdStart
        '
        Me.cmdStart.ButtonTheme = SButton.CButton.Themes.Theme2
        Me.cmdStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStart.Location = New System.Drawing.Point(21, 97)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.ShowTextEffects = False
        Me.cmdStart.Size = New System.Drawing.Size(128, 35)
        Me.cmdStart.TabIndex = 1
        Me.cmdStart.Text = "Start Update"
        Me.cmdStart.ThemeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        'pbLogo
        '
        Me.pbLogo.BackColor = System.Drawing.Color.Transparent
        Me.pbLogo.Image = CType(resources.GetObject("pbLogo.Image"), System.Drawing.Image)
        Me.pbLogo.Location = New System.Drawing.Point(65, 10)
        Me.pbLogo.Name = "pbLogo"
        Me.pbLogo.Size = New System.Drawing.Size(295, 60)
        Me.pbLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbLogo.TabIndex = 22
        Me.pbLogo.TabStop = False
        '
        'opFile
        '
        Me.opFile.Filter = "Firmware files (*.hex)|*.hex|Web UI firmware files (*.bin)|*.bin|All files (*.*)" &
    "|*.*"
        Me.opFile.Title = "Choose a file.."
        '
        'frmFWUpdate
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(432, 490)
        Me.Controls.Add(Me.pnlMain)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(969, 529)
        Me.MinimumSize = New System.Drawing.Size(448, 529)
        Me.Name = "frmFWUpdate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SELRODEX ESP32 Flash Tool"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.pnlComPort.ResumeLayout(False)
        Me.pnlComPort.PerformLayout()
        Me.pnlFileType.ResumeLayout(False)
        Me.pnlFileType.PerformLayout()
        Me.pnlIP.ResumeLayout(False)
        Me.pnlIP.PerformLayout()
        Me.pnlUpdate.ResumeLayout(False)
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tbresult As TextBox
    Friend WithEvents pbFirmware As ProgressBar
    Friend WithEvents lblResponse As Label
    Friend WithEvents cmdStart As SButton.CButton
    Friend WithEvents pnlMain As Panel
    Friend WithEvents pnlUpdate As Panel
    Friend WithEvents pbLogo As PictureBox
    Friend WithEvents pnlIP As Panel
    Friend WithEvents txtIP As TextBox
    Friend WithEvents cmdIPALert As SButton.CButton
    Friend WithEvents Label4 As Label
    Friend WithEvents pnlComPort As Panel
    Friend WithEvents cmdRefresh As SButton.CButton
    Friend WithEvents cmbPorts As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents cmdBrowse As SButton.CButton
    Friend WithEvents txtFilename As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents radIP As RadioButton
    Friend WithEvents radComPort As RadioButton
    Friend WithEvents Label1 As Label
    Friend WithEvents pnlFileType As Panel
    Friend WithEvents radWebUI As RadioButton
    Friend WithEvents radFW As RadioButton
    Friend WithEvents Label5 As Label
    Friend WithEvents opFile As OpenFileDialog
    Friend WithEvents cmdClose As SButton.CButton
    Friend WithEvents radWebClient As RadioButton
    Friend WithEvents radWebRequest As RadioButton
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents cmdExpand As SButton.CButton
End Class
End Namespace
