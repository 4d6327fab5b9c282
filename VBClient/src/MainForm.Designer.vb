Partial Public Class MainForm
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

	Private richTextBoxLog As System.Windows.Forms.RichTextBox
	Private labelUserName As System.Windows.Forms.Label
	Private labelEndPoint As System.Windows.Forms.Label
	Private labelAccessKey As System.Windows.Forms.Label
   Private groupBoxLookupFlag As System.Windows.Forms.GroupBox
   Private radioButtonSmallFlag As System.Windows.Forms.RadioButton
   Private radioButtonLargeFlag As System.Windows.Forms.RadioButton
   Private buttonLookupFlag As System.Windows.Forms.Button
   Private pictureBoxFlag As System.Windows.Forms.PictureBox
   Private buttonLookupCountry As System.Windows.Forms.Button
   Private groupBoxLookupCountryCode As System.Windows.Forms.GroupBox
   Private groupBoxLookupCountries As System.Windows.Forms.GroupBox
   Private textBoxLookupCountries As System.Windows.Forms.TextBox
   Private groupBoxLookupFullInfo As System.Windows.Forms.GroupBox
   Private textBoxLookupCountry As System.Windows.Forms.TextBox
   Private buttonLookupCountries As System.Windows.Forms.Button
   Private buttonLookupFullInfo As System.Windows.Forms.Button
   Private textBoxLookupFullInfo As System.Windows.Forms.TextBox
   Private labelLookupCountriesInstructions As System.Windows.Forms.Label
   Private groupBoxGetDBVersions As System.Windows.Forms.GroupBox
   Private textBoxLookupFlag As System.Windows.Forms.TextBox
   Private buttonGetDBVersions As System.Windows.Forms.Button
   ''' <summary>
	''' Required designer variable.
	''' </summary>
	Private components As System.ComponentModel.Container = Nothing

	''' <summary>
	''' Clean up any resources being used.
	''' </summary>
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	Private Sub InitializeComponent()
     Me.richTextBoxLog = New System.Windows.Forms.RichTextBox
     Me.labelUserName = New System.Windows.Forms.Label
     Me.labelEndPoint = New System.Windows.Forms.Label
     Me.labelAccessKey = New System.Windows.Forms.Label
     Me.buttonLookupFlag = New System.Windows.Forms.Button
     Me.groupBoxLookupFlag = New System.Windows.Forms.GroupBox
     Me.radioButtonSmallFlag = New System.Windows.Forms.RadioButton
     Me.radioButtonLargeFlag = New System.Windows.Forms.RadioButton
     Me.pictureBoxFlag = New System.Windows.Forms.PictureBox
     Me.textBoxLookupFlag = New System.Windows.Forms.TextBox
     Me.buttonLookupCountry = New System.Windows.Forms.Button
     Me.groupBoxLookupCountryCode = New System.Windows.Forms.GroupBox
     Me.textBoxLookupCountry = New System.Windows.Forms.TextBox
     Me.groupBoxLookupCountries = New System.Windows.Forms.GroupBox
     Me.labelLookupCountriesInstructions = New System.Windows.Forms.Label
     Me.textBoxLookupCountries = New System.Windows.Forms.TextBox
     Me.buttonLookupCountries = New System.Windows.Forms.Button
     Me.groupBoxLookupFullInfo = New System.Windows.Forms.GroupBox
     Me.buttonLookupFullInfo = New System.Windows.Forms.Button
     Me.textBoxLookupFullInfo = New System.Windows.Forms.TextBox
     Me.groupBoxGetDBVersions = New System.Windows.Forms.GroupBox
     Me.buttonGetDBVersions = New System.Windows.Forms.Button
     Me.groupBoxLookupFlag.SuspendLayout()
     Me.groupBoxLookupCountryCode.SuspendLayout()
     Me.groupBoxLookupCountries.SuspendLayout()
     Me.groupBoxLookupFullInfo.SuspendLayout()
     Me.groupBoxGetDBVersions.SuspendLayout()
     Me.SuspendLayout()
     '
     'richTextBoxLog
     '
     Me.richTextBoxLog.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                 Or System.Windows.Forms.AnchorStyles.Left) _
                 Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
     Me.richTextBoxLog.Location = New System.Drawing.Point(0, 190)
     Me.richTextBoxLog.Name = "richTextBoxLog"
     Me.richTextBoxLog.Size = New System.Drawing.Size(592, 176)
     Me.richTextBoxLog.TabIndex = 0
     Me.richTextBoxLog.Text = ""
     '
     'labelUserName
     '
     Me.labelUserName.Location = New System.Drawing.Point(8, 32)
     Me.labelUserName.Name = "labelUserName"
     Me.labelUserName.Size = New System.Drawing.Size(312, 23)
     Me.labelUserName.TabIndex = 2
     Me.labelUserName.Text = "Service user name:     "
     '
     'labelEndPoint
     '
     Me.labelEndPoint.Location = New System.Drawing.Point(8, 8)
     Me.labelEndPoint.Name = "labelEndPoint"
     Me.labelEndPoint.Size = New System.Drawing.Size(432, 23)
     Me.labelEndPoint.TabIndex = 3
     Me.labelEndPoint.Text = "Service end point:     "
     '
     'labelAccessKey
     '
     Me.labelAccessKey.Location = New System.Drawing.Point(8, 56)
     Me.labelAccessKey.Name = "labelAccessKey"
     Me.labelAccessKey.Size = New System.Drawing.Size(312, 23)
     Me.labelAccessKey.TabIndex = 4
     Me.labelAccessKey.Text = "Service access key:   "
     '
     'buttonLookupFlag
     '
     Me.buttonLookupFlag.Location = New System.Drawing.Point(8, 16)
     Me.buttonLookupFlag.Name = "buttonLookupFlag"
     Me.buttonLookupFlag.TabIndex = 6
     Me.buttonLookupFlag.Text = "Search"
     AddHandler Me.buttonLookupFlag.Click, AddressOf Me.buttonLookupFlag_Click
     '
     'groupBoxLookupFlag
     '
     Me.groupBoxLookupFlag.Controls.Add(Me.radioButtonSmallFlag)
     Me.groupBoxLookupFlag.Controls.Add(Me.radioButtonLargeFlag)
     Me.groupBoxLookupFlag.Controls.Add(Me.buttonLookupFlag)
     Me.groupBoxLookupFlag.Controls.Add(Me.pictureBoxFlag)
     Me.groupBoxLookupFlag.Controls.Add(Me.textBoxLookupFlag)
     Me.groupBoxLookupFlag.Location = New System.Drawing.Point(8, 80)
     Me.groupBoxLookupFlag.Name = "groupBoxLookupFlag"
     Me.groupBoxLookupFlag.Size = New System.Drawing.Size(448, 48)
     Me.groupBoxLookupFlag.TabIndex = 7
     Me.groupBoxLookupFlag.TabStop = False
     Me.groupBoxLookupFlag.Text = "Lookup Flag"
     '
     'radioButtonSmallFlag
     '
     Me.radioButtonSmallFlag.Location = New System.Drawing.Point(232, 16)
     Me.radioButtonSmallFlag.Name = "radioButtonSmallFlag"
     Me.radioButtonSmallFlag.Size = New System.Drawing.Size(56, 24)
     Me.radioButtonSmallFlag.TabIndex = 8
     Me.radioButtonSmallFlag.Text = "Small"
     '
     'radioButtonLargeFlag
     '
     Me.radioButtonLargeFlag.Checked = True
     Me.radioButtonLargeFlag.Location = New System.Drawing.Point(304, 16)
     Me.radioButtonLargeFlag.Name = "radioButtonLargeFlag"
     Me.radioButtonLargeFlag.Size = New System.Drawing.Size(56, 24)
     Me.radioButtonLargeFlag.TabIndex = 9
     Me.radioButtonLargeFlag.TabStop = True
     Me.radioButtonLargeFlag.Text = "Large"
     '
     'pictureBoxFlag
     '
     Me.pictureBoxFlag.Location = New System.Drawing.Point(384, 16)
     Me.pictureBoxFlag.Name = "pictureBoxFlag"
     Me.pictureBoxFlag.Size = New System.Drawing.Size(40, 24)
     Me.pictureBoxFlag.TabIndex = 8
     Me.pictureBoxFlag.TabStop = False
     '
     'textBoxLookupFlag
     '
     Me.textBoxLookupFlag.Location = New System.Drawing.Point(96, 16)
     Me.textBoxLookupFlag.Name = "textBoxLookupFlag"
     Me.textBoxLookupFlag.Size = New System.Drawing.Size(120, 20)
     Me.textBoxLookupFlag.TabIndex = 9
     Me.textBoxLookupFlag.Text = ""
     '
     'buttonLookupCountry
     '
     Me.buttonLookupCountry.Location = New System.Drawing.Point(8, 16)
     Me.buttonLookupCountry.Name = "buttonLookupCountry"
     Me.buttonLookupCountry.TabIndex = 8
     Me.buttonLookupCountry.Text = "Search"
     AddHandler Me.buttonLookupCountry.Click, AddressOf Me.buttonLookupCountry_Click
     '
     'groupBoxLookupCountryCode
     '
     Me.groupBoxLookupCountryCode.Controls.Add(Me.textBoxLookupCountry)
     Me.groupBoxLookupCountryCode.Controls.Add(Me.buttonLookupCountry)
     Me.groupBoxLookupCountryCode.Location = New System.Drawing.Point(232, 136)
     Me.groupBoxLookupCountryCode.Name = "groupBoxLookupCountryCode"
     Me.groupBoxLookupCountryCode.Size = New System.Drawing.Size(224, 48)
     Me.groupBoxLookupCountryCode.TabIndex = 9
     Me.groupBoxLookupCountryCode.TabStop = False
     Me.groupBoxLookupCountryCode.Text = "Lookup Country  Code"
     '
     'textBoxLookupCountry
     '
     Me.textBoxLookupCountry.Location = New System.Drawing.Point(96, 16)
     Me.textBoxLookupCountry.Name = "textBoxLookupCountry"
     Me.textBoxLookupCountry.Size = New System.Drawing.Size(120, 20)
     Me.textBoxLookupCountry.TabIndex = 10
     Me.textBoxLookupCountry.Text = ""
     '
     'groupBoxLookupCountries
     '
     Me.groupBoxLookupCountries.Controls.Add(Me.labelLookupCountriesInstructions)
     Me.groupBoxLookupCountries.Controls.Add(Me.textBoxLookupCountries)
     Me.groupBoxLookupCountries.Controls.Add(Me.buttonLookupCountries)
     Me.groupBoxLookupCountries.Location = New System.Drawing.Point(456, 8)
     Me.groupBoxLookupCountries.Name = "groupBoxLookupCountries"
     Me.groupBoxLookupCountries.Size = New System.Drawing.Size(136, 176)
     Me.groupBoxLookupCountries.TabIndex = 10
     Me.groupBoxLookupCountries.TabStop = False
     Me.groupBoxLookupCountries.Text = "Lookup Countries"
     '
     'labelLookupCountriesInstructions
     '
     Me.labelLookupCountriesInstructions.Dock = System.Windows.Forms.DockStyle.Bottom
     Me.labelLookupCountriesInstructions.Location = New System.Drawing.Point(3, 141)
     Me.labelLookupCountriesInstructions.Name = "labelLookupCountriesInstructions"
     Me.labelLookupCountriesInstructions.Size = New System.Drawing.Size(130, 32)
     Me.labelLookupCountriesInstructions.TabIndex = 11
     Me.labelLookupCountriesInstructions.Text = "Enter IP addresses one per line."
     '
     'textBoxLookupCountries
     '
     Me.textBoxLookupCountries.Location = New System.Drawing.Point(8, 48)
     Me.textBoxLookupCountries.Multiline = True
     Me.textBoxLookupCountries.Name = "textBoxLookupCountries"
     Me.textBoxLookupCountries.Size = New System.Drawing.Size(120, 88)
     Me.textBoxLookupCountries.TabIndex = 10
     Me.textBoxLookupCountries.Text = ""
     '
     'buttonLookupCountries
     '
     Me.buttonLookupCountries.Location = New System.Drawing.Point(8, 16)
     Me.buttonLookupCountries.Name = "buttonLookupCountries"
     Me.buttonLookupCountries.TabIndex = 9
     Me.buttonLookupCountries.Text = "Search"
     AddHandler Me.buttonLookupCountries.Click, AddressOf Me.buttonLookupCountries_Click
     '
     'groupBoxLookupFullInfo
     '
     Me.groupBoxLookupFullInfo.Controls.Add(Me.buttonLookupFullInfo)
     Me.groupBoxLookupFullInfo.Controls.Add(Me.textBoxLookupFullInfo)
     Me.groupBoxLookupFullInfo.Location = New System.Drawing.Point(8, 136)
     Me.groupBoxLookupFullInfo.Name = "groupBoxLookupFullInfo"
     Me.groupBoxLookupFullInfo.Size = New System.Drawing.Size(224, 48)
     Me.groupBoxLookupFullInfo.TabIndex = 11
     Me.groupBoxLookupFullInfo.TabStop = False
     Me.groupBoxLookupFullInfo.Text = "Lookup Full Info"
     '
     'buttonLookupFullInfo
     '
     Me.buttonLookupFullInfo.Location = New System.Drawing.Point(8, 16)
     Me.buttonLookupFullInfo.Name = "buttonLookupFullInfo"
     Me.buttonLookupFullInfo.TabIndex = 12
     Me.buttonLookupFullInfo.Text = "Search"
     AddHandler Me.buttonLookupFullInfo.Click, AddressOf Me.buttonLookupFullInfo_Click
     '
     'textBoxLookupFullInfo
     '
     Me.textBoxLookupFullInfo.Location = New System.Drawing.Point(96, 16)
     Me.textBoxLookupFullInfo.Name = "textBoxLookupFullInfo"
     Me.textBoxLookupFullInfo.Size = New System.Drawing.Size(120, 20)
     Me.textBoxLookupFullInfo.TabIndex = 11
     Me.textBoxLookupFullInfo.Text = ""
     '
     'groupBoxGetDBVersions
     '
     Me.groupBoxGetDBVersions.Controls.Add(Me.buttonGetDBVersions)
     Me.groupBoxGetDBVersions.Location = New System.Drawing.Point(344, 32)
     Me.groupBoxGetDBVersions.Name = "groupBoxGetDBVersions"
     Me.groupBoxGetDBVersions.Size = New System.Drawing.Size(112, 48)
     Me.groupBoxGetDBVersions.TabIndex = 12
     Me.groupBoxGetDBVersions.TabStop = False
     Me.groupBoxGetDBVersions.Text = "Get DB Versions"
     '
     'buttonGetDBVersions
     '
     Me.buttonGetDBVersions.Location = New System.Drawing.Point(8, 16)
     Me.buttonGetDBVersions.Name = "buttonGetDBVersions"
     Me.buttonGetDBVersions.TabIndex = 13
     Me.buttonGetDBVersions.Text = "Search"
     AddHandler Me.buttonGetDBVersions.Click, AddressOf Me.buttonGetDBVersions_Click
     '
     'MainForm
     '
     Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
     Me.ClientSize = New System.Drawing.Size(592, 366)
     Me.Controls.Add(Me.groupBoxGetDBVersions)
     Me.Controls.Add(Me.groupBoxLookupFullInfo)
     Me.Controls.Add(Me.groupBoxLookupCountries)
     Me.Controls.Add(Me.groupBoxLookupCountryCode)
     Me.Controls.Add(Me.groupBoxLookupFlag)
     Me.Controls.Add(Me.labelAccessKey)
     Me.Controls.Add(Me.labelEndPoint)
     Me.Controls.Add(Me.labelUserName)
     Me.Controls.Add(Me.richTextBoxLog)
     Me.Name = "MainForm"
     Me.Text = "Jalbevo WhereIs Sample Client"
     Me.groupBoxLookupFlag.ResumeLayout(False)
     Me.groupBoxLookupCountryCode.ResumeLayout(False)
     Me.groupBoxLookupCountries.ResumeLayout(False)
     Me.groupBoxLookupFullInfo.ResumeLayout(False)
     Me.groupBoxGetDBVersions.ResumeLayout(False)
     Me.ResumeLayout(False)
   End Sub

#End Region  'Windows Form Designer generated code

 End Class
