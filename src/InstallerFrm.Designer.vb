<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InstallerFrm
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
        Me.components = New System.ComponentModel.Container()
        Me.HeroTimer = New System.Windows.Forms.Timer(Me.components)
        Me.HeroTimer.Interval = 120
        Me.HeaderPanel = New System.Windows.Forms.Panel()
        Me.BrandMark = New System.Windows.Forms.Label()
        Me.BrandTitle = New System.Windows.Forms.Label()
        Me.BrandSubtitle = New System.Windows.Forms.Label()
        Me.VersionLabel = New System.Windows.Forms.Label()
        Me.NavPanel = New System.Windows.Forms.Panel()
        Me.NavTitle = New System.Windows.Forms.Label()
        Me.Step1 = New System.Windows.Forms.Label()
        Me.Step2 = New System.Windows.Forms.Label()
        Me.Step3 = New System.Windows.Forms.Label()
        Me.Step4 = New System.Windows.Forms.Label()
        Me.Step5 = New System.Windows.Forms.Label()
        Me.NavFooter = New System.Windows.Forms.Label()
        Me.ContentPanel = New System.Windows.Forms.Panel()
        Me.Page1 = New System.Windows.Forms.Panel()
        Me.Page2 = New System.Windows.Forms.Panel()
        Me.Page3 = New System.Windows.Forms.Panel()
        Me.Page4 = New System.Windows.Forms.Panel()
        Me.Page5 = New System.Windows.Forms.Panel()
        Me.WelcomeEyebrow = New System.Windows.Forms.Label()
        Me.WelcomeTitle = New System.Windows.Forms.Label()
        Me.WelcomeDescription = New System.Windows.Forms.Label()
        Me.WelcomeCard = New System.Windows.Forms.Panel()
        Me.WelcomeCardTitle = New System.Windows.Forms.Label()
        Me.WelcomeCardText = New System.Windows.Forms.Label()
        Me.WelcomeHint = New System.Windows.Forms.Label()
        Me.VerifyTitle = New System.Windows.Forms.Label()
        Me.VerifyDescription = New System.Windows.Forms.Label()
        Me.EmailLabel = New System.Windows.Forms.Label()
        Me.EmailText = New System.Windows.Forms.TextBox()
        Me.SendCodeButton = New System.Windows.Forms.Button()
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.CodeText = New System.Windows.Forms.TextBox()
        Me.CodeHint = New System.Windows.Forms.Label()
        Me.VerifyStatus = New System.Windows.Forms.Label()
        Me.OptionsTitle = New System.Windows.Forms.Label()
        Me.OptionsDescription = New System.Windows.Forms.Label()
        Me.PathLabel = New System.Windows.Forms.Label()
        Me.InstallPathText = New System.Windows.Forms.TextBox()
        Me.BrowseButton = New System.Windows.Forms.Button()
        Me.SizeLabel = New System.Windows.Forms.Label()
        Me.ShortcutLabel = New System.Windows.Forms.Label()
        Me.DesktopCheck = New System.Windows.Forms.CheckBox()
        Me.StartMenuCheck = New System.Windows.Forms.CheckBox()
        Me.OptionsStatus = New System.Windows.Forms.Label()
        Me.InstallTitle = New System.Windows.Forms.Label()
        Me.HeroFallbackPanel = New System.Windows.Forms.Panel()
        Me.HeroFallbackMark = New System.Windows.Forms.Label()
        Me.HeroFallbackTitle = New System.Windows.Forms.Label()
        Me.HeroFallbackDetail = New System.Windows.Forms.Label()
        Me.CurrentFileTitle = New System.Windows.Forms.Label()
        Me.CurrentFileDetail = New System.Windows.Forms.Label()
        Me.FileProgressLabel = New System.Windows.Forms.Label()
        Me.FilePercentLabel = New System.Windows.Forms.Label()
        Me.FileProgress = New System.Windows.Forms.ProgressBar()
        Me.OverallProgressLabel = New System.Windows.Forms.Label()
        Me.OverallPercentLabel = New System.Windows.Forms.Label()
        Me.OverallProgress = New System.Windows.Forms.ProgressBar()
        Me.TransferSummary = New System.Windows.Forms.Label()
        Me.CompleteBadge = New System.Windows.Forms.Label()
        Me.CompleteTitle = New System.Windows.Forms.Label()
        Me.CompleteDescription = New System.Windows.Forms.Label()
        Me.CompleteCard = New System.Windows.Forms.Panel()
        Me.CompleteVersion = New System.Windows.Forms.Label()
        Me.CompletePath = New System.Windows.Forms.Label()
        Me.LaunchCheck = New System.Windows.Forms.CheckBox()
        Me.CompleteWarning = New System.Windows.Forms.Label()
        Me.FooterPanel = New System.Windows.Forms.Panel()
        Me.FooterStep = New System.Windows.Forms.Label()
        Me.BackButton = New System.Windows.Forms.Button()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.CancelButtonControl = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.HeaderPanel.SuspendLayout()
        Me.NavPanel.SuspendLayout()
        Me.ContentPanel.SuspendLayout()
        Me.Page1.SuspendLayout()
        Me.Page2.SuspendLayout()
        Me.Page3.SuspendLayout()
        Me.Page4.SuspendLayout()
        Me.Page5.SuspendLayout()
        Me.WelcomeCard.SuspendLayout()
        Me.HeroFallbackPanel.SuspendLayout()
        Me.CompleteCard.SuspendLayout()
        Me.FooterPanel.SuspendLayout()
        '
        'HeaderPanel
        '
        Me.HeaderPanel.Name = "HeaderPanel"
        Me.HeaderPanel.Location = New System.Drawing.Point(0, 0)
        Me.HeaderPanel.Size = New System.Drawing.Size(940, 78)
        Me.HeaderPanel.TabIndex = 0
        Me.HeaderPanel.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
        '
        'BrandMark
        '
        Me.BrandMark.Name = "BrandMark"
        Me.BrandMark.Location = New System.Drawing.Point(22, 15)
        Me.BrandMark.Size = New System.Drawing.Size(48, 48)
        Me.BrandMark.TabIndex = 1
        Me.BrandMark.Text = "LS"
        Me.BrandMark.BackColor = System.Drawing.Color.FromArgb(7, 90, 69)
        Me.BrandMark.ForeColor = System.Drawing.Color.FromArgb(255, 255, 255)
        Me.BrandMark.Font = New System.Drawing.Font("Segoe UI", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.BrandMark.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.BrandMark.AutoSize = False
        Me.BrandMark.UseMnemonic = False
        '
        'BrandTitle
        '
        Me.BrandTitle.Name = "BrandTitle"
        Me.BrandTitle.Location = New System.Drawing.Point(82, 12)
        Me.BrandTitle.Size = New System.Drawing.Size(460, 28)
        Me.BrandTitle.TabIndex = 2
        Me.BrandTitle.Text = "LARKSPUR SOFTWARE"
        Me.BrandTitle.ForeColor = System.Drawing.Color.FromArgb(24, 42, 34)
        Me.BrandTitle.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.BrandTitle.AutoSize = False
        Me.BrandTitle.UseMnemonic = False
        '
        'BrandSubtitle
        '
        Me.BrandSubtitle.Name = "BrandSubtitle"
        Me.BrandSubtitle.Location = New System.Drawing.Point(83, 42)
        Me.BrandSubtitle.Size = New System.Drawing.Size(465, 21)
        Me.BrandSubtitle.TabIndex = 3
        Me.BrandSubtitle.Text = "PriteDor  /  ZALSANOR Setup"
        Me.BrandSubtitle.ForeColor = System.Drawing.Color.FromArgb(83, 104, 94)
        Me.BrandSubtitle.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.BrandSubtitle.AutoSize = False
        Me.BrandSubtitle.UseMnemonic = False
        '
        'VersionLabel
        '
        Me.VersionLabel.Name = "VersionLabel"
        Me.VersionLabel.Location = New System.Drawing.Point(655, 22)
        Me.VersionLabel.Size = New System.Drawing.Size(258, 32)
        Me.VersionLabel.TabIndex = 4
        Me.VersionLabel.Text = "Windows installation"
        Me.VersionLabel.ForeColor = System.Drawing.Color.FromArgb(83, 104, 94)
        Me.VersionLabel.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.VersionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.VersionLabel.AutoSize = False
        Me.VersionLabel.UseMnemonic = False
        '
        'NavPanel
        '
        Me.NavPanel.Name = "NavPanel"
        Me.NavPanel.Location = New System.Drawing.Point(0, 78)
        Me.NavPanel.Size = New System.Drawing.Size(205, 478)
        Me.NavPanel.TabIndex = 5
        Me.NavPanel.BackColor = System.Drawing.Color.FromArgb(15, 60, 47)
        '
        'NavTitle
        '
        Me.NavTitle.Name = "NavTitle"
        Me.NavTitle.Location = New System.Drawing.Point(20, 20)
        Me.NavTitle.Size = New System.Drawing.Size(165, 25)
        Me.NavTitle.TabIndex = 6
        Me.NavTitle.Text = "INSTALLATION"
        Me.NavTitle.ForeColor = System.Drawing.Color.FromArgb(211, 234, 223)
        Me.NavTitle.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.NavTitle.AutoSize = False
        Me.NavTitle.UseMnemonic = False
        '
        'Step1
        '
        Me.Step1.Name = "Step1"
        Me.Step1.Location = New System.Drawing.Point(13, 60)
        Me.Step1.Size = New System.Drawing.Size(179, 48)
        Me.Step1.TabIndex = 7
        Me.Step1.Text = "01   Welcome"
        Me.Step1.BackColor = System.Drawing.Color.FromArgb(15, 60, 47)
        Me.Step1.ForeColor = System.Drawing.Color.FromArgb(255, 255, 255)
        Me.Step1.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.Step1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Step1.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.Step1.AutoSize = False
        Me.Step1.UseMnemonic = False
        '
        'Step2
        '
        Me.Step2.Name = "Step2"
        Me.Step2.Location = New System.Drawing.Point(13, 125)
        Me.Step2.Size = New System.Drawing.Size(179, 48)
        Me.Step2.TabIndex = 8
        Me.Step2.Text = "02   Verify email"
        Me.Step2.BackColor = System.Drawing.Color.FromArgb(15, 60, 47)
        Me.Step2.ForeColor = System.Drawing.Color.FromArgb(255, 255, 255)
        Me.Step2.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.Step2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Step2.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.Step2.AutoSize = False
        Me.Step2.UseMnemonic = False
        '
        'Step3
        '
        Me.Step3.Name = "Step3"
        Me.Step3.Location = New System.Drawing.Point(13, 190)
        Me.Step3.Size = New System.Drawing.Size(179, 48)
        Me.Step3.TabIndex = 9
        Me.Step3.Text = "03   Installation options"
        Me.Step3.BackColor = System.Drawing.Color.FromArgb(15, 60, 47)
        Me.Step3.ForeColor = System.Drawing.Color.FromArgb(255, 255, 255)
        Me.Step3.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.Step3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Step3.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.Step3.AutoSize = False
        Me.Step3.UseMnemonic = False
        '
        'Step4
        '
        Me.Step4.Name = "Step4"
        Me.Step4.Location = New System.Drawing.Point(13, 255)
        Me.Step4.Size = New System.Drawing.Size(179, 48)
        Me.Step4.TabIndex = 10
        Me.Step4.Text = "04   Install software"
        Me.Step4.BackColor = System.Drawing.Color.FromArgb(15, 60, 47)
        Me.Step4.ForeColor = System.Drawing.Color.FromArgb(255, 255, 255)
        Me.Step4.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.Step4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Step4.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.Step4.AutoSize = False
        Me.Step4.UseMnemonic = False
        '
        'Step5
        '
        Me.Step5.Name = "Step5"
        Me.Step5.Location = New System.Drawing.Point(13, 320)
        Me.Step5.Size = New System.Drawing.Size(179, 48)
        Me.Step5.TabIndex = 11
        Me.Step5.Text = "05   Complete"
        Me.Step5.BackColor = System.Drawing.Color.FromArgb(15, 60, 47)
        Me.Step5.ForeColor = System.Drawing.Color.FromArgb(255, 255, 255)
        Me.Step5.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.Step5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Step5.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.Step5.AutoSize = False
        Me.Step5.UseMnemonic = False
        '
        'NavFooter
        '
        Me.NavFooter.Name = "NavFooter"
        Me.NavFooter.Location = New System.Drawing.Point(20, 405)
        Me.NavFooter.Size = New System.Drawing.Size(168, 53)
        Me.NavFooter.TabIndex = 12
        Me.NavFooter.Text = "Your business." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Connected."
        Me.NavFooter.ForeColor = System.Drawing.Color.FromArgb(211, 234, 223)
        Me.NavFooter.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.NavFooter.AutoSize = False
        Me.NavFooter.UseMnemonic = False
        '
        'ContentPanel
        '
        Me.ContentPanel.Name = "ContentPanel"
        Me.ContentPanel.Location = New System.Drawing.Point(205, 78)
        Me.ContentPanel.Size = New System.Drawing.Size(735, 478)
        Me.ContentPanel.TabIndex = 13
        Me.ContentPanel.BackColor = System.Drawing.Color.FromArgb(248, 250, 247)
        '
        'Page1
        '
        Me.Page1.Name = "Page1"
        Me.Page1.Location = New System.Drawing.Point(0, 0)
        Me.Page1.Size = New System.Drawing.Size(735, 478)
        Me.Page1.TabIndex = 14
        Me.Page1.BackColor = System.Drawing.Color.FromArgb(248, 250, 247)
        Me.Page1.Visible = True
        '
        'Page2
        '
        Me.Page2.Name = "Page2"
        Me.Page2.Location = New System.Drawing.Point(0, 0)
        Me.Page2.Size = New System.Drawing.Size(735, 478)
        Me.Page2.TabIndex = 15
        Me.Page2.BackColor = System.Drawing.Color.FromArgb(248, 250, 247)
        Me.Page2.Visible = False
        '
        'Page3
        '
        Me.Page3.Name = "Page3"
        Me.Page3.Location = New System.Drawing.Point(0, 0)
        Me.Page3.Size = New System.Drawing.Size(735, 478)
        Me.Page3.TabIndex = 16
        Me.Page3.BackColor = System.Drawing.Color.FromArgb(248, 250, 247)
        Me.Page3.Visible = False
        '
        'Page4
        '
        Me.Page4.Name = "Page4"
        Me.Page4.Location = New System.Drawing.Point(0, 0)
        Me.Page4.Size = New System.Drawing.Size(735, 478)
        Me.Page4.TabIndex = 17
        Me.Page4.BackColor = System.Drawing.Color.FromArgb(248, 250, 247)
        Me.Page4.Visible = False
        '
        'Page5
        '
        Me.Page5.Name = "Page5"
        Me.Page5.Location = New System.Drawing.Point(0, 0)
        Me.Page5.Size = New System.Drawing.Size(735, 478)
        Me.Page5.TabIndex = 18
        Me.Page5.BackColor = System.Drawing.Color.FromArgb(248, 250, 247)
        Me.Page5.Visible = False
        '
        'WelcomeEyebrow
        '
        Me.WelcomeEyebrow.Name = "WelcomeEyebrow"
        Me.WelcomeEyebrow.Location = New System.Drawing.Point(33, 31)
        Me.WelcomeEyebrow.Size = New System.Drawing.Size(655, 25)
        Me.WelcomeEyebrow.TabIndex = 19
        Me.WelcomeEyebrow.Text = "WELCOME TO LARKSPUR CONNECT"
        Me.WelcomeEyebrow.ForeColor = System.Drawing.Color.FromArgb(7, 90, 69)
        Me.WelcomeEyebrow.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.WelcomeEyebrow.AutoSize = False
        Me.WelcomeEyebrow.UseMnemonic = False
        '
        'WelcomeTitle
        '
        Me.WelcomeTitle.Name = "WelcomeTitle"
        Me.WelcomeTitle.Location = New System.Drawing.Point(31, 63)
        Me.WelcomeTitle.Size = New System.Drawing.Size(665, 86)
        Me.WelcomeTitle.TabIndex = 20
        Me.WelcomeTitle.Text = "Your business." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Connected."
        Me.WelcomeTitle.ForeColor = System.Drawing.Color.FromArgb(24, 42, 34)
        Me.WelcomeTitle.Font = New System.Drawing.Font("Segoe UI", 29.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.WelcomeTitle.AutoSize = False
        Me.WelcomeTitle.UseMnemonic = False
        '
        'WelcomeDescription
        '
        Me.WelcomeDescription.Name = "WelcomeDescription"
        Me.WelcomeDescription.Location = New System.Drawing.Point(34, 163)
        Me.WelcomeDescription.Size = New System.Drawing.Size(655, 68)
        Me.WelcomeDescription.TabIndex = 21
        Me.WelcomeDescription.Text = "Set up Larkspur Business Management Software (ZALSANOR) on this computer. The wizard" &
    " will guide you through email verification, installation options and downloading " &
    "the latest published files."
        Me.WelcomeDescription.ForeColor = System.Drawing.Color.FromArgb(83, 104, 94)
        Me.WelcomeDescription.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.WelcomeDescription.AutoSize = False
        Me.WelcomeDescription.UseMnemonic = False
        '
        'WelcomeCard
        '
        Me.WelcomeCard.Name = "WelcomeCard"
        Me.WelcomeCard.Location = New System.Drawing.Point(34, 248)
        Me.WelcomeCard.Size = New System.Drawing.Size(663, 139)
        Me.WelcomeCard.TabIndex = 22
        Me.WelcomeCard.BackColor = System.Drawing.Color.FromArgb(230, 244, 235)
        '
        'WelcomeCardTitle
        '
        Me.WelcomeCardTitle.Name = "WelcomeCardTitle"
        Me.WelcomeCardTitle.Location = New System.Drawing.Point(18, 15)
        Me.WelcomeCardTitle.Size = New System.Drawing.Size(624, 33)
        Me.WelcomeCardTitle.TabIndex = 23
        Me.WelcomeCardTitle.Text = "One setup. Everything you need."
        Me.WelcomeCardTitle.ForeColor = System.Drawing.Color.FromArgb(7, 90, 69)
        Me.WelcomeCardTitle.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.WelcomeCardTitle.AutoSize = False
        Me.WelcomeCardTitle.UseMnemonic = False
        '
        'WelcomeCardText
        '
        Me.WelcomeCardText.Name = "WelcomeCardText"
        Me.WelcomeCardText.Location = New System.Drawing.Point(20, 57)
        Me.WelcomeCardText.Size = New System.Drawing.Size(620, 64)
        Me.WelcomeCardText.TabIndex = 24
        Me.WelcomeCardText.Text = "•  Secure online installation" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "•  Choose your install" &
    "ation location and shortcuts" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "•  Files are checked before the application is installed"
        Me.WelcomeCardText.ForeColor = System.Drawing.Color.FromArgb(24, 42, 34)
        Me.WelcomeCardText.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.WelcomeCardText.AutoSize = False
        Me.WelcomeCardText.UseMnemonic = False
        '
        'WelcomeHint
        '
        Me.WelcomeHint.Name = "WelcomeHint"
        Me.WelcomeHint.Location = New System.Drawing.Point(34, 407)
        Me.WelcomeHint.Size = New System.Drawing.Size(650, 29)
        Me.WelcomeHint.TabIndex = 25
        Me.WelcomeHint.Text = "Keep your internet connection active throughout setup."
        Me.WelcomeHint.ForeColor = System.Drawing.Color.FromArgb(83, 104, 94)
        Me.WelcomeHint.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.WelcomeHint.AutoSize = False
        Me.WelcomeHint.UseMnemonic = False
        '
        'VerifyTitle
        '
        Me.VerifyTitle.Name = "VerifyTitle"
        Me.VerifyTitle.Location = New System.Drawing.Point(33, 34)
        Me.VerifyTitle.Size = New System.Drawing.Size(665, 44)
        Me.VerifyTitle.TabIndex = 26
        Me.VerifyTitle.Text = "Verify your email"
        Me.VerifyTitle.ForeColor = System.Drawing.Color.FromArgb(24, 42, 34)
        Me.VerifyTitle.Font = New System.Drawing.Font("Segoe UI", 25.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.VerifyTitle.AutoSize = False
        Me.VerifyTitle.UseMnemonic = False
        '
        'VerifyDescription
        '
        Me.VerifyDescription.Name = "VerifyDescription"
        Me.VerifyDescription.Location = New System.Drawing.Point(35, 88)
        Me.VerifyDescription.Size = New System.Drawing.Size(657, 48)
        Me.VerifyDescription.TabIndex = 27
        Me.VerifyDescription.Text = "Enter your email address. We’ll send a six-digit code to confirm that you can acc" &
    "ess this email."
        Me.VerifyDescription.ForeColor = System.Drawing.Color.FromArgb(83, 104, 94)
        Me.VerifyDescription.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.VerifyDescription.AutoSize = False
        Me.VerifyDescription.UseMnemonic = False
        '
        'EmailLabel
        '
        Me.EmailLabel.Name = "EmailLabel"
        Me.EmailLabel.Location = New System.Drawing.Point(35, 150)
        Me.EmailLabel.Size = New System.Drawing.Size(655, 26)
        Me.EmailLabel.TabIndex = 28
        Me.EmailLabel.Text = "Email address"
        Me.EmailLabel.ForeColor = System.Drawing.Color.FromArgb(24, 42, 34)
        Me.EmailLabel.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.EmailLabel.AutoSize = False
        Me.EmailLabel.UseMnemonic = False
        '
        'EmailText
        '
        Me.EmailText.Name = "EmailText"
        Me.EmailText.Location = New System.Drawing.Point(35, 182)
        Me.EmailText.Size = New System.Drawing.Size(476, 34)
        Me.EmailText.TabIndex = 29
        Me.EmailText.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
        Me.EmailText.ForeColor = System.Drawing.Color.FromArgb(24, 42, 34)
        Me.EmailText.Font = New System.Drawing.Font("Segoe UI", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.EmailText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EmailText.AutoSize = False
        '
        'SendCodeButton
        '
        Me.SendCodeButton.Name = "SendCodeButton"
        Me.SendCodeButton.Location = New System.Drawing.Point(525, 178)
        Me.SendCodeButton.Size = New System.Drawing.Size(170, 42)
        Me.SendCodeButton.TabIndex = 30
        Me.SendCodeButton.Text = "Send code"
        Me.SendCodeButton.BackColor = System.Drawing.Color.FromArgb(7, 90, 69)
        Me.SendCodeButton.ForeColor = System.Drawing.Color.FromArgb(255, 255, 255)
        Me.SendCodeButton.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.SendCodeButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SendCodeButton.FlatAppearance.BorderSize = 0
        Me.SendCodeButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(220, 229, 222)
        Me.SendCodeButton.UseVisualStyleBackColor = False
        Me.SendCodeButton.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'CodeLabel
        '
        Me.CodeLabel.Name = "CodeLabel"
        Me.CodeLabel.Location = New System.Drawing.Point(35, 239)
        Me.CodeLabel.Size = New System.Drawing.Size(655, 26)
        Me.CodeLabel.TabIndex = 31
        Me.CodeLabel.Text = "Verification code"
        Me.CodeLabel.ForeColor = System.Drawing.Color.FromArgb(24, 42, 34)
        Me.CodeLabel.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.CodeLabel.AutoSize = False
        Me.CodeLabel.UseMnemonic = False
        '
        'CodeText
        '
        Me.CodeText.Name = "CodeText"
        Me.CodeText.Location = New System.Drawing.Point(35, 272)
        Me.CodeText.Size = New System.Drawing.Size(251, 37)
        Me.CodeText.TabIndex = 32
        Me.CodeText.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
        Me.CodeText.ForeColor = System.Drawing.Color.FromArgb(24, 42, 34)
        Me.CodeText.Font = New System.Drawing.Font("Segoe UI", 17.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.CodeText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeText.AutoSize = False
        Me.CodeText.MaxLength = 6
        '
        'CodeHint
        '
        Me.CodeHint.Name = "CodeHint"
        Me.CodeHint.Location = New System.Drawing.Point(35, 322)
        Me.CodeHint.Size = New System.Drawing.Size(655, 46)
        Me.CodeHint.TabIndex = 33
        Me.CodeHint.Text = "The code expires after 10 minutes. You can request a new code from the same page."
        Me.CodeHint.ForeColor = System.Drawing.Color.FromArgb(83, 104, 94)
        Me.CodeHint.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.CodeHint.AutoSize = False
        Me.CodeHint.UseMnemonic = False
        '
        'VerifyStatus
        '
        Me.VerifyStatus.Name = "VerifyStatus"
        Me.VerifyStatus.Location = New System.Drawing.Point(35, 389)
        Me.VerifyStatus.Size = New System.Drawing.Size(655, 57)
        Me.VerifyStatus.TabIndex = 34
        Me.VerifyStatus.Text = ""
        Me.VerifyStatus.ForeColor = System.Drawing.Color.FromArgb(7, 90, 69)
        Me.VerifyStatus.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.VerifyStatus.AutoSize = False
        Me.VerifyStatus.UseMnemonic = False
        '
        'OptionsTitle
        '
        Me.OptionsTitle.Name = "OptionsTitle"
        Me.OptionsTitle.Location = New System.Drawing.Point(33, 32)
        Me.OptionsTitle.Size = New System.Drawing.Size(665, 45)
        Me.OptionsTitle.TabIndex = 35
        Me.OptionsTitle.Text = "Installation options"
        Me.OptionsTitle.ForeColor = System.Drawing.Color.FromArgb(24, 42, 34)
        Me.OptionsTitle.Font = New System.Drawing.Font("Segoe UI", 25.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.OptionsTitle.AutoSize = False
        Me.OptionsTitle.UseMnemonic = False
        '
        'OptionsDescription
        '
        Me.OptionsDescription.Name = "OptionsDescription"
        Me.OptionsDescription.Location = New System.Drawing.Point(35, 88)
        Me.OptionsDescription.Size = New System.Drawing.Size(659, 50)
        Me.OptionsDescription.TabIndex = 36
        Me.OptionsDescription.Text = "Choose where ZALSANOR will be installed and how you want to open it."
        Me.OptionsDescription.ForeColor = System.Drawing.Color.FromArgb(83, 104, 94)
        Me.OptionsDescription.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.OptionsDescription.AutoSize = False
        Me.OptionsDescription.UseMnemonic = False
        '
        'PathLabel
        '
        Me.PathLabel.Name = "PathLabel"
        Me.PathLabel.Location = New System.Drawing.Point(35, 145)
        Me.PathLabel.Size = New System.Drawing.Size(654, 24)
        Me.PathLabel.TabIndex = 37
        Me.PathLabel.Text = "Installation folder"
        Me.PathLabel.ForeColor = System.Drawing.Color.FromArgb(24, 42, 34)
        Me.PathLabel.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.PathLabel.AutoSize = False
        Me.PathLabel.UseMnemonic = False
        '
        'InstallPathText
        '
        Me.InstallPathText.Name = "InstallPathText"
        Me.InstallPathText.Location = New System.Drawing.Point(35, 175)
        Me.InstallPathText.Size = New System.Drawing.Size(540, 35)
        Me.InstallPathText.TabIndex = 38
        Me.InstallPathText.Text = "C:\Larkspur Software\ZALSANOR"
        Me.InstallPathText.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
        Me.InstallPathText.ForeColor = System.Drawing.Color.FromArgb(24, 42, 34)
        Me.InstallPathText.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.InstallPathText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InstallPathText.AutoSize = False
        '
        'BrowseButton
        '
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.Location = New System.Drawing.Point(590, 171)
        Me.BrowseButton.Size = New System.Drawing.Size(105, 43)
        Me.BrowseButton.TabIndex = 39
        Me.BrowseButton.Text = "Browse…"
        Me.BrowseButton.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
        Me.BrowseButton.ForeColor = System.Drawing.Color.FromArgb(24, 42, 34)
        Me.BrowseButton.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.BrowseButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BrowseButton.FlatAppearance.BorderSize = 1
        Me.BrowseButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(220, 229, 222)
        Me.BrowseButton.UseVisualStyleBackColor = False
        Me.BrowseButton.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'SizeLabel
        '
        Me.SizeLabel.Name = "SizeLabel"
        Me.SizeLabel.Location = New System.Drawing.Point(35, 220)
        Me.SizeLabel.Size = New System.Drawing.Size(660, 28)
        Me.SizeLabel.TabIndex = 40
        Me.SizeLabel.Text = "Checking release size…"
        Me.SizeLabel.ForeColor = System.Drawing.Color.FromArgb(83, 104, 94)
        Me.SizeLabel.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.SizeLabel.AutoSize = False
        Me.SizeLabel.UseMnemonic = False
        '
        'ShortcutLabel
        '
        Me.ShortcutLabel.Name = "ShortcutLabel"
        Me.ShortcutLabel.Location = New System.Drawing.Point(35, 264)
        Me.ShortcutLabel.Size = New System.Drawing.Size(660, 27)
        Me.ShortcutLabel.TabIndex = 41
        Me.ShortcutLabel.Text = "Create shortcuts"
        Me.ShortcutLabel.ForeColor = System.Drawing.Color.FromArgb(24, 42, 34)
        Me.ShortcutLabel.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.ShortcutLabel.AutoSize = False
        Me.ShortcutLabel.UseMnemonic = False
        '
        'DesktopCheck
        '
        Me.DesktopCheck.Name = "DesktopCheck"
        Me.DesktopCheck.Location = New System.Drawing.Point(35, 299)
        Me.DesktopCheck.Size = New System.Drawing.Size(655, 35)
        Me.DesktopCheck.TabIndex = 42
        Me.DesktopCheck.Text = "Create a Desktop shortcut"
        Me.DesktopCheck.ForeColor = System.Drawing.Color.FromArgb(24, 42, 34)
        Me.DesktopCheck.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.DesktopCheck.Checked = True
        '
        'StartMenuCheck
        '
        Me.StartMenuCheck.Name = "StartMenuCheck"
        Me.StartMenuCheck.Location = New System.Drawing.Point(35, 339)
        Me.StartMenuCheck.Size = New System.Drawing.Size(655, 35)
        Me.StartMenuCheck.TabIndex = 43
        Me.StartMenuCheck.Text = "Create a Start menu shortcut"
        Me.StartMenuCheck.ForeColor = System.Drawing.Color.FromArgb(24, 42, 34)
        Me.StartMenuCheck.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.StartMenuCheck.Checked = True
        '
        'OptionsStatus
        '
        Me.OptionsStatus.Name = "OptionsStatus"
        Me.OptionsStatus.Location = New System.Drawing.Point(35, 395)
        Me.OptionsStatus.Size = New System.Drawing.Size(660, 64)
        Me.OptionsStatus.TabIndex = 44
        Me.OptionsStatus.Text = ""
        Me.OptionsStatus.ForeColor = System.Drawing.Color.FromArgb(195, 70, 30)
        Me.OptionsStatus.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.OptionsStatus.AutoSize = False
        Me.OptionsStatus.UseMnemonic = False
        '
        'InstallTitle
        '
        Me.InstallTitle.Name = "InstallTitle"
        Me.InstallTitle.Location = New System.Drawing.Point(33, 21)
        Me.InstallTitle.Size = New System.Drawing.Size(666, 45)
        Me.InstallTitle.TabIndex = 45
        Me.InstallTitle.Text = "Installing ZALSANOR"
        Me.InstallTitle.ForeColor = System.Drawing.Color.FromArgb(24, 42, 34)
        Me.InstallTitle.Font = New System.Drawing.Font("Segoe UI", 25.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.InstallTitle.AutoSize = False
        Me.InstallTitle.UseMnemonic = False
        '
        'HeroFallbackPanel
        '
        Me.HeroFallbackPanel.Name = "HeroFallbackPanel"
        Me.HeroFallbackPanel.Location = New System.Drawing.Point(34, 78)
        Me.HeroFallbackPanel.Size = New System.Drawing.Size(663, 164)
        Me.HeroFallbackPanel.TabIndex = 46
        Me.HeroFallbackPanel.BackColor = System.Drawing.Color.FromArgb(15, 60, 47)
        '
        'HeroFallbackMark
        '
        Me.HeroFallbackMark.Name = "HeroFallbackMark"
        Me.HeroFallbackMark.Location = New System.Drawing.Point(25, 31)
        Me.HeroFallbackMark.Size = New System.Drawing.Size(95, 95)
        Me.HeroFallbackMark.TabIndex = 47
        Me.HeroFallbackMark.Text = "LS"
        Me.HeroFallbackMark.BackColor = System.Drawing.Color.FromArgb(7, 90, 69)
        Me.HeroFallbackMark.ForeColor = System.Drawing.Color.FromArgb(255, 255, 255)
        Me.HeroFallbackMark.Font = New System.Drawing.Font("Segoe UI", 30.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.HeroFallbackMark.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.HeroFallbackMark.AutoSize = False
        Me.HeroFallbackMark.UseMnemonic = False
        '
        'HeroFallbackTitle
        '
        Me.HeroFallbackTitle.Name = "HeroFallbackTitle"
        Me.HeroFallbackTitle.Location = New System.Drawing.Point(140, 30)
        Me.HeroFallbackTitle.Size = New System.Drawing.Size(490, 62)
        Me.HeroFallbackTitle.TabIndex = 48
        Me.HeroFallbackTitle.Text = "Your business." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Connected."
        Me.HeroFallbackTitle.ForeColor = System.Drawing.Color.FromArgb(255, 255, 255)
        Me.HeroFallbackTitle.Font = New System.Drawing.Font("Segoe UI", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.HeroFallbackTitle.AutoSize = False
        Me.HeroFallbackTitle.UseMnemonic = False
        '
        'HeroFallbackDetail
        '
        Me.HeroFallbackDetail.Name = "HeroFallbackDetail"
        Me.HeroFallbackDetail.Location = New System.Drawing.Point(142, 103)
        Me.HeroFallbackDetail.Size = New System.Drawing.Size(480, 35)
        Me.HeroFallbackDetail.TabIndex = 49
        Me.HeroFallbackDetail.Text = "Preparing your desktop experience"
        Me.HeroFallbackDetail.ForeColor = System.Drawing.Color.FromArgb(211, 234, 223)
        Me.HeroFallbackDetail.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.HeroFallbackDetail.AutoSize = False
        Me.HeroFallbackDetail.UseMnemonic = False
        '
        'CurrentFileTitle
        '
        Me.CurrentFileTitle.Name = "CurrentFileTitle"
        Me.CurrentFileTitle.Location = New System.Drawing.Point(35, 255)
        Me.CurrentFileTitle.Size = New System.Drawing.Size(660, 24)
        Me.CurrentFileTitle.TabIndex = 51
        Me.CurrentFileTitle.Text = "Preparing files…"
        Me.CurrentFileTitle.ForeColor = System.Drawing.Color.FromArgb(24, 42, 34)
        Me.CurrentFileTitle.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.CurrentFileTitle.AutoSize = False
        Me.CurrentFileTitle.UseMnemonic = False
        '
        'CurrentFileDetail
        '
        Me.CurrentFileDetail.Name = "CurrentFileDetail"
        Me.CurrentFileDetail.Location = New System.Drawing.Point(35, 284)
        Me.CurrentFileDetail.Size = New System.Drawing.Size(660, 31)
        Me.CurrentFileDetail.TabIndex = 52
        Me.CurrentFileDetail.Text = "Connecting to Larkspur Software"
        Me.CurrentFileDetail.ForeColor = System.Drawing.Color.FromArgb(83, 104, 94)
        Me.CurrentFileDetail.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.CurrentFileDetail.AutoEllipsis = True
        Me.CurrentFileDetail.AutoSize = False
        Me.CurrentFileDetail.UseMnemonic = False
        '
        'FileProgressLabel
        '
        Me.FileProgressLabel.Name = "FileProgressLabel"
        Me.FileProgressLabel.Location = New System.Drawing.Point(35, 320)
        Me.FileProgressLabel.Size = New System.Drawing.Size(550, 24)
        Me.FileProgressLabel.TabIndex = 53
        Me.FileProgressLabel.Text = "Current file"
        Me.FileProgressLabel.ForeColor = System.Drawing.Color.FromArgb(24, 42, 34)
        Me.FileProgressLabel.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.FileProgressLabel.AutoSize = False
        Me.FileProgressLabel.UseMnemonic = False
        '
        'FilePercentLabel
        '
        Me.FilePercentLabel.Name = "FilePercentLabel"
        Me.FilePercentLabel.Location = New System.Drawing.Point(590, 320)
        Me.FilePercentLabel.Size = New System.Drawing.Size(107, 24)
        Me.FilePercentLabel.TabIndex = 54
        Me.FilePercentLabel.Text = "0%"
        Me.FilePercentLabel.ForeColor = System.Drawing.Color.FromArgb(7, 90, 69)
        Me.FilePercentLabel.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.FilePercentLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.FilePercentLabel.AutoSize = False
        Me.FilePercentLabel.UseMnemonic = False
        '
        'FileProgress
        '
        Me.FileProgress.Name = "FileProgress"
        Me.FileProgress.Location = New System.Drawing.Point(35, 348)
        Me.FileProgress.Size = New System.Drawing.Size(662, 15)
        Me.FileProgress.TabIndex = 55
        Me.FileProgress.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'OverallProgressLabel
        '
        Me.OverallProgressLabel.Name = "OverallProgressLabel"
        Me.OverallProgressLabel.Location = New System.Drawing.Point(35, 376)
        Me.OverallProgressLabel.Size = New System.Drawing.Size(545, 25)
        Me.OverallProgressLabel.TabIndex = 56
        Me.OverallProgressLabel.Text = "Overall progress"
        Me.OverallProgressLabel.ForeColor = System.Drawing.Color.FromArgb(24, 42, 34)
        Me.OverallProgressLabel.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.OverallProgressLabel.AutoSize = False
        Me.OverallProgressLabel.UseMnemonic = False
        '
        'OverallPercentLabel
        '
        Me.OverallPercentLabel.Name = "OverallPercentLabel"
        Me.OverallPercentLabel.Location = New System.Drawing.Point(590, 376)
        Me.OverallPercentLabel.Size = New System.Drawing.Size(107, 25)
        Me.OverallPercentLabel.TabIndex = 57
        Me.OverallPercentLabel.Text = "0%"
        Me.OverallPercentLabel.ForeColor = System.Drawing.Color.FromArgb(7, 90, 69)
        Me.OverallPercentLabel.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.OverallPercentLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.OverallPercentLabel.AutoSize = False
        Me.OverallPercentLabel.UseMnemonic = False
        '
        'OverallProgress
        '
        Me.OverallProgress.Name = "OverallProgress"
        Me.OverallProgress.Location = New System.Drawing.Point(35, 405)
        Me.OverallProgress.Size = New System.Drawing.Size(662, 19)
        Me.OverallProgress.TabIndex = 58
        Me.OverallProgress.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'TransferSummary
        '
        Me.TransferSummary.Name = "TransferSummary"
        Me.TransferSummary.Location = New System.Drawing.Point(35, 434)
        Me.TransferSummary.Size = New System.Drawing.Size(660, 25)
        Me.TransferSummary.TabIndex = 59
        Me.TransferSummary.Text = "0 MB downloaded"
        Me.TransferSummary.ForeColor = System.Drawing.Color.FromArgb(83, 104, 94)
        Me.TransferSummary.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.TransferSummary.AutoSize = False
        Me.TransferSummary.UseMnemonic = False
        '
        'CompleteBadge
        '
        Me.CompleteBadge.Name = "CompleteBadge"
        Me.CompleteBadge.Location = New System.Drawing.Point(34, 33)
        Me.CompleteBadge.Size = New System.Drawing.Size(68, 68)
        Me.CompleteBadge.TabIndex = 60
        Me.CompleteBadge.Text = "✓"
        Me.CompleteBadge.BackColor = System.Drawing.Color.FromArgb(230, 244, 235)
        Me.CompleteBadge.ForeColor = System.Drawing.Color.FromArgb(7, 90, 69)
        Me.CompleteBadge.Font = New System.Drawing.Font("Segoe UI", 31.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.CompleteBadge.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CompleteBadge.AutoSize = False
        Me.CompleteBadge.UseMnemonic = False
        '
        'CompleteTitle
        '
        Me.CompleteTitle.Name = "CompleteTitle"
        Me.CompleteTitle.Location = New System.Drawing.Point(33, 115)
        Me.CompleteTitle.Size = New System.Drawing.Size(660, 52)
        Me.CompleteTitle.TabIndex = 61
        Me.CompleteTitle.Text = "You’re ready to go!"
        Me.CompleteTitle.ForeColor = System.Drawing.Color.FromArgb(24, 42, 34)
        Me.CompleteTitle.Font = New System.Drawing.Font("Segoe UI", 25.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.CompleteTitle.AutoSize = False
        Me.CompleteTitle.UseMnemonic = False
        '
        'CompleteDescription
        '
        Me.CompleteDescription.Name = "CompleteDescription"
        Me.CompleteDescription.Location = New System.Drawing.Point(35, 178)
        Me.CompleteDescription.Size = New System.Drawing.Size(660, 58)
        Me.CompleteDescription.TabIndex = 62
        Me.CompleteDescription.Text = "ZALSANOR was installed successfully. Your application is ready to open."
        Me.CompleteDescription.ForeColor = System.Drawing.Color.FromArgb(83, 104, 94)
        Me.CompleteDescription.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.CompleteDescription.AutoSize = False
        Me.CompleteDescription.UseMnemonic = False
        '
        'CompleteCard
        '
        Me.CompleteCard.Name = "CompleteCard"
        Me.CompleteCard.Location = New System.Drawing.Point(35, 252)
        Me.CompleteCard.Size = New System.Drawing.Size(660, 104)
        Me.CompleteCard.TabIndex = 63
        Me.CompleteCard.BackColor = System.Drawing.Color.FromArgb(230, 244, 235)
        '
        'CompleteVersion
        '
        Me.CompleteVersion.Name = "CompleteVersion"
        Me.CompleteVersion.Location = New System.Drawing.Point(16, 12)
        Me.CompleteVersion.Size = New System.Drawing.Size(628, 28)
        Me.CompleteVersion.TabIndex = 64
        Me.CompleteVersion.Text = "Installed version"
        Me.CompleteVersion.ForeColor = System.Drawing.Color.FromArgb(7, 90, 69)
        Me.CompleteVersion.Font = New System.Drawing.Font("Segoe UI", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.CompleteVersion.AutoSize = False
        Me.CompleteVersion.UseMnemonic = False
        '
        'CompletePath
        '
        Me.CompletePath.Name = "CompletePath"
        Me.CompletePath.Location = New System.Drawing.Point(17, 46)
        Me.CompletePath.Size = New System.Drawing.Size(627, 45)
        Me.CompletePath.TabIndex = 65
        Me.CompletePath.Text = "Installation folder"
        Me.CompletePath.ForeColor = System.Drawing.Color.FromArgb(24, 42, 34)
        Me.CompletePath.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.CompletePath.AutoEllipsis = True
        Me.CompletePath.AutoSize = False
        Me.CompletePath.UseMnemonic = False
        '
        'LaunchCheck
        '
        Me.LaunchCheck.Name = "LaunchCheck"
        Me.LaunchCheck.Location = New System.Drawing.Point(35, 372)
        Me.LaunchCheck.Size = New System.Drawing.Size(660, 34)
        Me.LaunchCheck.TabIndex = 66
        Me.LaunchCheck.Text = "Launch ZALSANOR when I finish"
        Me.LaunchCheck.ForeColor = System.Drawing.Color.FromArgb(24, 42, 34)
        Me.LaunchCheck.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.LaunchCheck.Checked = True
        '
        'CompleteWarning
        '
        Me.CompleteWarning.Name = "CompleteWarning"
        Me.CompleteWarning.Location = New System.Drawing.Point(35, 414)
        Me.CompleteWarning.Size = New System.Drawing.Size(662, 50)
        Me.CompleteWarning.TabIndex = 67
        Me.CompleteWarning.Text = ""
        Me.CompleteWarning.ForeColor = System.Drawing.Color.FromArgb(195, 70, 30)
        Me.CompleteWarning.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.CompleteWarning.AutoSize = False
        Me.CompleteWarning.UseMnemonic = False
        '
        'FooterPanel
        '
        Me.FooterPanel.Name = "FooterPanel"
        Me.FooterPanel.Location = New System.Drawing.Point(0, 556)
        Me.FooterPanel.Size = New System.Drawing.Size(940, 64)
        Me.FooterPanel.TabIndex = 68
        Me.FooterPanel.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
        '
        'FooterStep
        '
        Me.FooterStep.Name = "FooterStep"
        Me.FooterStep.Location = New System.Drawing.Point(22, 18)
        Me.FooterStep.Size = New System.Drawing.Size(350, 28)
        Me.FooterStep.TabIndex = 69
        Me.FooterStep.Text = "Step 1 of 5"
        Me.FooterStep.ForeColor = System.Drawing.Color.FromArgb(83, 104, 94)
        Me.FooterStep.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.FooterStep.AutoSize = False
        Me.FooterStep.UseMnemonic = False
        '
        'BackButton
        '
        Me.BackButton.Name = "BackButton"
        Me.BackButton.Location = New System.Drawing.Point(552, 12)
        Me.BackButton.Size = New System.Drawing.Size(108, 41)
        Me.BackButton.TabIndex = 70
        Me.BackButton.Text = "Back"
        Me.BackButton.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
        Me.BackButton.ForeColor = System.Drawing.Color.FromArgb(24, 42, 34)
        Me.BackButton.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.BackButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BackButton.FlatAppearance.BorderSize = 1
        Me.BackButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(220, 229, 222)
        Me.BackButton.UseVisualStyleBackColor = False
        Me.BackButton.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'NextButton
        '
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Location = New System.Drawing.Point(674, 12)
        Me.NextButton.Size = New System.Drawing.Size(132, 41)
        Me.NextButton.TabIndex = 71
        Me.NextButton.Text = "Continue"
        Me.NextButton.BackColor = System.Drawing.Color.FromArgb(7, 90, 69)
        Me.NextButton.ForeColor = System.Drawing.Color.FromArgb(255, 255, 255)
        Me.NextButton.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.NextButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NextButton.FlatAppearance.BorderSize = 0
        Me.NextButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(220, 229, 222)
        Me.NextButton.UseVisualStyleBackColor = False
        Me.NextButton.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'CancelButtonControl
        '
        Me.CancelButtonControl.Name = "CancelButtonControl"
        Me.CancelButtonControl.Location = New System.Drawing.Point(820, 12)
        Me.CancelButtonControl.Size = New System.Drawing.Size(99, 41)
        Me.CancelButtonControl.TabIndex = 72
        Me.CancelButtonControl.Text = "Cancel"
        Me.CancelButtonControl.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
        Me.CancelButtonControl.ForeColor = System.Drawing.Color.FromArgb(24, 42, 34)
        Me.CancelButtonControl.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.CancelButtonControl.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CancelButtonControl.FlatAppearance.BorderSize = 1
        Me.CancelButtonControl.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(220, 229, 222)
        Me.CancelButtonControl.UseVisualStyleBackColor = False
        Me.CancelButtonControl.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'InstallerFrm
        '
        Me.Controls.Add(Me.HeaderPanel)
        Me.HeaderPanel.Controls.Add(Me.BrandMark)
        Me.HeaderPanel.Controls.Add(Me.BrandTitle)
        Me.HeaderPanel.Controls.Add(Me.BrandSubtitle)
        Me.HeaderPanel.Controls.Add(Me.VersionLabel)
        Me.Controls.Add(Me.NavPanel)
        Me.NavPanel.Controls.Add(Me.NavTitle)
        Me.NavPanel.Controls.Add(Me.Step1)
        Me.NavPanel.Controls.Add(Me.Step2)
        Me.NavPanel.Controls.Add(Me.Step3)
        Me.NavPanel.Controls.Add(Me.Step4)
        Me.NavPanel.Controls.Add(Me.Step5)
        Me.NavPanel.Controls.Add(Me.NavFooter)
        Me.Controls.Add(Me.ContentPanel)
        Me.ContentPanel.Controls.Add(Me.Page1)
        Me.ContentPanel.Controls.Add(Me.Page2)
        Me.ContentPanel.Controls.Add(Me.Page3)
        Me.ContentPanel.Controls.Add(Me.Page4)
        Me.ContentPanel.Controls.Add(Me.Page5)
        Me.Page1.Controls.Add(Me.WelcomeEyebrow)
        Me.Page1.Controls.Add(Me.WelcomeTitle)
        Me.Page1.Controls.Add(Me.WelcomeDescription)
        Me.Page1.Controls.Add(Me.WelcomeCard)
        Me.WelcomeCard.Controls.Add(Me.WelcomeCardTitle)
        Me.WelcomeCard.Controls.Add(Me.WelcomeCardText)
        Me.Page1.Controls.Add(Me.WelcomeHint)
        Me.Page2.Controls.Add(Me.VerifyTitle)
        Me.Page2.Controls.Add(Me.VerifyDescription)
        Me.Page2.Controls.Add(Me.EmailLabel)
        Me.Page2.Controls.Add(Me.EmailText)
        Me.Page2.Controls.Add(Me.SendCodeButton)
        Me.Page2.Controls.Add(Me.CodeLabel)
        Me.Page2.Controls.Add(Me.CodeText)
        Me.Page2.Controls.Add(Me.CodeHint)
        Me.Page2.Controls.Add(Me.VerifyStatus)
        Me.Page3.Controls.Add(Me.OptionsTitle)
        Me.Page3.Controls.Add(Me.OptionsDescription)
        Me.Page3.Controls.Add(Me.PathLabel)
        Me.Page3.Controls.Add(Me.InstallPathText)
        Me.Page3.Controls.Add(Me.BrowseButton)
        Me.Page3.Controls.Add(Me.SizeLabel)
        Me.Page3.Controls.Add(Me.ShortcutLabel)
        Me.Page3.Controls.Add(Me.DesktopCheck)
        Me.Page3.Controls.Add(Me.StartMenuCheck)
        Me.Page3.Controls.Add(Me.OptionsStatus)
        Me.Page4.Controls.Add(Me.InstallTitle)
        Me.Page4.Controls.Add(Me.HeroFallbackPanel)
        Me.HeroFallbackPanel.Controls.Add(Me.HeroFallbackMark)
        Me.HeroFallbackPanel.Controls.Add(Me.HeroFallbackTitle)
        Me.HeroFallbackPanel.Controls.Add(Me.HeroFallbackDetail)
        Me.Page4.Controls.Add(Me.CurrentFileTitle)
        Me.Page4.Controls.Add(Me.CurrentFileDetail)
        Me.Page4.Controls.Add(Me.FileProgressLabel)
        Me.Page4.Controls.Add(Me.FilePercentLabel)
        Me.Page4.Controls.Add(Me.FileProgress)
        Me.Page4.Controls.Add(Me.OverallProgressLabel)
        Me.Page4.Controls.Add(Me.OverallPercentLabel)
        Me.Page4.Controls.Add(Me.OverallProgress)
        Me.Page4.Controls.Add(Me.TransferSummary)
        Me.Page5.Controls.Add(Me.CompleteBadge)
        Me.Page5.Controls.Add(Me.CompleteTitle)
        Me.Page5.Controls.Add(Me.CompleteDescription)
        Me.Page5.Controls.Add(Me.CompleteCard)
        Me.CompleteCard.Controls.Add(Me.CompleteVersion)
        Me.CompleteCard.Controls.Add(Me.CompletePath)
        Me.Page5.Controls.Add(Me.LaunchCheck)
        Me.Page5.Controls.Add(Me.CompleteWarning)
        Me.Controls.Add(Me.FooterPanel)
        Me.FooterPanel.Controls.Add(Me.FooterStep)
        Me.FooterPanel.Controls.Add(Me.BackButton)
        Me.FooterPanel.Controls.Add(Me.NextButton)
        Me.FooterPanel.Controls.Add(Me.CancelButtonControl)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(248, 250, 247)
        Me.ClientSize = New System.Drawing.Size(940, 620)
        Me.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ZALSANOR Setup | Larkspur Software"
        Me.Name = "InstallerFrm"
        Me.AcceptButton = Me.NextButton
        Me.CancelButton = Me.CancelButtonControl
        Me.FooterPanel.ResumeLayout(False)
        Me.FooterPanel.PerformLayout()
        Me.CompleteCard.ResumeLayout(False)
        Me.CompleteCard.PerformLayout()
        Me.HeroFallbackPanel.ResumeLayout(False)
        Me.HeroFallbackPanel.PerformLayout()
        Me.WelcomeCard.ResumeLayout(False)
        Me.WelcomeCard.PerformLayout()
        Me.Page5.ResumeLayout(False)
        Me.Page5.PerformLayout()
        Me.Page4.ResumeLayout(False)
        Me.Page4.PerformLayout()
        Me.Page3.ResumeLayout(False)
        Me.Page3.PerformLayout()
        Me.Page2.ResumeLayout(False)
        Me.Page2.PerformLayout()
        Me.Page1.ResumeLayout(False)
        Me.Page1.PerformLayout()
        Me.ContentPanel.ResumeLayout(False)
        Me.ContentPanel.PerformLayout()
        Me.NavPanel.ResumeLayout(False)
        Me.NavPanel.PerformLayout()
        Me.HeaderPanel.ResumeLayout(False)
        Me.HeaderPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents HeaderPanel As Panel
    Friend WithEvents BrandMark As Label
    Friend WithEvents BrandTitle As Label
    Friend WithEvents BrandSubtitle As Label
    Friend WithEvents VersionLabel As Label
    Friend WithEvents NavPanel As Panel
    Friend WithEvents NavTitle As Label
    Friend WithEvents Step1 As Label
    Friend WithEvents Step2 As Label
    Friend WithEvents Step3 As Label
    Friend WithEvents Step4 As Label
    Friend WithEvents Step5 As Label
    Friend WithEvents NavFooter As Label
    Friend WithEvents ContentPanel As Panel
    Friend WithEvents Page1 As Panel
    Friend WithEvents Page2 As Panel
    Friend WithEvents Page3 As Panel
    Friend WithEvents Page4 As Panel
    Friend WithEvents Page5 As Panel
    Friend WithEvents WelcomeEyebrow As Label
    Friend WithEvents WelcomeTitle As Label
    Friend WithEvents WelcomeDescription As Label
    Friend WithEvents WelcomeCard As Panel
    Friend WithEvents WelcomeCardTitle As Label
    Friend WithEvents WelcomeCardText As Label
    Friend WithEvents WelcomeHint As Label
    Friend WithEvents VerifyTitle As Label
    Friend WithEvents VerifyDescription As Label
    Friend WithEvents EmailLabel As Label
    Friend WithEvents EmailText As TextBox
    Friend WithEvents SendCodeButton As Button
    Friend WithEvents CodeLabel As Label
    Friend WithEvents CodeText As TextBox
    Friend WithEvents CodeHint As Label
    Friend WithEvents VerifyStatus As Label
    Friend WithEvents OptionsTitle As Label
    Friend WithEvents OptionsDescription As Label
    Friend WithEvents PathLabel As Label
    Friend WithEvents InstallPathText As TextBox
    Friend WithEvents BrowseButton As Button
    Friend WithEvents SizeLabel As Label
    Friend WithEvents ShortcutLabel As Label
    Friend WithEvents DesktopCheck As CheckBox
    Friend WithEvents StartMenuCheck As CheckBox
    Friend WithEvents OptionsStatus As Label
    Friend WithEvents InstallTitle As Label
    Friend WithEvents HeroTimer As Timer
    Friend WithEvents HeroFallbackPanel As Panel
    Friend WithEvents HeroFallbackMark As Label
    Friend WithEvents HeroFallbackTitle As Label
    Friend WithEvents HeroFallbackDetail As Label
    Friend WithEvents CurrentFileTitle As Label
    Friend WithEvents CurrentFileDetail As Label
    Friend WithEvents FileProgressLabel As Label
    Friend WithEvents FilePercentLabel As Label
    Friend WithEvents FileProgress As ProgressBar
    Friend WithEvents OverallProgressLabel As Label
    Friend WithEvents OverallPercentLabel As Label
    Friend WithEvents OverallProgress As ProgressBar
    Friend WithEvents TransferSummary As Label
    Friend WithEvents CompleteBadge As Label
    Friend WithEvents CompleteTitle As Label
    Friend WithEvents CompleteDescription As Label
    Friend WithEvents CompleteCard As Panel
    Friend WithEvents CompleteVersion As Label
    Friend WithEvents CompletePath As Label
    Friend WithEvents LaunchCheck As CheckBox
    Friend WithEvents CompleteWarning As Label
    Friend WithEvents FooterPanel As Panel
    Friend WithEvents FooterStep As Label
    Friend WithEvents BackButton As Button
    Friend WithEvents NextButton As Button
    Friend WithEvents CancelButtonControl As Button
End Class
