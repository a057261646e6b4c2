<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WizardForm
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WizardForm))
    Me.label5 = New System.Windows.Forms.Label()
    Me.lblChoosenJawsVersions = New System.Windows.Forms.Label()
    Me.lblChosenVersionConfirmation = New System.Windows.Forms.Label()
    Me.lblChosenVersionHeader = New System.Windows.Forms.Label()
    Me.chkLstJawsVersions = New System.Windows.Forms.CheckedListBox()
    Me.groupBox1 = New System.Windows.Forms.GroupBox()
    Me.txtUserDataLocation = New System.Windows.Forms.TextBox()
    Me.btnBrowse = New System.Windows.Forms.Button()
    Me.label7 = New System.Windows.Forms.Label()
    Me.label6 = New System.Windows.Forms.Label()
    Me.txtRegistrationNumber = New System.Windows.Forms.TextBox()
    Me.label9 = New System.Windows.Forms.Label()
    Me.label8 = New System.Windows.Forms.Label()
    Me.label11 = New System.Windows.Forms.Label()
    Me.lblVersionChoiceHeader = New System.Windows.Forms.Label()
    Me.pnl5UserDataLocation = New System.Windows.Forms.Panel()
    Me.pictureBox3 = New System.Windows.Forms.PictureBox()
    Me.pnl7StartInstallation = New System.Windows.Forms.Panel()
    Me.pictureBox5 = New System.Windows.Forms.PictureBox()
    Me.label10 = New System.Windows.Forms.Label()
    Me.pnl6RegistrationNumber = New System.Windows.Forms.Panel()
    Me.pictureBox4 = New System.Windows.Forms.PictureBox()
    Me.pnl4JawsVersionConfirm = New System.Windows.Forms.Panel()
    Me.pictureBox2 = New System.Windows.Forms.PictureBox()
    Me.pnl3JawsVersionChoice = New System.Windows.Forms.Panel()
    Me.pictureBox1 = New System.Windows.Forms.PictureBox()
    Me.pnl2Agreement = New System.Windows.Forms.Panel()
    Me.pbHeaderLogo = New System.Windows.Forms.PictureBox()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.rtbAggrementTerms = New System.Windows.Forms.RichTextBox()
    Me.lblQuestion = New System.Windows.Forms.Label()
    Me.pnl1Welcome = New System.Windows.Forms.Panel()
    Me.pbSideLogo = New System.Windows.Forms.PictureBox()
    Me.lblWelcomeText = New System.Windows.Forms.Label()
    Me.lblCaution = New System.Windows.Forms.Label()
    Me.lblWarning = New System.Windows.Forms.Label()
    Me.btnBack = New System.Windows.Forms.Button()
    Me.btnCancel = New System.Windows.Forms.Button()
    Me.btnNext = New System.Windows.Forms.Button()
    Me.pnl8FinishSetup = New System.Windows.Forms.Panel()
    Me.txtFinishErrors = New System.Windows.Forms.TextBox()
    Me.PictureBox6 = New System.Windows.Forms.PictureBox()
    Me.lblFinishHeader = New System.Windows.Forms.Label()
    Me.pnl2_1InstallationChoice = New System.Windows.Forms.Panel()
    Me.grpChoice = New System.Windows.Forms.GroupBox()
    Me.rdoMagic = New System.Windows.Forms.RadioButton()
    Me.rdoJaws = New System.Windows.Forms.RadioButton()
    Me.PictureBox7 = New System.Windows.Forms.PictureBox()
    Me.Label12 = New System.Windows.Forms.Label()
    Me.groupBox1.SuspendLayout()
    Me.pnl5UserDataLocation.SuspendLayout()
    CType(Me.pictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.pnl7StartInstallation.SuspendLayout()
    CType(Me.pictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.pnl6RegistrationNumber.SuspendLayout()
    CType(Me.pictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.pnl4JawsVersionConfirm.SuspendLayout()
    CType(Me.pictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.pnl3JawsVersionChoice.SuspendLayout()
    CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.pnl2Agreement.SuspendLayout()
    CType(Me.pbHeaderLogo, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.pnl1Welcome.SuspendLayout()
    CType(Me.pbSideLogo, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.pnl8FinishSetup.SuspendLayout()
    CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.pnl2_1InstallationChoice.SuspendLayout()
    Me.grpChoice.SuspendLayout()
    CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'label5
    '
    Me.label5.BackColor = System.Drawing.SystemColors.Control
    Me.label5.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.label5.Location = New System.Drawing.Point(4, 364)
    Me.label5.Name = "label5"
    Me.label5.Size = New System.Drawing.Size(762, 55)
    Me.label5.TabIndex = 13
    Me.label5.Text = "Press Next button to continue the installation, the Back button to revise" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the selection, or the Cancel" & _
        " button to cancel the installation."
    '
    'lblChoosenJawsVersions
    '
    Me.lblChoosenJawsVersions.BackColor = System.Drawing.SystemColors.Control
    Me.lblChoosenJawsVersions.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblChoosenJawsVersions.Location = New System.Drawing.Point(7, 135)
    Me.lblChoosenJawsVersions.Name = "lblChoosenJawsVersions"
    Me.lblChoosenJawsVersions.Size = New System.Drawing.Size(759, 217)
    Me.lblChoosenJawsVersions.TabIndex = 12
    '
    'lblChosenVersionConfirmation
    '
    Me.lblChosenVersionConfirmation.BackColor = System.Drawing.SystemColors.Control
    Me.lblChosenVersionConfirmation.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblChosenVersionConfirmation.Location = New System.Drawing.Point(7, 96)
    Me.lblChosenVersionConfirmation.Name = "lblChosenVersionConfirmation"
    Me.lblChosenVersionConfirmation.Size = New System.Drawing.Size(611, 39)
    Me.lblChosenVersionConfirmation.TabIndex = 11
    Me.lblChosenVersionConfirmation.Text = "TypeAbility will be installed into following JAWS version(s):"
    '
    'lblChosenVersionHeader
    '
    Me.lblChosenVersionHeader.BackColor = System.Drawing.Color.White
    Me.lblChosenVersionHeader.Font = New System.Drawing.Font("Arial", 14.25!)
    Me.lblChosenVersionHeader.Location = New System.Drawing.Point(7, 5)
    Me.lblChosenVersionHeader.Name = "lblChosenVersionHeader"
    Me.lblChosenVersionHeader.Size = New System.Drawing.Size(611, 88)
    Me.lblChosenVersionHeader.TabIndex = 10
    Me.lblChosenVersionHeader.Text = "Confirm JAWS Version"
    '
    'chkLstJawsVersions
    '
    Me.chkLstJawsVersions.BackColor = System.Drawing.SystemColors.Control
    Me.chkLstJawsVersions.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.chkLstJawsVersions.CheckOnClick = True
    Me.chkLstJawsVersions.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.chkLstJawsVersions.FormattingEnabled = True
    Me.chkLstJawsVersions.Location = New System.Drawing.Point(150, 119)
    Me.chkLstJawsVersions.Name = "chkLstJawsVersions"
    Me.chkLstJawsVersions.Size = New System.Drawing.Size(448, 260)
    Me.chkLstJawsVersions.TabIndex = 9
    '
    'groupBox1
    '
    Me.groupBox1.Controls.Add(Me.txtUserDataLocation)
    Me.groupBox1.Controls.Add(Me.btnBrowse)
    Me.groupBox1.Location = New System.Drawing.Point(11, 343)
    Me.groupBox1.Name = "groupBox1"
    Me.groupBox1.Size = New System.Drawing.Size(751, 64)
    Me.groupBox1.TabIndex = 14
    Me.groupBox1.TabStop = False
    Me.groupBox1.Text = "User Data Location"
    '
    'txtUserDataLocation
    '
    Me.txtUserDataLocation.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtUserDataLocation.Location = New System.Drawing.Point(7, 19)
    Me.txtUserDataLocation.Name = "txtUserDataLocation"
    Me.txtUserDataLocation.Size = New System.Drawing.Size(632, 25)
    Me.txtUserDataLocation.TabIndex = 0
    '
    'btnBrowse
    '
    Me.btnBrowse.Location = New System.Drawing.Point(645, 18)
    Me.btnBrowse.Name = "btnBrowse"
    Me.btnBrowse.Size = New System.Drawing.Size(100, 30)
    Me.btnBrowse.TabIndex = 1
    Me.btnBrowse.Text = "&Browse"
    Me.btnBrowse.UseVisualStyleBackColor = True
    '
    'label7
    '
    Me.label7.BackColor = System.Drawing.SystemColors.Control
    Me.label7.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.label7.Location = New System.Drawing.Point(7, 96)
    Me.label7.Name = "label7"
    Me.label7.Size = New System.Drawing.Size(759, 244)
    Me.label7.TabIndex = 13
    Me.label7.Text = resources.GetString("label7.Text")
    '
    'label6
    '
    Me.label6.BackColor = System.Drawing.Color.White
    Me.label6.Font = New System.Drawing.Font("Arial", 14.25!)
    Me.label6.Location = New System.Drawing.Point(7, 5)
    Me.label6.Name = "label6"
    Me.label6.Size = New System.Drawing.Size(611, 88)
    Me.label6.TabIndex = 12
    Me.label6.Text = "Get User Data Location"
    '
    'txtRegistrationNumber
    '
    Me.txtRegistrationNumber.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtRegistrationNumber.Location = New System.Drawing.Point(9, 274)
    Me.txtRegistrationNumber.Name = "txtRegistrationNumber"
    Me.txtRegistrationNumber.Size = New System.Drawing.Size(426, 29)
    Me.txtRegistrationNumber.TabIndex = 0
    '
    'label9
    '
    Me.label9.BackColor = System.Drawing.SystemColors.Control
    Me.label9.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.label9.Location = New System.Drawing.Point(5, 106)
    Me.label9.Name = "label9"
    Me.label9.Size = New System.Drawing.Size(758, 157)
    Me.label9.TabIndex = 17
    Me.label9.Text = resources.GetString("label9.Text")
    '
    'label8
    '
    Me.label8.BackColor = System.Drawing.Color.White
    Me.label8.Font = New System.Drawing.Font("Arial", 14.25!)
    Me.label8.Location = New System.Drawing.Point(5, 9)
    Me.label8.Name = "label8"
    Me.label8.Size = New System.Drawing.Size(611, 88)
    Me.label8.TabIndex = 16
    Me.label8.Text = "Registration Number"
    '
    'label11
    '
    Me.label11.BackColor = System.Drawing.SystemColors.Control
    Me.label11.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.label11.Location = New System.Drawing.Point(8, 100)
    Me.label11.Name = "label11"
    Me.label11.Size = New System.Drawing.Size(756, 189)
    Me.label11.TabIndex = 19
    Me.label11.Text = vbCrLf & "You are now ready to install TypeAbility " & vbCrLf & vbCrLf & "Press the Next button t" & _
        "o begin the installation or the Back button to re-enter the installation informat" & _
        "ion." & vbCrLf
    '
    'lblVersionChoiceHeader
    '
    Me.lblVersionChoiceHeader.BackColor = System.Drawing.Color.White
    Me.lblVersionChoiceHeader.Font = New System.Drawing.Font("Arial", 14.25!)
    Me.lblVersionChoiceHeader.Location = New System.Drawing.Point(7, 5)
    Me.lblVersionChoiceHeader.Name = "lblVersionChoiceHeader"
    Me.lblVersionChoiceHeader.Size = New System.Drawing.Size(611, 88)
    Me.lblVersionChoiceHeader.TabIndex = 8
    Me.lblVersionChoiceHeader.Text = "Choose JAWS Version"
    '
    'pnl5UserDataLocation
    '
    Me.pnl5UserDataLocation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.pnl5UserDataLocation.Controls.Add(Me.groupBox1)
    Me.pnl5UserDataLocation.Controls.Add(Me.label7)
    Me.pnl5UserDataLocation.Controls.Add(Me.pictureBox3)
    Me.pnl5UserDataLocation.Controls.Add(Me.label6)
    Me.pnl5UserDataLocation.Location = New System.Drawing.Point(9, 7)
    Me.pnl5UserDataLocation.Name = "pnl5UserDataLocation"
    Me.pnl5UserDataLocation.Size = New System.Drawing.Size(775, 429)
    Me.pnl5UserDataLocation.TabIndex = 36
    Me.pnl5UserDataLocation.Visible = False
    '
    'pictureBox3
    '
    Me.pictureBox3.Image = Global.TypeAbility_Setup.My.Resources.Resources.Install_icon
    Me.pictureBox3.Location = New System.Drawing.Point(624, 5)
    Me.pictureBox3.Name = "pictureBox3"
    Me.pictureBox3.Size = New System.Drawing.Size(142, 88)
    Me.pictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
    Me.pictureBox3.TabIndex = 11
    Me.pictureBox3.TabStop = False
    '
    'pnl7StartInstallation
    '
    Me.pnl7StartInstallation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.pnl7StartInstallation.Controls.Add(Me.label11)
    Me.pnl7StartInstallation.Controls.Add(Me.pictureBox5)
    Me.pnl7StartInstallation.Controls.Add(Me.label10)
    Me.pnl7StartInstallation.Location = New System.Drawing.Point(9, 7)
    Me.pnl7StartInstallation.Name = "pnl7StartInstallation"
    Me.pnl7StartInstallation.Size = New System.Drawing.Size(775, 429)
    Me.pnl7StartInstallation.TabIndex = 38
    Me.pnl7StartInstallation.Visible = False
    '
    'pictureBox5
    '
    Me.pictureBox5.Image = Global.TypeAbility_Setup.My.Resources.Resources.Install_icon
    Me.pictureBox5.Location = New System.Drawing.Point(622, 6)
    Me.pictureBox5.Name = "pictureBox5"
    Me.pictureBox5.Size = New System.Drawing.Size(142, 88)
    Me.pictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
    Me.pictureBox5.TabIndex = 17
    Me.pictureBox5.TabStop = False
    '
    'label10
    '
    Me.label10.BackColor = System.Drawing.Color.White
    Me.label10.Font = New System.Drawing.Font("Arial", 14.25!)
    Me.label10.Location = New System.Drawing.Point(5, 6)
    Me.label10.Name = "label10"
    Me.label10.Size = New System.Drawing.Size(611, 88)
    Me.label10.TabIndex = 18
    Me.label10.Text = "Start Installation"
    '
    'pnl6RegistrationNumber
    '
    Me.pnl6RegistrationNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.pnl6RegistrationNumber.Controls.Add(Me.txtRegistrationNumber)
    Me.pnl6RegistrationNumber.Controls.Add(Me.label9)
    Me.pnl6RegistrationNumber.Controls.Add(Me.pictureBox4)
    Me.pnl6RegistrationNumber.Controls.Add(Me.label8)
    Me.pnl6RegistrationNumber.Location = New System.Drawing.Point(9, 7)
    Me.pnl6RegistrationNumber.Name = "pnl6RegistrationNumber"
    Me.pnl6RegistrationNumber.Size = New System.Drawing.Size(775, 429)
    Me.pnl6RegistrationNumber.TabIndex = 37
    Me.pnl6RegistrationNumber.Visible = False
    '
    'pictureBox4
    '
    Me.pictureBox4.Image = Global.TypeAbility_Setup.My.Resources.Resources.Install_icon
    Me.pictureBox4.Location = New System.Drawing.Point(622, 9)
    Me.pictureBox4.Name = "pictureBox4"
    Me.pictureBox4.Size = New System.Drawing.Size(142, 88)
    Me.pictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
    Me.pictureBox4.TabIndex = 15
    Me.pictureBox4.TabStop = False
    '
    'pnl4JawsVersionConfirm
    '
    Me.pnl4JawsVersionConfirm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.pnl4JawsVersionConfirm.Controls.Add(Me.label5)
    Me.pnl4JawsVersionConfirm.Controls.Add(Me.lblChoosenJawsVersions)
    Me.pnl4JawsVersionConfirm.Controls.Add(Me.lblChosenVersionConfirmation)
    Me.pnl4JawsVersionConfirm.Controls.Add(Me.pictureBox2)
    Me.pnl4JawsVersionConfirm.Controls.Add(Me.lblChosenVersionHeader)
    Me.pnl4JawsVersionConfirm.Location = New System.Drawing.Point(9, 7)
    Me.pnl4JawsVersionConfirm.Name = "pnl4JawsVersionConfirm"
    Me.pnl4JawsVersionConfirm.Size = New System.Drawing.Size(775, 429)
    Me.pnl4JawsVersionConfirm.TabIndex = 35
    Me.pnl4JawsVersionConfirm.Visible = False
    '
    'pictureBox2
    '
    Me.pictureBox2.Image = Global.TypeAbility_Setup.My.Resources.Resources.Install_icon
    Me.pictureBox2.Location = New System.Drawing.Point(624, 5)
    Me.pictureBox2.Name = "pictureBox2"
    Me.pictureBox2.Size = New System.Drawing.Size(142, 88)
    Me.pictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
    Me.pictureBox2.TabIndex = 9
    Me.pictureBox2.TabStop = False
    '
    'pnl3JawsVersionChoice
    '
    Me.pnl3JawsVersionChoice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.pnl3JawsVersionChoice.Controls.Add(Me.chkLstJawsVersions)
    Me.pnl3JawsVersionChoice.Controls.Add(Me.pictureBox1)
    Me.pnl3JawsVersionChoice.Controls.Add(Me.lblVersionChoiceHeader)
    Me.pnl3JawsVersionChoice.Location = New System.Drawing.Point(9, 7)
    Me.pnl3JawsVersionChoice.Name = "pnl3JawsVersionChoice"
    Me.pnl3JawsVersionChoice.Size = New System.Drawing.Size(775, 429)
    Me.pnl3JawsVersionChoice.TabIndex = 34
    Me.pnl3JawsVersionChoice.Visible = False
    '
    'pictureBox1
    '
    Me.pictureBox1.Image = Global.TypeAbility_Setup.My.Resources.Resources.Install_icon
    Me.pictureBox1.Location = New System.Drawing.Point(624, 5)
    Me.pictureBox1.Name = "pictureBox1"
    Me.pictureBox1.Size = New System.Drawing.Size(142, 88)
    Me.pictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
    Me.pictureBox1.TabIndex = 7
    Me.pictureBox1.TabStop = False
    '
    'pnl2Agreement
    '
    Me.pnl2Agreement.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.pnl2Agreement.Controls.Add(Me.pbHeaderLogo)
    Me.pnl2Agreement.Controls.Add(Me.Label1)
    Me.pnl2Agreement.Controls.Add(Me.rtbAggrementTerms)
    Me.pnl2Agreement.Controls.Add(Me.lblQuestion)
    Me.pnl2Agreement.Location = New System.Drawing.Point(9, 7)
    Me.pnl2Agreement.Name = "pnl2Agreement"
    Me.pnl2Agreement.Size = New System.Drawing.Size(775, 429)
    Me.pnl2Agreement.TabIndex = 0
    Me.pnl2Agreement.Visible = False
    '
    'pbHeaderLogo
    '
    Me.pbHeaderLogo.BackColor = System.Drawing.SystemColors.Control
    Me.pbHeaderLogo.Image = Global.TypeAbility_Setup.My.Resources.Resources.Install_icon
    Me.pbHeaderLogo.Location = New System.Drawing.Point(624, 2)
    Me.pbHeaderLogo.Name = "pbHeaderLogo"
    Me.pbHeaderLogo.Size = New System.Drawing.Size(142, 88)
    Me.pbHeaderLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
    Me.pbHeaderLogo.TabIndex = 7
    Me.pbHeaderLogo.TabStop = False
    '
    'Label1
    '
    Me.Label1.BackColor = System.Drawing.Color.White
    Me.Label1.Font = New System.Drawing.Font("Arial", 14.25!)
    Me.Label1.Location = New System.Drawing.Point(7, 2)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(611, 88)
    Me.Label1.TabIndex = 0
    Me.Label1.Text = "License Agreement"
    '
    'rtbAggrementTerms
    '
    Me.rtbAggrementTerms.BackColor = System.Drawing.SystemColors.ButtonHighlight
    Me.rtbAggrementTerms.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.rtbAggrementTerms.Location = New System.Drawing.Point(7, 96)
    Me.rtbAggrementTerms.Name = "rtbAggrementTerms"
    Me.rtbAggrementTerms.ReadOnly = True
    Me.rtbAggrementTerms.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
    Me.rtbAggrementTerms.Size = New System.Drawing.Size(759, 279)
    Me.rtbAggrementTerms.TabIndex = 1
    Me.rtbAggrementTerms.Text = "License Agreement Text"
    '
    'lblQuestion
    '
    Me.lblQuestion.BackColor = System.Drawing.SystemColors.Control
    Me.lblQuestion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblQuestion.Location = New System.Drawing.Point(7, 378)
    Me.lblQuestion.Name = "lblQuestion"
    Me.lblQuestion.Size = New System.Drawing.Size(759, 41)
    Me.lblQuestion.TabIndex = 8
    Me.lblQuestion.Text = "Do you accept all the terms of the preceding license agreement? If so, click on th" & _
        "e Yes push button. If you select No, Setup will close."
    Me.lblQuestion.TextAlign = System.Drawing.ContentAlignment.BottomLeft
    '
    'pnl1Welcome
    '
    Me.pnl1Welcome.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.pnl1Welcome.Controls.Add(Me.pbSideLogo)
    Me.pnl1Welcome.Controls.Add(Me.lblWelcomeText)
    Me.pnl1Welcome.Controls.Add(Me.lblCaution)
    Me.pnl1Welcome.Controls.Add(Me.lblWarning)
    Me.pnl1Welcome.Location = New System.Drawing.Point(9, 7)
    Me.pnl1Welcome.Name = "pnl1Welcome"
    Me.pnl1Welcome.Size = New System.Drawing.Size(775, 429)
    Me.pnl1Welcome.TabIndex = 32
    '
    'pbSideLogo
    '
    Me.pbSideLogo.Image = Global.TypeAbility_Setup.My.Resources.Resources.Installation_Image1
    Me.pbSideLogo.Location = New System.Drawing.Point(3, 3)
    Me.pbSideLogo.Name = "pbSideLogo"
    Me.pbSideLogo.Size = New System.Drawing.Size(234, 420)
    Me.pbSideLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
    Me.pbSideLogo.TabIndex = 16
    Me.pbSideLogo.TabStop = False
    '
    'lblWelcomeText
    '
    Me.lblWelcomeText.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblWelcomeText.Location = New System.Drawing.Point(244, 4)
    Me.lblWelcomeText.Name = "lblWelcomeText"
    Me.lblWelcomeText.Size = New System.Drawing.Size(519, 65)
    Me.lblWelcomeText.TabIndex = 15
    Me.lblWelcomeText.Text = "Welcome to the TypeAbility Setup program. This Program will install TypeAbility on" & _
        " your computer." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
    '
    'lblCaution
    '
    Me.lblCaution.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblCaution.Location = New System.Drawing.Point(243, 79)
    Me.lblCaution.Name = "lblCaution"
    Me.lblCaution.Size = New System.Drawing.Size(519, 157)
    Me.lblCaution.TabIndex = 17
    Me.lblCaution.Text = resources.GetString("lblCaution.Text")
    '
    'lblWarning
    '
    Me.lblWarning.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblWarning.Location = New System.Drawing.Point(245, 312)
    Me.lblWarning.Name = "lblWarning"
    Me.lblWarning.Size = New System.Drawing.Size(519, 90)
    Me.lblWarning.TabIndex = 18
    Me.lblWarning.Text = resources.GetString("lblWarning.Text")
    '
    'btnBack
    '
    Me.btnBack.Location = New System.Drawing.Point(472, 442)
    Me.btnBack.Name = "btnBack"
    Me.btnBack.Size = New System.Drawing.Size(100, 30)
    Me.btnBack.TabIndex = 29
    Me.btnBack.Text = "&Back"
    Me.btnBack.UseVisualStyleBackColor = True
    '
    'btnCancel
    '
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.Location = New System.Drawing.Point(684, 442)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(100, 30)
    Me.btnCancel.TabIndex = 31
    Me.btnCancel.Text = "&Cancel"
    Me.btnCancel.UseVisualStyleBackColor = True
    '
    'btnNext
    '
    Me.btnNext.Location = New System.Drawing.Point(578, 442)
    Me.btnNext.Name = "btnNext"
    Me.btnNext.Size = New System.Drawing.Size(100, 30)
    Me.btnNext.TabIndex = 30
    Me.btnNext.Text = "&Next"
    Me.btnNext.UseVisualStyleBackColor = True
    '
    'pnl8FinishSetup
    '
    Me.pnl8FinishSetup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.pnl8FinishSetup.Controls.Add(Me.txtFinishErrors)
    Me.pnl8FinishSetup.Controls.Add(Me.PictureBox6)
    Me.pnl8FinishSetup.Controls.Add(Me.lblFinishHeader)
    Me.pnl8FinishSetup.Location = New System.Drawing.Point(9, 7)
    Me.pnl8FinishSetup.Name = "pnl8FinishSetup"
    Me.pnl8FinishSetup.Size = New System.Drawing.Size(775, 429)
    Me.pnl8FinishSetup.TabIndex = 39
    Me.pnl8FinishSetup.Visible = False
    '
    'txtFinishErrors
    '
    Me.txtFinishErrors.Location = New System.Drawing.Point(243, 100)
    Me.txtFinishErrors.Multiline = True
    Me.txtFinishErrors.Name = "txtFinishErrors"
    Me.txtFinishErrors.ReadOnly = True
    Me.txtFinishErrors.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.txtFinishErrors.Size = New System.Drawing.Size(520, 319)
    Me.txtFinishErrors.TabIndex = 18
    '
    'PictureBox6
    '
    Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
    Me.PictureBox6.Location = New System.Drawing.Point(3, -1)
    Me.PictureBox6.Name = "PictureBox6"
    Me.PictureBox6.Size = New System.Drawing.Size(234, 424)
    Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
    Me.PictureBox6.TabIndex = 16
    Me.PictureBox6.TabStop = False
    '
    'lblFinishHeader
    '
    Me.lblFinishHeader.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblFinishHeader.Location = New System.Drawing.Point(244, 4)
    Me.lblFinishHeader.Name = "lblFinishHeader"
    Me.lblFinishHeader.Size = New System.Drawing.Size(519, 92)
    Me.lblFinishHeader.TabIndex = 15
    Me.lblFinishHeader.Text = "TypeAbility Installation has Finished."
    '
    'pnl2_1InstallationChoice
    '
    Me.pnl2_1InstallationChoice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.pnl2_1InstallationChoice.Controls.Add(Me.grpChoice)
    Me.pnl2_1InstallationChoice.Controls.Add(Me.PictureBox7)
    Me.pnl2_1InstallationChoice.Controls.Add(Me.Label12)
    Me.pnl2_1InstallationChoice.Location = New System.Drawing.Point(9, 7)
    Me.pnl2_1InstallationChoice.Name = "pnl2_1InstallationChoice"
    Me.pnl2_1InstallationChoice.Size = New System.Drawing.Size(775, 429)
    Me.pnl2_1InstallationChoice.TabIndex = 0
    Me.pnl2_1InstallationChoice.Visible = False
    '
    'grpChoice
    '
    Me.grpChoice.Controls.Add(Me.rdoMagic)
    Me.grpChoice.Controls.Add(Me.rdoJaws)
    Me.grpChoice.Location = New System.Drawing.Point(11, 100)
    Me.grpChoice.Name = "grpChoice"
    Me.grpChoice.Size = New System.Drawing.Size(755, 189)
    Me.grpChoice.TabIndex = 0
    Me.grpChoice.TabStop = False
    '
    'rdoMagic
    '
    Me.rdoMagic.AutoSize = True
    Me.rdoMagic.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.rdoMagic.Location = New System.Drawing.Point(7, 62)
    Me.rdoMagic.Name = "rdoMagic"
    Me.rdoMagic.Size = New System.Drawing.Size(76, 23)
    Me.rdoMagic.TabIndex = 1
    Me.rdoMagic.Text = "MAGic"
    Me.rdoMagic.UseVisualStyleBackColor = True
    '
    'rdoJaws
    '
    Me.rdoJaws.AutoSize = True
    Me.rdoJaws.Checked = True
    Me.rdoJaws.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.rdoJaws.Location = New System.Drawing.Point(7, 19)
    Me.rdoJaws.Name = "rdoJaws"
    Me.rdoJaws.Size = New System.Drawing.Size(72, 23)
    Me.rdoJaws.TabIndex = 0
    Me.rdoJaws.TabStop = True
    Me.rdoJaws.Text = "JAWS"
    Me.rdoJaws.UseVisualStyleBackColor = True
    '
    'PictureBox7
    '
    Me.PictureBox7.BackColor = System.Drawing.SystemColors.Control
    Me.PictureBox7.Image = Global.TypeAbility_Setup.My.Resources.Resources.Install_icon
    Me.PictureBox7.Location = New System.Drawing.Point(624, 2)
    Me.PictureBox7.Name = "PictureBox7"
    Me.PictureBox7.Size = New System.Drawing.Size(142, 88)
    Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
    Me.PictureBox7.TabIndex = 7
    Me.PictureBox7.TabStop = False
    '
    'Label12
    '
    Me.Label12.BackColor = System.Drawing.Color.White
    Me.Label12.Font = New System.Drawing.Font("Arial", 14.25!)
    Me.Label12.Location = New System.Drawing.Point(7, 2)
    Me.Label12.Name = "Label12"
    Me.Label12.Size = New System.Drawing.Size(611, 88)
    Me.Label12.TabIndex = 0
    Me.Label12.Text = "Choose Installation Type"
    '
    'WizardForm
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
    Me.ClientSize = New System.Drawing.Size(793, 480)
    Me.ControlBox = False
    Me.Controls.Add(Me.pnl4JawsVersionConfirm)
    Me.Controls.Add(Me.pnl3JawsVersionChoice)
    Me.Controls.Add(Me.pnl2_1InstallationChoice)
    Me.Controls.Add(Me.pnl2Agreement)
    Me.Controls.Add(Me.pnl8FinishSetup)
    Me.Controls.Add(Me.pnl1Welcome)
    Me.Controls.Add(Me.pnl5UserDataLocation)
    Me.Controls.Add(Me.pnl7StartInstallation)
    Me.Controls.Add(Me.pnl6RegistrationNumber)
    Me.Controls.Add(Me.btnBack)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnNext)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "WizardForm"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "TypeAbility"
    Me.groupBox1.ResumeLayout(False)
    Me.groupBox1.PerformLayout()
    Me.pnl5UserDataLocation.ResumeLayout(False)
    CType(Me.pictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
    Me.pnl7StartInstallation.ResumeLayout(False)
    CType(Me.pictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
    Me.pnl6RegistrationNumber.ResumeLayout(False)
    Me.pnl6RegistrationNumber.PerformLayout()
    CType(Me.pictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
    Me.pnl4JawsVersionConfirm.ResumeLayout(False)
    CType(Me.pictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
    Me.pnl3JawsVersionChoice.ResumeLayout(False)
    CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.pnl2Agreement.ResumeLayout(False)
    CType(Me.pbHeaderLogo, System.ComponentModel.ISupportInitialize).EndInit()
    Me.pnl1Welcome.ResumeLayout(False)
    CType(Me.pbSideLogo, System.ComponentModel.ISupportInitialize).EndInit()
    Me.pnl8FinishSetup.ResumeLayout(False)
    Me.pnl8FinishSetup.PerformLayout()
    CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
    Me.pnl2_1InstallationChoice.ResumeLayout(False)
    Me.grpChoice.ResumeLayout(False)
    Me.grpChoice.PerformLayout()
    CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents pictureBox1 As System.Windows.Forms.PictureBox
  Friend WithEvents label5 As System.Windows.Forms.Label
  Friend WithEvents lblChoosenJawsVersions As System.Windows.Forms.Label
  Friend WithEvents lblChosenVersionConfirmation As System.Windows.Forms.Label
  Friend WithEvents pictureBox2 As System.Windows.Forms.PictureBox
  Friend WithEvents lblChosenVersionHeader As System.Windows.Forms.Label
  Private WithEvents chkLstJawsVersions As System.Windows.Forms.CheckedListBox
  Private WithEvents groupBox1 As System.Windows.Forms.GroupBox
  Private WithEvents txtUserDataLocation As System.Windows.Forms.TextBox
  Private WithEvents btnBrowse As System.Windows.Forms.Button
  Friend WithEvents label7 As System.Windows.Forms.Label
  Friend WithEvents pictureBox3 As System.Windows.Forms.PictureBox
  Friend WithEvents label6 As System.Windows.Forms.Label
  Private WithEvents txtRegistrationNumber As System.Windows.Forms.TextBox
  Friend WithEvents label9 As System.Windows.Forms.Label
  Friend WithEvents pictureBox4 As System.Windows.Forms.PictureBox
  Friend WithEvents label8 As System.Windows.Forms.Label
  Friend WithEvents pictureBox5 As System.Windows.Forms.PictureBox
  Friend WithEvents label11 As System.Windows.Forms.Label
  Friend WithEvents lblVersionChoiceHeader As System.Windows.Forms.Label
  Friend WithEvents pnl5UserDataLocation As System.Windows.Forms.Panel
  Friend WithEvents pnl7StartInstallation As System.Windows.Forms.Panel
  Friend WithEvents label10 As System.Windows.Forms.Label
  Friend WithEvents pnl6RegistrationNumber As System.Windows.Forms.Panel
  Friend WithEvents pnl4JawsVersionConfirm As System.Windows.Forms.Panel
  Friend WithEvents pnl3JawsVersionChoice As System.Windows.Forms.Panel
  Friend WithEvents pnl2Agreement As System.Windows.Forms.Panel
  Friend WithEvents pbHeaderLogo As System.Windows.Forms.PictureBox
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents rtbAggrementTerms As System.Windows.Forms.RichTextBox
  Friend WithEvents lblQuestion As System.Windows.Forms.Label
  Friend WithEvents pnl1Welcome As System.Windows.Forms.Panel
  Friend WithEvents pbSideLogo As System.Windows.Forms.PictureBox
  Friend WithEvents lblWelcomeText As System.Windows.Forms.Label
  Friend WithEvents lblCaution As System.Windows.Forms.Label
  Friend WithEvents lblWarning As System.Windows.Forms.Label
  Friend WithEvents btnBack As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents btnNext As System.Windows.Forms.Button
  Friend WithEvents pnl8FinishSetup As System.Windows.Forms.Panel
  Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
  Friend WithEvents lblFinishHeader As System.Windows.Forms.Label
  Friend WithEvents txtFinishErrors As System.Windows.Forms.TextBox
  Friend WithEvents pnl2_1InstallationChoice As System.Windows.Forms.Panel
  Friend WithEvents grpChoice As System.Windows.Forms.GroupBox
  Friend WithEvents rdoMagic As System.Windows.Forms.RadioButton
  Friend WithEvents rdoJaws As System.Windows.Forms.RadioButton
  Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
  Friend WithEvents Label12 As System.Windows.Forms.Label

End Class
