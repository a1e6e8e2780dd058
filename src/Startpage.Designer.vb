<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Startpage
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Startpage))
        Me.StageOneTimer = New System.Windows.Forms.Timer(Me.components)
        Me.StageTwoTimer = New System.Windows.Forms.Timer(Me.components)
        Me.StageThreeTimer = New System.Windows.Forms.Timer(Me.components)
        Me.DotNetBarTabcontrol1 = New Server.DotNetBarTabcontrol()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.RootPathButton = New Server.ThirteenButton()
        Me.RestartButton = New Server.ThirteenButton()
        Me.AddressPanel = New Server.RoundedPanel()
        Me.AddressLabel = New System.Windows.Forms.Label()
        Me.Server_URL_Link = New System.Windows.Forms.LinkLabel()
        Me.StatusPanel = New Server.RoundedPanel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.CommandsGroup = New System.Windows.Forms.GroupBox()
        Me.CheckBox_Info = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Reboot = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Shutdown = New System.Windows.Forms.CheckBox()
        Me.DotNetBarTabcontrol1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.AddressPanel.SuspendLayout()
        Me.StatusPanel.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.CommandsGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'StageOneTimer
        '
        Me.StageOneTimer.Interval = 1024
        '
        'StageTwoTimer
        '
        Me.StageTwoTimer.Interval = 1024
        '
        'StageThreeTimer
        '
        Me.StageThreeTimer.Interval = 1024
        '
        'DotNetBarTabcontrol1
        '
        Me.DotNetBarTabcontrol1.Alignment = System.Windows.Forms.TabAlignment.Left
        Me.DotNetBarTabcontrol1.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.DotNetBarTabcontrol1.Controls.Add(Me.TabPage1)
        Me.DotNetBarTabcontrol1.Controls.Add(Me.TabPage2)
        Me.DotNetBarTabcontrol1.Controls.Add(Me.TabPage3)
        Me.DotNetBarTabcontrol1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DotNetBarTabcontrol1.ItemSize = New System.Drawing.Size(35, 85)
        Me.DotNetBarTabcontrol1.Location = New System.Drawing.Point(0, 0)
        Me.DotNetBarTabcontrol1.Multiline = True
        Me.DotNetBarTabcontrol1.Name = "DotNetBarTabcontrol1"
        Me.DotNetBarTabcontrol1.Padding = New System.Drawing.Point(6, 6)
        Me.DotNetBarTabcontrol1.SelectedIndex = 0
        Me.DotNetBarTabcontrol1.Size = New System.Drawing.Size(800, 450)
        Me.DotNetBarTabcontrol1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.DotNetBarTabcontrol1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.White
        Me.TabPage1.Controls.Add(Me.RootPathButton)
        Me.TabPage1.Controls.Add(Me.RestartButton)
        Me.TabPage1.Controls.Add(Me.AddressPanel)
        Me.TabPage1.Controls.Add(Me.StatusPanel)
        Me.TabPage1.Location = New System.Drawing.Point(115, 4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(681, 442)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Startseite"
        '
        'RootPathButton
        '
        Me.RootPathButton.AccentColor = System.Drawing.Color.DodgerBlue
        Me.RootPathButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RootPathButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.RootPathButton.ColorScheme = Server.ThirteenButton.ColorSchemes.Dark
        Me.RootPathButton.Enabled = False
        Me.RootPathButton.Font = New System.Drawing.Font("Segoe UI Semilight", 9.75!)
        Me.RootPathButton.ForeColor = System.Drawing.Color.White
        Me.RootPathButton.Location = New System.Drawing.Point(457, 110)
        Me.RootPathButton.Name = "RootPathButton"
        Me.RootPathButton.Size = New System.Drawing.Size(105, 36)
        Me.RootPathButton.TabIndex = 5
        Me.RootPathButton.Text = "ROOT-Path"
        Me.RootPathButton.UseCompatibleTextRendering = True
        Me.RootPathButton.UseVisualStyleBackColor = False
        '
        'RestartButton
        '
        Me.RestartButton.AccentColor = System.Drawing.Color.DodgerBlue
        Me.RestartButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RestartButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.RestartButton.ColorScheme = Server.ThirteenButton.ColorSchemes.Dark
        Me.RestartButton.Enabled = False
        Me.RestartButton.Font = New System.Drawing.Font("Segoe UI Semilight", 9.75!)
        Me.RestartButton.ForeColor = System.Drawing.Color.White
        Me.RestartButton.Location = New System.Drawing.Point(568, 110)
        Me.RestartButton.Name = "RestartButton"
        Me.RestartButton.Size = New System.Drawing.Size(105, 36)
        Me.RestartButton.TabIndex = 4
        Me.RestartButton.Text = "Neustart"
        Me.RestartButton.UseCompatibleTextRendering = True
        Me.RestartButton.UseVisualStyleBackColor = False
        '
        'AddressPanel
        '
        Me.AddressPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddressPanel.BackColor = System.Drawing.Color.Transparent
        Me.AddressPanel.BorderTransparent = False
        Me.AddressPanel.Controls.Add(Me.AddressLabel)
        Me.AddressPanel.Controls.Add(Me.Server_URL_Link)
        Me.AddressPanel.CornerRadius = 10
        Me.AddressPanel.DrawBorder = True
        Me.AddressPanel.Location = New System.Drawing.Point(6, 62)
        Me.AddressPanel.Name = "AddressPanel"
        Me.AddressPanel.ShadowColor = System.Drawing.Color.Gray
        Me.AddressPanel.ShadowDepth = 5
        Me.AddressPanel.Size = New System.Drawing.Size(669, 42)
        Me.AddressPanel.TabIndex = 1
        '
        'AddressLabel
        '
        Me.AddressLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddressLabel.AutoEllipsis = True
        Me.AddressLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AddressLabel.Location = New System.Drawing.Point(3, 5)
        Me.AddressLabel.Name = "AddressLabel"
        Me.AddressLabel.Size = New System.Drawing.Size(654, 14)
        Me.AddressLabel.TabIndex = 2
        Me.AddressLabel.Text = "Server-Adresse:"
        Me.AddressLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Server_URL_Link
        '
        Me.Server_URL_Link.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Server_URL_Link.AutoEllipsis = True
        Me.Server_URL_Link.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.Server_URL_Link.Location = New System.Drawing.Point(3, 24)
        Me.Server_URL_Link.Name = "Server_URL_Link"
        Me.Server_URL_Link.Size = New System.Drawing.Size(654, 13)
        Me.Server_URL_Link.TabIndex = 0
        Me.Server_URL_Link.TabStop = True
        Me.Server_URL_Link.Text = "URL-Öffnen"
        '
        'StatusPanel
        '
        Me.StatusPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StatusPanel.BackColor = System.Drawing.Color.Transparent
        Me.StatusPanel.BorderTransparent = False
        Me.StatusPanel.Controls.Add(Me.PictureBox1)
        Me.StatusPanel.Controls.Add(Me.Label1)
        Me.StatusPanel.CornerRadius = 10
        Me.StatusPanel.DrawBorder = True
        Me.StatusPanel.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.StatusPanel.Location = New System.Drawing.Point(6, 6)
        Me.StatusPanel.Name = "StatusPanel"
        Me.StatusPanel.ShadowColor = System.Drawing.Color.Red
        Me.StatusPanel.ShadowDepth = 5
        Me.StatusPanel.Size = New System.Drawing.Size(669, 50)
        Me.StatusPanel.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.Server.My.Resources.Resources.Server_Internal_48
        Me.PictureBox1.Location = New System.Drawing.Point(3, 6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(51, 40)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoEllipsis = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(60, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(597, 40)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Willkommen !"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.White
        Me.TabPage2.Location = New System.Drawing.Point(115, 4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(681, 442)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Websites"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.White
        Me.TabPage3.Controls.Add(Me.CommandsGroup)
        Me.TabPage3.Location = New System.Drawing.Point(115, 4)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(681, 442)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Settings"
        '
        'CommandsGroup
        '
        Me.CommandsGroup.BackColor = System.Drawing.Color.Transparent
        Me.CommandsGroup.Controls.Add(Me.CheckBox_Info)
        Me.CommandsGroup.Controls.Add(Me.CheckBox_Reboot)
        Me.CommandsGroup.Controls.Add(Me.CheckBox_Shutdown)
        Me.CommandsGroup.Location = New System.Drawing.Point(6, 8)
        Me.CommandsGroup.Name = "CommandsGroup"
        Me.CommandsGroup.Size = New System.Drawing.Size(669, 85)
        Me.CommandsGroup.TabIndex = 0
        Me.CommandsGroup.TabStop = False
        Me.CommandsGroup.Text = "allow commands:"
        '
        'CheckBox_Info
        '
        Me.CheckBox_Info.AutoEllipsis = True
        Me.CheckBox_Info.Checked = True
        Me.CheckBox_Info.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_Info.Location = New System.Drawing.Point(6, 65)
        Me.CheckBox_Info.Name = "CheckBox_Info"
        Me.CheckBox_Info.Size = New System.Drawing.Size(657, 15)
        Me.CheckBox_Info.TabIndex = 2
        Me.CheckBox_Info.Text = "Info"
        Me.CheckBox_Info.UseVisualStyleBackColor = True
        '
        'CheckBox_Reboot
        '
        Me.CheckBox_Reboot.AutoEllipsis = True
        Me.CheckBox_Reboot.Checked = True
        Me.CheckBox_Reboot.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_Reboot.Location = New System.Drawing.Point(6, 42)
        Me.CheckBox_Reboot.Name = "CheckBox_Reboot"
        Me.CheckBox_Reboot.Size = New System.Drawing.Size(657, 15)
        Me.CheckBox_Reboot.TabIndex = 1
        Me.CheckBox_Reboot.Text = "Reboot"
        Me.CheckBox_Reboot.UseVisualStyleBackColor = True
        '
        'CheckBox_Shutdown
        '
        Me.CheckBox_Shutdown.AutoEllipsis = True
        Me.CheckBox_Shutdown.Checked = True
        Me.CheckBox_Shutdown.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_Shutdown.Location = New System.Drawing.Point(6, 19)
        Me.CheckBox_Shutdown.Name = "CheckBox_Shutdown"
        Me.CheckBox_Shutdown.Size = New System.Drawing.Size(657, 15)
        Me.CheckBox_Shutdown.TabIndex = 0
        Me.CheckBox_Shutdown.Text = "Shutdown"
        Me.CheckBox_Shutdown.UseVisualStyleBackColor = True
        '
        'Startpage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.DotNetBarTabcontrol1)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Startpage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Server-Dashboard"
        Me.DotNetBarTabcontrol1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.AddressPanel.ResumeLayout(False)
        Me.StatusPanel.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.CommandsGroup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents StatusPanel As RoundedPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents StageOneTimer As Timer
    Friend WithEvents StageTwoTimer As Timer
    Friend WithEvents StageThreeTimer As Timer
    Friend WithEvents DotNetBarTabcontrol1 As DotNetBarTabcontrol
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents AddressPanel As RoundedPanel
    Friend WithEvents Server_URL_Link As LinkLabel
    Friend WithEvents AddressLabel As Label
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents CommandsGroup As GroupBox
    Friend WithEvents CheckBox_Info As CheckBox
    Friend WithEvents CheckBox_Reboot As CheckBox
    Friend WithEvents CheckBox_Shutdown As CheckBox
    Friend WithEvents RestartButton As ThirteenButton
    Friend WithEvents RootPathButton As ThirteenButton
End Class
