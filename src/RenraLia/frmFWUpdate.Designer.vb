Namespace RenraLia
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
        Me.cmbPorts = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlUpdate = New System.Windows.Forms.Panel()
        Me.pbLogo = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtBinFile = New System.Windows.Forms.TextBox()
        Me.cmdOpenBin = New SButton.CButton()
        Me.cmdRefresh = New SButton.CButton()
        Me.cmdStart = New SButton.CButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.pnlMain.SuspendLayout()
        Me.pnlUpdate.SuspendLayout()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbresult
        '
        Me.tbresult.Location = New System.Drawing.Point(546, 28)
        Me.tbresult.Multiline = True
        Me.tbresult.Name = "tbresult"
        Me.tbresult.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbresult.Size = New System.Drawing.Size(380, 280)
        Me.tbresult.TabIndex = 0
        '
        'pbFirmware
        '
        Me.pbFirmware.Location = New System.Drawing.Point(28, 59)
        Me.pbFirmware.Name = "pbFirmware"
        Me.pbFirmware.Size = New System.Drawing.Size(431, 24)
        Me.pbFirmware.TabIndex = 2
        '
        'lblResponse
        '
        Me.lblResponse.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResponse.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblResponse.Location = New System.Drawing.Point(39, 0)
        Me.lblResponse.Name = "lblResponse"
        Me.lblResponse.Size = New System.Drawing.Size(409, 56)
        Me.lblResponse.TabIndex = 4
        Me.lblResponse.Text = "..."
        Me.lblResponse.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlMain
        '
        Me.pnlMain.BackgroundImage = CType(resources.GetObject("pnlMain.BackgroundImage"), System.Drawing.Image)
        Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMain.Controls.Add(Me.txtBinFile)
        Me.pnlMain.Controls.Add(Me.cmdOpenBin)
        Me.pnlMain.Controls.Add(Me.Label2)
        Me.pnlMain.Controls.Add(Me.cmdRefresh)
        Me.pnlMain.Controls.Add(Me.tbresult)
        Me.pnlMain.Controls.Add(Me.cmbPorts)
        Me.pnlMain.Controls.Add(Me.Label1)
        Me.pnlMain.Controls.Add(Me.pnlUpdate)
        Me.pnlMain.Controls.Add(Me.pbLogo)
        Me.pnlMain.Controls.Add(Me.Label3)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(491, 379)
        Me.pnlMain.TabIndex = 3
        '
        'cmbPorts
        '
        Me.cmbPorts.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPorts.FormattingEnabled = True
        Me.cmbPorts.Location = New System.Drawing.Point(222, 110)
        Me.cmbPorts.Name = "cmbPorts"
        Me.cmbPorts.Size = New System.Drawing.Size(101, 30)
        Me.cmbPorts.TabIndex = 26
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(110, 113)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(106, 22)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "COM Port:"
        '
        'pnlUpdate
        '
        Me.pnlUpdate.BackColor = System.Drawing.Color.DimGray
        Me.pnlUpdate.Controls.Add(Me.lblResponse)
        Me.pnlUpdate.Controls.Add(Me.pbFirmware)
        Me.pnlUpdate.Controls.Add(Me.cmdStart)
        Me.pnlUpdate.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlUpdate.Location = New System.Drawing.Point(0, 245)
        Me.pnlUpdate.Name = "pnlUpdate"
        Me.pnlUpdate.Size = New System.Drawing.Size(489, 132)
        Me.pnlUpdate.TabIndex = 24
        '
        'pbLogo
        '
        Me.pbLogo.BackColor = System.Drawing.Color.Transparent
        Me.pbLogo.Image = CType(resources.GetObject("pbLogo.Image"), System.Drawing.Image)
        Me.pbLogo.Location = New System.Drawing.Point(94, 11)
        Me.pbLogo.Name = "pbLogo"
        Me.pbLogo.Size = New System.Drawing.Size(295, 50)
        Me.pbLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbLogo.TabIndex = 22
        Me.pbLogo.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(34, 166)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 22)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "Firmware:"
        '
        'txtBinFile
        '
        Me.txtBinFile.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold)
        Me.txtBinFile.Location = New System.Drawing.Point(123, 164)
        Me.txtBinFile.Name = "txtBinFile"
        Me.txtBinFile.ReadOnly = True
        Me.txtBinFile.Size = New System.Drawing.Size(284, 29)
        Me.txtBinFile.TabIndex = 29
        '
        'cmdOpenBin
        '
        Me.cmdOpenBin.BackColor = System.Drawing.Color.Transparent
        Me.cmdOpenBin.ButtonTheme = SButton.CButton.Themes.Light
        Me.cmdOpenBin.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOpenBin.Location = New System.Drawing.Point(413, 163)
        Me.cmdOpenBin.Name = "cmdOpenBin"
        Me.cmdOpenBin.Size = New System.Drawing.Size(45, 30)
        Me.cmdOpenBin.TabIndex = 28
        Me.cmdOpenBin.Text = "..."
        Me.cmdOpenBin.ThemeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        'cmdRefresh
        '
        Me.cmdRefresh.BackColor = System.Drawing.Color.Transparent
        Me.cmdRefresh.ButtonTheme = SButton.CButton.Themes.Light
        Me.cmdRefresh.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRefresh.Location = New System.Drawing.Point(329, 110)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(61, 30)
        Me.cmdRefresh.TabIndex = 5
        Me.cmdRefresh.Text = "Refresh"
        Me.cmdRefresh.ThemeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        'cmdStart
        '
        Me.cmdStart.ButtonTheme = SButton.CButton.Themes.Light
        Me.cmdStart.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStart.Location = New System.Drawing.Point(179, 89)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.Size = New System.Drawing.Size(128, 35)
        Me.cmdStart.TabIndex = 1
        Me.cmdStart.Text = "Start Update"
        Me.cmdStart.ThemeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(96, Byte), Integer), CType(CType(182, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(95, 210)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(295, 32)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "FIRMWARE UPDATE"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmFWUpdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(491, 379)
        Me.Controls.Add(Me.pnlMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFWUpdate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SELRODEX ESP32 Tool: Firmware Update"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.pnlUpdate.ResumeLayout(False)
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tbresult As System.Windows.Forms.TextBox
    Friend WithEvents pbFirmware As System.Windows.Forms.ProgressBar
    Friend WithEvents lblResponse As System.Windows.Forms.Label
    Friend WithEvents cmdStart As SButton.CButton
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents pnlUpdate As System.Windows.Forms.Panel
    Friend WithEvents pbLogo As System.Windows.Forms.PictureBox
    Friend WithEvents cmdRefresh As SButton.CButton
    Friend WithEvents cmbPorts As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtBinFile As System.Windows.Forms.TextBox
    Friend WithEvents cmdOpenBin As SButton.CButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
End Namespace
