<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgMailboxContactProperties
    Inherits CylaTia.Administration.Console.GenericPropertyPageControl

    'Control overrides dispose to clean up the component list.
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

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Control Designer
    'It can be modified using the Control Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Tabs = New System.Windows.Forms.TabControl()
        Me.GeneralTab = New System.Windows.Forms.TabPage()
        Me.CompanyLabel = New System.Windows.Forms.Label()
        Me.PrimaryEmailLabel = New System.Windows.Forms.Label()
        Me.DisplayNameLabel = New System.Windows.Forms.Label()
        Me.NicknameLabel = New System.Windows.Forms.Label()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.SurnameLabel = New System.Windows.Forms.Label()
        Me.MiddleNameLabel = New System.Windows.Forms.Label()
        Me.FirstNameLabel = New System.Windows.Forms.Label()
        Me.CompanyInput = New System.Windows.Forms.TextBox()
        Me.PrimaryEmailInput = New CylaTia.Administration.Console.RestrictedInputTextBox()
        Me.DisplayNameInput = New CylaTia.Administration.Console.RestrictedInputTextBox()
        Me.NicknameInput = New System.Windows.Forms.TextBox()
        Me.TitleInput = New System.Windows.Forms.TextBox()
        Me.SurnameInput = New System.Windows.Forms.TextBox()
        Me.MiddleNameInput = New System.Windows.Forms.TextBox()
        Me.FirstNameInput = New System.Windows.Forms.TextBox()
        Me.PersonalTab = New System.Windows.Forms.TabPage()
        Me.HomeCountryInput = New System.Windows.Forms.TextBox()
        Me.HomePostcodeInput = New System.Windows.Forms.TextBox()
        Me.HomeStateInput = New System.Windows.Forms.TextBox()
        Me.HomeLocalityInput = New System.Windows.Forms.TextBox()
        Me.MobilePhoneInput = New System.Windows.Forms.TextBox()
        Me.WorkPhoneInput = New System.Windows.Forms.TextBox()
        Me.HomePhoneInput = New System.Windows.Forms.TextBox()
        Me.HomeStreetAddressInput = New System.Windows.Forms.TextBox()
        Me.CountryLabel = New System.Windows.Forms.Label()
        Me.PostcodeLabel = New System.Windows.Forms.Label()
        Me.StateLabel = New System.Windows.Forms.Label()
        Me.LocalityLabel = New System.Windows.Forms.Label()
        Me.MobilePhoneLabel = New System.Windows.Forms.Label()
        Me.WorkPhoneLabel = New System.Windows.Forms.Label()
        Me.HomePhoneLabel = New System.Windows.Forms.Label()
        Me.StreetAddressLabel = New System.Windows.Forms.Label()
        Me.BusinessTab = New System.Windows.Forms.TabPage()
        Me.MessengerLabel = New System.Windows.Forms.Label()
        Me.PagerLabel = New System.Windows.Forms.Label()
        Me.FaxLabel = New System.Windows.Forms.Label()
        Me.HomepageLabel = New System.Windows.Forms.Label()
        Me.AssistantLabel = New System.Windows.Forms.Label()
        Me.JobTitleLabel = New System.Windows.Forms.Label()
        Me.DepartmentLabel = New System.Windows.Forms.Label()
        Me.MessengerInput = New System.Windows.Forms.TextBox()
        Me.PagerInput = New System.Windows.Forms.TextBox()
        Me.FaxInput = New System.Windows.Forms.TextBox()
        Me.HomepageInput = New System.Windows.Forms.TextBox()
        Me.AssistantInput = New System.Windows.Forms.TextBox()
        Me.JobTitleInput = New System.Windows.Forms.TextBox()
        Me.DepartmentInput = New System.Windows.Forms.TextBox()
        Me.Publish = New System.Windows.Forms.CheckBox()
        Me.BusinessStreetAddressLabel = New System.Windows.Forms.Label()
        Me.BusinessLocalityLabel = New System.Windows.Forms.Label()
        Me.BusinessStateLabel = New System.Windows.Forms.Label()
        Me.BusinessPostcodeLabel = New System.Windows.Forms.Label()
        Me.BusinessCountryLabel = New System.Windows.Forms.Label()
        Me.BusinessStreetAddressInput = New System.Windows.Forms.TextBox()
        Me.BusinessLocalityInput = New System.Windows.Forms.TextBox()
        Me.BusinessStateInput = New System.Windows.Forms.TextBox()
        Me.BusinessPostcodeInput = New System.Windows.Forms.TextBox()
        Me.BusinessCountryInput = New System.Windows.Forms.TextBox()
        Me.OtherTab = New System.Windows.Forms.TabPage()
        Me.OtherCountryInput = New System.Windows.Forms.TextBox()
        Me.OtherPostcodeInput = New System.Windows.Forms.TextBox()
        Me.OtherStateInput = New System.Windows.Forms.TextBox()
        Me.OtherLocalityInput = New System.Windows.Forms.TextBox()
        Me.OtherStreetAddressInput = New System.Windows.Forms.TextBox()
        Me.OtherCountryLabel = New System.Windows.Forms.Label()
        Me.OtherPostcodeLabel = New System.Windows.Forms.Label()
        Me.OtherStateLabel = New System.Windows.Forms.Label()
        Me.OtherLocalityLabel = New System.Windows.Forms.Label()
        Me.OtherStreetAddressLabel = New System.Windows.Forms.Label()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tabs.SuspendLayout()
        Me.GeneralTab.SuspendLayout()
        Me.PersonalTab.SuspendLayout()
        Me.BusinessTab.SuspendLayout()
        Me.OtherTab.SuspendLayout()
        Me.SuspendLayout()
        '
        'Tabs
        '
        Me.Tabs.Controls.Add(Me.GeneralTab)
        Me.Tabs.Controls.Add(Me.PersonalTab)
        Me.Tabs.Controls.Add(Me.BusinessTab)
        Me.Tabs.Controls.Add(Me.OtherTab)
        Me.Tabs.Location = New System.Drawing.Point(4, 4)
        Me.Tabs.Name = "Tabs"
        Me.Tabs.SelectedIndex = 0
        Me.Tabs.Size = New System.Drawing.Size(311, 376)
        Me.Tabs.TabIndex = 0
        '
        'GeneralTab
        '
        Me.GeneralTab.Controls.Add(Me.CompanyLabel)
        Me.GeneralTab.Controls.Add(Me.PrimaryEmailLabel)
        Me.GeneralTab.Controls.Add(Me.DisplayNameLabel)
        Me.GeneralTab.Controls.Add(Me.NicknameLabel)
        Me.GeneralTab.Controls.Add(Me.TitleLabel)
        Me.GeneralTab.Controls.Add(Me.SurnameLabel)
        Me.GeneralTab.Controls.Add(Me.MiddleNameLabel)
        Me.GeneralTab.Controls.Add(Me.FirstNameLabel)
        Me.GeneralTab.Controls.Add(Me.CompanyInput)
        Me.GeneralTab.Controls.Add(Me.PrimaryEmailInput)
        Me.GeneralTab.Controls.Add(Me.DisplayNameInput)
        Me.GeneralTab.Controls.Add(Me.NicknameInput)
        Me.GeneralTab.Controls.Add(Me.TitleInput)
        Me.GeneralTab.Controls.Add(Me.SurnameInput)
        Me.GeneralTab.Controls.Add(Me.MiddleNameInput)
        Me.GeneralTab.Controls.Add(Me.FirstNameInput)
        Me.GeneralTab.Location = New System.Drawing.Point(4, 22)
        Me.GeneralTab.Name = "GeneralTab"
        Me.GeneralTab.Size = New System.Drawing.Size(303, 350)
        Me.GeneralTab.TabIndex = 3
        Me.GeneralTab.Text = "General"
        Me.GeneralTab.UseVisualStyleBackColor = True
        '
        'CompanyLabel
        '
        Me.CompanyLabel.AutoSize = True
        Me.CompanyLabel.Location = New System.Drawing.Point(3, 219)
        Me.CompanyLabel.Name = "CompanyLabel"
        Me.CompanyLabel.Size = New System.Drawing.Size(54, 13)
        Me.CompanyLabel.TabIndex = 15
        Me.CompanyLabel.Text = "Company:"
        '
        'PrimaryEmailLabel
        '
        Me.PrimaryEmailLabel.AutoSize = True
        Me.PrimaryEmailLabel.Location = New System.Drawing.Point(3, 190)
        Me.PrimaryEmailLabel.Name = "PrimaryEmailLabel"
        Me.PrimaryEmailLabel.Size = New System.Drawing.Size(76, 13)
        Me.PrimaryEmailLabel.TabIndex = 14
        Me.PrimaryEmailLabel.Text = "Primary E-Mail:"
        '
        'DisplayNameLabel
        '
        Me.DisplayNameLabel.AutoSize = True
        Me.DisplayNameLabel.Location = New System.Drawing.Point(3, 161)
        Me.DisplayNameLabel.Name = "DisplayNameLabel"
        Me.DisplayNameLabel.Size = New System.Drawing.Size(75, 13)
        Me.DisplayNameLabel.TabIndex = 13
        Me.DisplayNameLabel.Text = "Display Name:"
        '
        'NicknameLabel
        '
        Me.NicknameLabel.AutoSize = True
        Me.NicknameLabel.Location = New System.Drawing.Point(3, 132)
        Me.NicknameLabel.Name = "NicknameLabel"
        Me.NicknameLabel.Size = New System.Drawing.Size(58, 13)
        Me.NicknameLabel.TabIndex = 12
        Me.NicknameLabel.Text = "Nickname:"
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Location = New System.Drawing.Point(3, 103)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(30, 13)
        Me.TitleLabel.TabIndex = 11
        Me.TitleLabel.Text = "Title:"
        '
        'SurnameLabel
        '
        Me.SurnameLabel.AutoSize = True
        Me.SurnameLabel.Location = New System.Drawing.Point(3, 74)
        Me.SurnameLabel.Name = "SurnameLabel"
        Me.SurnameLabel.Size = New System.Drawing.Size(52, 13)
        Me.SurnameLabel.TabIndex = 10
        Me.SurnameLabel.Text = "Surname:"
        '
        'MiddleNameLabel
        '
        Me.MiddleNameLabel.AutoSize = True
        Me.MiddleNameLabel.Location = New System.Drawing.Point(3, 45)
        Me.MiddleNameLabel.Name = "MiddleNameLabel"
        Me.MiddleNameLabel.Size = New System.Drawing.Size(72, 13)
        Me.MiddleNameLabel.TabIndex = 9
        Me.MiddleNameLabel.Text = "Middle Name:"
        '
        'FirstNameLabel
        '
        Me.FirstNameLabel.AutoSize = True
        Me.FirstNameLabel.Location = New System.Drawing.Point(3, 16)
        Me.FirstNameLabel.Name = "FirstNameLabel"
        Me.FirstNameLabel.Size = New System.Drawing.Size(60, 13)
        Me.FirstNameLabel.TabIndex = 8
        Me.FirstNameLabel.Text = "First Name:"
        '
        'CompanyInput
        '
        Me.CompanyInput.Location = New System.Drawing.Point(94, 216)
        Me.CompanyInput.Name = "CompanyInput"
        Me.CompanyInput.Size = New System.Drawing.Size(200, 20)
        Me.CompanyInput.TabIndex = 7
        '
        'PrimaryEmailInput
        '
        Me.PrimaryEmailInput.ErrorProvider = Nothing
        Me.PrimaryEmailInput.Location = New System.Drawing.Point(94, 187)
        Me.PrimaryEmailInput.MaximumValue = Nothing
        Me.PrimaryEmailInput.MinimumValue = Nothing
        Me.PrimaryEmailInput.Name = "PrimaryEmailInput"
        Me.PrimaryEmailInput.RestrictionFunction = Nothing
        Me.PrimaryEmailInput.Size = New System.Drawing.Size(200, 20)
        Me.PrimaryEmailInput.TabIndex = 6
        '
        'DisplayNameInput
        '
        Me.DisplayNameInput.ErrorProvider = Nothing
        Me.DisplayNameInput.Location = New System.Drawing.Point(94, 158)
        Me.DisplayNameInput.MaximumValue = Nothing
        Me.DisplayNameInput.MinimumValue = Nothing
        Me.DisplayNameInput.Name = "DisplayNameInput"
        Me.DisplayNameInput.RestrictionFunction = Nothing
        Me.DisplayNameInput.Size = New System.Drawing.Size(200, 20)
        Me.DisplayNameInput.TabIndex = 5
        '
        'NicknameInput
        '
        Me.NicknameInput.Location = New System.Drawing.Point(94, 129)
        Me.NicknameInput.Name = "NicknameInput"
        Me.NicknameInput.Size = New System.Drawing.Size(200, 20)
        Me.NicknameInput.TabIndex = 4
        '
        'TitleInput
        '
        Me.TitleInput.Location = New System.Drawing.Point(94, 100)
        Me.TitleInput.Name = "TitleInput"
        Me.TitleInput.Size = New System.Drawing.Size(200, 20)
        Me.TitleInput.TabIndex = 3
        '
        'SurnameInput
        '
        Me.SurnameInput.Location = New System.Drawing.Point(94, 71)
        Me.SurnameInput.Name = "SurnameInput"
        Me.SurnameInput.Size = New System.Drawing.Size(200, 20)
        Me.SurnameInput.TabIndex = 2
        '
        'MiddleNameInput
        '
        Me.MiddleNameInput.Location = New System.Drawing.Point(94, 42)
        Me.MiddleNameInput.Name = "MiddleNameInput"
        Me.MiddleNameInput.Size = New System.Drawing.Size(200, 20)
        Me.MiddleNameInput.TabIndex = 1
        '
        'FirstNameInput
        '
        Me.FirstNameInput.Location = New System.Drawing.Point(94, 13)
        Me.FirstNameInput.Name = "FirstNameInput"
        Me.FirstNameInput.Size = New System.Drawing.Size(200, 20)
        Me.FirstNameInput.TabIndex = 0
        '
        'PersonalTab
        '
        Me.PersonalTab.Controls.Add(Me.HomeCountryInput)
        Me.PersonalTab.Controls.Add(Me.HomePostcodeInput)
        Me.PersonalTab.Controls.Add(Me.HomeStateInput)
        Me.PersonalTab.Controls.Add(Me.HomeLocalityInput)
        Me.PersonalTab.Controls.Add(Me.MobilePhoneInput)
        Me.PersonalTab.Controls.Add(Me.WorkPhoneInput)
        Me.PersonalTab.Controls.Add(Me.HomePhoneInput)
        Me.PersonalTab.Controls.Add(Me.HomeStreetAddressInput)
        Me.PersonalTab.Controls.Add(Me.CountryLabel)
        Me.PersonalTab.Controls.Add(Me.PostcodeLabel)
        Me.PersonalTab.Controls.Add(Me.StateLabel)
        Me.PersonalTab.Controls.Add(Me.LocalityLabel)
        Me.PersonalTab.Controls.Add(Me.MobilePhoneLabel)
        Me.PersonalTab.Controls.Add(Me.WorkPhoneLabel)
        Me.PersonalTab.Controls.Add(Me.HomePhoneLabel)
        Me.PersonalTab.Controls.Add(Me.StreetAddressLabel)
        Me.PersonalTab.Location = New System.Drawing.Point(4, 22)
        Me.PersonalTab.Name = "PersonalTab"
        Me.PersonalTab.Padding = New System.Windows.Forms.Padding(3)
        Me.PersonalTab.Size = New System.Drawing.Size(303, 350)
        Me.PersonalTab.TabIndex = 0
        Me.PersonalTab.Text = "Personal"
        Me.PersonalTab.UseVisualStyleBackColor = True
        '
        'HomeCountryInput
        '
        Me.HomeCountryInput.Location = New System.Drawing.Point(94, 216)
        Me.HomeCountryInput.Name = "HomeCountryInput"
        Me.HomeCountryInput.Size = New System.Drawing.Size(200, 20)
        Me.HomeCountryInput.TabIndex = 15
        '
        'HomePostcodeInput
        '
        Me.HomePostcodeInput.Location = New System.Drawing.Point(94, 187)
        Me.HomePostcodeInput.Name = "HomePostcodeInput"
        Me.HomePostcodeInput.Size = New System.Drawing.Size(200, 20)
        Me.HomePostcodeInput.TabIndex = 14
        '
        'HomeStateInput
        '
        Me.HomeStateInput.Location = New System.Drawing.Point(94, 158)
        Me.HomeStateInput.Name = "HomeStateInput"
        Me.HomeStateInput.Size = New System.Drawing.Size(200, 20)
        Me.HomeStateInput.TabIndex = 13
        '
        'HomeLocalityInput
        '
        Me.HomeLocalityInput.Location = New System.Drawing.Point(94, 129)
        Me.HomeLocalityInput.Name = "HomeLocalityInput"
        Me.HomeLocalityInput.Size = New System.Drawing.Size(200, 20)
        Me.HomeLocalityInput.TabIndex = 12
        '
        'MobilePhoneInput
        '
        Me.MobilePhoneInput.Location = New System.Drawing.Point(94, 100)
        Me.MobilePhoneInput.Name = "MobilePhoneInput"
        Me.MobilePhoneInput.Size = New System.Drawing.Size(200, 20)
        Me.MobilePhoneInput.TabIndex = 11
        '
        'WorkPhoneInput
        '
        Me.WorkPhoneInput.Location = New System.Drawing.Point(94, 71)
        Me.WorkPhoneInput.Name = "WorkPhoneInput"
        Me.WorkPhoneInput.Size = New System.Drawing.Size(200, 20)
        Me.WorkPhoneInput.TabIndex = 10
        '
        'HomePhoneInput
        '
        Me.HomePhoneInput.Location = New System.Drawing.Point(94, 42)
        Me.HomePhoneInput.Name = "HomePhoneInput"
        Me.HomePhoneInput.Size = New System.Drawing.Size(200, 20)
        Me.HomePhoneInput.TabIndex = 9
        '
        'HomeStreetAddressInput
        '
        Me.HomeStreetAddressInput.Location = New System.Drawing.Point(94, 13)
        Me.HomeStreetAddressInput.Name = "HomeStreetAddressInput"
        Me.HomeStreetAddressInput.Size = New System.Drawing.Size(200, 20)
        Me.HomeStreetAddressInput.TabIndex = 8
        '
        'CountryLabel
        '
        Me.CountryLabel.AutoSize = True
        Me.CountryLabel.Location = New System.Drawing.Point(6, 219)
        Me.CountryLabel.Name = "CountryLabel"
        Me.CountryLabel.Size = New System.Drawing.Size(46, 13)
        Me.CountryLabel.TabIndex = 7
        Me.CountryLabel.Text = "Country:"
        '
        'PostcodeLabel
        '
        Me.PostcodeLabel.AutoSize = True
        Me.PostcodeLabel.Location = New System.Drawing.Point(6, 190)
        Me.PostcodeLabel.Name = "PostcodeLabel"
        Me.PostcodeLabel.Size = New System.Drawing.Size(55, 13)
        Me.PostcodeLabel.TabIndex = 6
        Me.PostcodeLabel.Text = "Postcode:"
        '
        'StateLabel
        '
        Me.StateLabel.AutoSize = True
        Me.StateLabel.Location = New System.Drawing.Point(6, 161)
        Me.StateLabel.Name = "StateLabel"
        Me.StateLabel.Size = New System.Drawing.Size(35, 13)
        Me.StateLabel.TabIndex = 5
        Me.StateLabel.Text = "State:"
        '
        'LocalityLabel
        '
        Me.LocalityLabel.AutoSize = True
        Me.LocalityLabel.Location = New System.Drawing.Point(6, 132)
        Me.LocalityLabel.Name = "LocalityLabel"
        Me.LocalityLabel.Size = New System.Drawing.Size(46, 13)
        Me.LocalityLabel.TabIndex = 4
        Me.LocalityLabel.Text = "Locality:"
        '
        'MobilePhoneLabel
        '
        Me.MobilePhoneLabel.AutoSize = True
        Me.MobilePhoneLabel.Location = New System.Drawing.Point(6, 103)
        Me.MobilePhoneLabel.Name = "MobilePhoneLabel"
        Me.MobilePhoneLabel.Size = New System.Drawing.Size(81, 13)
        Me.MobilePhoneLabel.TabIndex = 3
        Me.MobilePhoneLabel.Text = "Phone (Mobile):"
        '
        'WorkPhoneLabel
        '
        Me.WorkPhoneLabel.AutoSize = True
        Me.WorkPhoneLabel.Location = New System.Drawing.Point(6, 74)
        Me.WorkPhoneLabel.Name = "WorkPhoneLabel"
        Me.WorkPhoneLabel.Size = New System.Drawing.Size(76, 13)
        Me.WorkPhoneLabel.TabIndex = 2
        Me.WorkPhoneLabel.Text = "Phone (Work):"
        '
        'HomePhoneLabel
        '
        Me.HomePhoneLabel.AutoSize = True
        Me.HomePhoneLabel.Location = New System.Drawing.Point(6, 45)
        Me.HomePhoneLabel.Name = "HomePhoneLabel"
        Me.HomePhoneLabel.Size = New System.Drawing.Size(78, 13)
        Me.HomePhoneLabel.TabIndex = 1
        Me.HomePhoneLabel.Text = "Phone (Home):"
        '
        'StreetAddressLabel
        '
        Me.StreetAddressLabel.AutoSize = True
        Me.StreetAddressLabel.Location = New System.Drawing.Point(6, 16)
        Me.StreetAddressLabel.Name = "StreetAddressLabel"
        Me.StreetAddressLabel.Size = New System.Drawing.Size(79, 13)
        Me.StreetAddressLabel.TabIndex = 0
        Me.StreetAddressLabel.Text = "Street Address:"
        '
        'BusinessTab
        '
        Me.BusinessTab.Controls.Add(Me.BusinessCountryInput)
        Me.BusinessTab.Controls.Add(Me.BusinessPostcodeInput)
        Me.BusinessTab.Controls.Add(Me.BusinessStateInput)
        Me.BusinessTab.Controls.Add(Me.BusinessLocalityInput)
        Me.BusinessTab.Controls.Add(Me.BusinessStreetAddressInput)
        Me.BusinessTab.Controls.Add(Me.BusinessCountryLabel)
        Me.BusinessTab.Controls.Add(Me.BusinessPostcodeLabel)
        Me.BusinessTab.Controls.Add(Me.BusinessStateLabel)
        Me.BusinessTab.Controls.Add(Me.BusinessLocalityLabel)
        Me.BusinessTab.Controls.Add(Me.BusinessStreetAddressLabel)
        Me.BusinessTab.Controls.Add(Me.MessengerLabel)
        Me.BusinessTab.Controls.Add(Me.PagerLabel)
        Me.BusinessTab.Controls.Add(Me.FaxLabel)
        Me.BusinessTab.Controls.Add(Me.HomepageLabel)
        Me.BusinessTab.Controls.Add(Me.AssistantLabel)
        Me.BusinessTab.Controls.Add(Me.JobTitleLabel)
        Me.BusinessTab.Controls.Add(Me.DepartmentLabel)
        Me.BusinessTab.Controls.Add(Me.MessengerInput)
        Me.BusinessTab.Controls.Add(Me.PagerInput)
        Me.BusinessTab.Controls.Add(Me.FaxInput)
        Me.BusinessTab.Controls.Add(Me.HomepageInput)
        Me.BusinessTab.Controls.Add(Me.AssistantInput)
        Me.BusinessTab.Controls.Add(Me.JobTitleInput)
        Me.BusinessTab.Controls.Add(Me.DepartmentInput)
        Me.BusinessTab.Location = New System.Drawing.Point(4, 22)
        Me.BusinessTab.Name = "BusinessTab"
        Me.BusinessTab.Size = New System.Drawing.Size(303, 350)
        Me.BusinessTab.TabIndex = 2
        Me.BusinessTab.Text = "Business"
        Me.BusinessTab.UseVisualStyleBackColor = True
        '
        'MessengerLabel
        '
        Me.MessengerLabel.AutoSize = True
        Me.MessengerLabel.Location = New System.Drawing.Point(3, 184)
        Me.MessengerLabel.Name = "MessengerLabel"
        Me.MessengerLabel.Size = New System.Drawing.Size(62, 13)
        Me.MessengerLabel.TabIndex = 13
        Me.MessengerLabel.Text = "Messenger:"
        '
        'PagerLabel
        '
        Me.PagerLabel.AutoSize = True
        Me.PagerLabel.Location = New System.Drawing.Point(3, 156)
        Me.PagerLabel.Name = "PagerLabel"
        Me.PagerLabel.Size = New System.Drawing.Size(38, 13)
        Me.PagerLabel.TabIndex = 12
        Me.PagerLabel.Text = "Pager:"
        '
        'FaxLabel
        '
        Me.FaxLabel.AutoSize = True
        Me.FaxLabel.Location = New System.Drawing.Point(3, 128)
        Me.FaxLabel.Name = "FaxLabel"
        Me.FaxLabel.Size = New System.Drawing.Size(67, 13)
        Me.FaxLabel.TabIndex = 11
        Me.FaxLabel.Text = "Phone (Fax):"
        '
        'HomepageLabel
        '
        Me.HomepageLabel.AutoSize = True
        Me.HomepageLabel.Location = New System.Drawing.Point(3, 100)
        Me.HomepageLabel.Name = "HomepageLabel"
        Me.HomepageLabel.Size = New System.Drawing.Size(62, 13)
        Me.HomepageLabel.TabIndex = 10
        Me.HomepageLabel.Text = "Homepage:"
        '
        'AssistantLabel
        '
        Me.AssistantLabel.AutoSize = True
        Me.AssistantLabel.Location = New System.Drawing.Point(3, 72)
        Me.AssistantLabel.Name = "AssistantLabel"
        Me.AssistantLabel.Size = New System.Drawing.Size(52, 13)
        Me.AssistantLabel.TabIndex = 9
        Me.AssistantLabel.Text = "Assistant:"
        '
        'JobTitleLabel
        '
        Me.JobTitleLabel.AutoSize = True
        Me.JobTitleLabel.Location = New System.Drawing.Point(3, 44)
        Me.JobTitleLabel.Name = "JobTitleLabel"
        Me.JobTitleLabel.Size = New System.Drawing.Size(50, 13)
        Me.JobTitleLabel.TabIndex = 8
        Me.JobTitleLabel.Text = "Job Title:"
        '
        'DepartmentLabel
        '
        Me.DepartmentLabel.AutoSize = True
        Me.DepartmentLabel.Location = New System.Drawing.Point(3, 16)
        Me.DepartmentLabel.Name = "DepartmentLabel"
        Me.DepartmentLabel.Size = New System.Drawing.Size(65, 13)
        Me.DepartmentLabel.TabIndex = 7
        Me.DepartmentLabel.Text = "Department:"
        '
        'MessengerInput
        '
        Me.MessengerInput.Location = New System.Drawing.Point(94, 181)
        Me.MessengerInput.Name = "MessengerInput"
        Me.MessengerInput.Size = New System.Drawing.Size(200, 20)
        Me.MessengerInput.TabIndex = 6
        '
        'PagerInput
        '
        Me.PagerInput.Location = New System.Drawing.Point(94, 153)
        Me.PagerInput.Name = "PagerInput"
        Me.PagerInput.Size = New System.Drawing.Size(200, 20)
        Me.PagerInput.TabIndex = 5
        '
        'FaxInput
        '
        Me.FaxInput.Location = New System.Drawing.Point(94, 125)
        Me.FaxInput.Name = "FaxInput"
        Me.FaxInput.Size = New System.Drawing.Size(200, 20)
        Me.FaxInput.TabIndex = 4
        '
        'HomepageInput
        '
        Me.HomepageInput.Location = New System.Drawing.Point(94, 97)
        Me.HomepageInput.Name = "HomepageInput"
        Me.HomepageInput.Size = New System.Drawing.Size(200, 20)
        Me.HomepageInput.TabIndex = 3
        '
        'AssistantInput
        '
        Me.AssistantInput.Location = New System.Drawing.Point(94, 69)
        Me.AssistantInput.Name = "AssistantInput"
        Me.AssistantInput.Size = New System.Drawing.Size(200, 20)
        Me.AssistantInput.TabIndex = 2
        '
        'JobTitleInput
        '
        Me.JobTitleInput.Location = New System.Drawing.Point(94, 41)
        Me.JobTitleInput.Name = "JobTitleInput"
        Me.JobTitleInput.Size = New System.Drawing.Size(200, 20)
        Me.JobTitleInput.TabIndex = 1
        '
        'DepartmentInput
        '
        Me.DepartmentInput.Location = New System.Drawing.Point(94, 13)
        Me.DepartmentInput.Name = "DepartmentInput"
        Me.DepartmentInput.Size = New System.Drawing.Size(200, 20)
        Me.DepartmentInput.TabIndex = 0
        '
        'Publish
        '
        Me.Publish.AutoSize = True
        Me.Publish.Location = New System.Drawing.Point(8, 386)
        Me.Publish.Name = "Publish"
        Me.Publish.Size = New System.Drawing.Size(149, 17)
        Me.Publish.TabIndex = 1
        Me.Publish.Text = "Publish in Global Directory"
        '
        'BusinessStreetAddressLabel
        '
        Me.BusinessStreetAddressLabel.AutoSize = True
        Me.BusinessStreetAddressLabel.Location = New System.Drawing.Point(3, 212)
        Me.BusinessStreetAddressLabel.Name = "BusinessStreetAddressLabel"
        Me.BusinessStreetAddressLabel.Size = New System.Drawing.Size(79, 13)
        Me.BusinessStreetAddressLabel.TabIndex = 14
        Me.BusinessStreetAddressLabel.Text = "Street Address:"
        '
        'BusinessLocalityLabel
        '
        Me.BusinessLocalityLabel.AutoSize = True
        Me.BusinessLocalityLabel.Location = New System.Drawing.Point(3, 240)
        Me.BusinessLocalityLabel.Name = "BusinessLocalityLabel"
        Me.BusinessLocalityLabel.Size = New System.Drawing.Size(46, 13)
        Me.BusinessLocalityLabel.TabIndex = 15
        Me.BusinessLocalityLabel.Text = "Locality:"
        '
        'BusinessStateLabel
        '
        Me.BusinessStateLabel.AutoSize = True
        Me.BusinessStateLabel.Location = New System.Drawing.Point(3, 268)
        Me.BusinessStateLabel.Name = "BusinessStateLabel"
        Me.BusinessStateLabel.Size = New System.Drawing.Size(35, 13)
        Me.BusinessStateLabel.TabIndex = 16
        Me.BusinessStateLabel.Text = "State:"
        '
        'BusinessPostcodeLabel
        '
        Me.BusinessPostcodeLabel.AutoSize = True
        Me.BusinessPostcodeLabel.Location = New System.Drawing.Point(3, 296)
        Me.BusinessPostcodeLabel.Name = "BusinessPostcodeLabel"
        Me.BusinessPostcodeLabel.Size = New System.Drawing.Size(55, 13)
        Me.BusinessPostcodeLabel.TabIndex = 17
        Me.BusinessPostcodeLabel.Text = "Postcode:"
        '
        'BusinessCountryLabel
        '
        Me.BusinessCountryLabel.AutoSize = True
        Me.BusinessCountryLabel.Location = New System.Drawing.Point(3, 324)
        Me.BusinessCountryLabel.Name = "BusinessCountryLabel"
        Me.BusinessCountryLabel.Size = New System.Drawing.Size(46, 13)
        Me.BusinessCountryLabel.TabIndex = 18
        Me.BusinessCountryLabel.Text = "Country:"
        '
        'BusinessStreetAddressInput
        '
        Me.BusinessStreetAddressInput.Location = New System.Drawing.Point(94, 209)
        Me.BusinessStreetAddressInput.Name = "BusinessStreetAddressInput"
        Me.BusinessStreetAddressInput.Size = New System.Drawing.Size(200, 20)
        Me.BusinessStreetAddressInput.TabIndex = 19
        '
        'BusinessLocalityInput
        '
        Me.BusinessLocalityInput.Location = New System.Drawing.Point(94, 237)
        Me.BusinessLocalityInput.Name = "BusinessLocalityInput"
        Me.BusinessLocalityInput.Size = New System.Drawing.Size(200, 20)
        Me.BusinessLocalityInput.TabIndex = 20
        '
        'BusinessStateInput
        '
        Me.BusinessStateInput.Location = New System.Drawing.Point(94, 265)
        Me.BusinessStateInput.Name = "BusinessStateInput"
        Me.BusinessStateInput.Size = New System.Drawing.Size(200, 20)
        Me.BusinessStateInput.TabIndex = 21
        '
        'BusinessPostcodeInput
        '
        Me.BusinessPostcodeInput.Location = New System.Drawing.Point(94, 293)
        Me.BusinessPostcodeInput.Name = "BusinessPostcodeInput"
        Me.BusinessPostcodeInput.Size = New System.Drawing.Size(200, 20)
        Me.BusinessPostcodeInput.TabIndex = 22
        '
        'BusinessCountryInput
        '
        Me.BusinessCountryInput.Location = New System.Drawing.Point(94, 321)
        Me.BusinessCountryInput.Name = "BusinessCountryInput"
        Me.BusinessCountryInput.Size = New System.Drawing.Size(200, 20)
        Me.BusinessCountryInput.TabIndex = 23
        '
        'OtherTab
        '
        Me.OtherTab.Controls.Add(Me.OtherCountryInput)
        Me.OtherTab.Controls.Add(Me.OtherPostcodeInput)
        Me.OtherTab.Controls.Add(Me.OtherStateInput)
        Me.OtherTab.Controls.Add(Me.OtherLocalityInput)
        Me.OtherTab.Controls.Add(Me.OtherStreetAddressInput)
        Me.OtherTab.Controls.Add(Me.OtherCountryLabel)
        Me.OtherTab.Controls.Add(Me.OtherPostcodeLabel)
        Me.OtherTab.Controls.Add(Me.OtherStateLabel)
        Me.OtherTab.Controls.Add(Me.OtherLocalityLabel)
        Me.OtherTab.Controls.Add(Me.OtherStreetAddressLabel)
        Me.OtherTab.Location = New System.Drawing.Point(4, 22)
        Me.OtherTab.Name = "OtherTab"
        Me.OtherTab.Padding = New System.Windows.Forms.Padding(3)
        Me.OtherTab.Size = New System.Drawing.Size(303, 350)
        Me.OtherTab.TabIndex = 4
        Me.OtherTab.Text = "Other"
        Me.OtherTab.UseVisualStyleBackColor = True
        '
        'OtherCountryInput
        '
        Me.OtherCountryInput.Location = New System.Drawing.Point(94, 125)
        Me.OtherCountryInput.Name = "OtherCountryInput"
        Me.OtherCountryInput.Size = New System.Drawing.Size(200, 20)
        Me.OtherCountryInput.TabIndex = 33
        '
        'OtherPostcodeInput
        '
        Me.OtherPostcodeInput.Location = New System.Drawing.Point(94, 97)
        Me.OtherPostcodeInput.Name = "OtherPostcodeInput"
        Me.OtherPostcodeInput.Size = New System.Drawing.Size(200, 20)
        Me.OtherPostcodeInput.TabIndex = 32
        '
        'OtherStateInput
        '
        Me.OtherStateInput.Location = New System.Drawing.Point(94, 69)
        Me.OtherStateInput.Name = "OtherStateInput"
        Me.OtherStateInput.Size = New System.Drawing.Size(200, 20)
        Me.OtherStateInput.TabIndex = 31
        '
        'OtherLocalityInput
        '
        Me.OtherLocalityInput.Location = New System.Drawing.Point(94, 41)
        Me.OtherLocalityInput.Name = "OtherLocalityInput"
        Me.OtherLocalityInput.Size = New System.Drawing.Size(200, 20)
        Me.OtherLocalityInput.TabIndex = 30
        '
        'OtherStreetAddressInput
        '
        Me.OtherStreetAddressInput.Location = New System.Drawing.Point(94, 13)
        Me.OtherStreetAddressInput.Name = "OtherStreetAddressInput"
        Me.OtherStreetAddressInput.Size = New System.Drawing.Size(200, 20)
        Me.OtherStreetAddressInput.TabIndex = 29
        '
        'OtherCountryLabel
        '
        Me.OtherCountryLabel.AutoSize = True
        Me.OtherCountryLabel.Location = New System.Drawing.Point(3, 128)
        Me.OtherCountryLabel.Name = "OtherCountryLabel"
        Me.OtherCountryLabel.Size = New System.Drawing.Size(46, 13)
        Me.OtherCountryLabel.TabIndex = 28
        Me.OtherCountryLabel.Text = "Country:"
        '
        'OtherPostcodeLabel
        '
        Me.OtherPostcodeLabel.AutoSize = True
        Me.OtherPostcodeLabel.Location = New System.Drawing.Point(3, 100)
        Me.OtherPostcodeLabel.Name = "OtherPostcodeLabel"
        Me.OtherPostcodeLabel.Size = New System.Drawing.Size(55, 13)
        Me.OtherPostcodeLabel.TabIndex = 27
        Me.OtherPostcodeLabel.Text = "Postcode:"
        '
        'OtherStateLabel
        '
        Me.OtherStateLabel.AutoSize = True
        Me.OtherStateLabel.Location = New System.Drawing.Point(3, 72)
        Me.OtherStateLabel.Name = "OtherStateLabel"
        Me.OtherStateLabel.Size = New System.Drawing.Size(35, 13)
        Me.OtherStateLabel.TabIndex = 26
        Me.OtherStateLabel.Text = "State:"
        '
        'OtherLocalityLabel
        '
        Me.OtherLocalityLabel.AutoSize = True
        Me.OtherLocalityLabel.Location = New System.Drawing.Point(3, 44)
        Me.OtherLocalityLabel.Name = "OtherLocalityLabel"
        Me.OtherLocalityLabel.Size = New System.Drawing.Size(46, 13)
        Me.OtherLocalityLabel.TabIndex = 25
        Me.OtherLocalityLabel.Text = "Locality:"
        '
        'OtherStreetAddressLabel
        '
        Me.OtherStreetAddressLabel.AutoSize = True
        Me.OtherStreetAddressLabel.Location = New System.Drawing.Point(3, 16)
        Me.OtherStreetAddressLabel.Name = "OtherStreetAddressLabel"
        Me.OtherStreetAddressLabel.Size = New System.Drawing.Size(79, 13)
        Me.OtherStreetAddressLabel.TabIndex = 24
        Me.OtherStreetAddressLabel.Text = "Street Address:"
        '
        'ppgMailboxContactProperties
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Publish)
        Me.Controls.Add(Me.Tabs)
        Me.Name = "ppgMailboxContactProperties"
        Me.Size = New System.Drawing.Size(320, 406)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tabs.ResumeLayout(False)
        Me.GeneralTab.ResumeLayout(False)
        Me.GeneralTab.PerformLayout()
        Me.PersonalTab.ResumeLayout(False)
        Me.PersonalTab.PerformLayout()
        Me.BusinessTab.ResumeLayout(False)
        Me.BusinessTab.PerformLayout()
        Me.OtherTab.ResumeLayout(False)
        Me.OtherTab.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Tabs As System.Windows.Forms.TabControl
    Friend WithEvents PersonalTab As System.Windows.Forms.TabPage
    Friend WithEvents MobilePhoneLabel As System.Windows.Forms.Label
    Friend WithEvents WorkPhoneLabel As System.Windows.Forms.Label
    Friend WithEvents HomePhoneLabel As System.Windows.Forms.Label
    Friend WithEvents StreetAddressLabel As System.Windows.Forms.Label
    Friend WithEvents BusinessTab As System.Windows.Forms.TabPage
    Friend WithEvents HomeCountryInput As System.Windows.Forms.TextBox
    Friend WithEvents HomePostcodeInput As System.Windows.Forms.TextBox
    Friend WithEvents HomeStateInput As System.Windows.Forms.TextBox
    Friend WithEvents HomeLocalityInput As System.Windows.Forms.TextBox
    Friend WithEvents MobilePhoneInput As System.Windows.Forms.TextBox
    Friend WithEvents WorkPhoneInput As System.Windows.Forms.TextBox
    Friend WithEvents HomePhoneInput As System.Windows.Forms.TextBox
    Friend WithEvents HomeStreetAddressInput As System.Windows.Forms.TextBox
    Friend WithEvents CountryLabel As System.Windows.Forms.Label
    Friend WithEvents PostcodeLabel As System.Windows.Forms.Label
    Friend WithEvents StateLabel As System.Windows.Forms.Label
    Friend WithEvents LocalityLabel As System.Windows.Forms.Label
    Friend WithEvents Publish As System.Windows.Forms.CheckBox
    Friend WithEvents GeneralTab As System.Windows.Forms.TabPage
    Friend WithEvents DisplayNameLabel As System.Windows.Forms.Label
    Friend WithEvents NicknameLabel As System.Windows.Forms.Label
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents SurnameLabel As System.Windows.Forms.Label
    Friend WithEvents MiddleNameLabel As System.Windows.Forms.Label
    Friend WithEvents FirstNameLabel As System.Windows.Forms.Label
    Friend WithEvents CompanyInput As System.Windows.Forms.TextBox
    Friend WithEvents PrimaryEmailInput As CylaTia.Administration.Console.RestrictedInputTextBox
    Friend WithEvents DisplayNameInput As CylaTia.Administration.Console.RestrictedInputTextBox
    Friend WithEvents NicknameInput As System.Windows.Forms.TextBox
    Friend WithEvents TitleInput As System.Windows.Forms.TextBox
    Friend WithEvents SurnameInput As System.Windows.Forms.TextBox
    Friend WithEvents MiddleNameInput As System.Windows.Forms.TextBox
    Friend WithEvents FirstNameInput As System.Windows.Forms.TextBox
    Friend WithEvents CompanyLabel As System.Windows.Forms.Label
    Friend WithEvents PrimaryEmailLabel As System.Windows.Forms.Label
    Friend WithEvents MessengerLabel As System.Windows.Forms.Label
    Friend WithEvents PagerLabel As System.Windows.Forms.Label
    Friend WithEvents FaxLabel As System.Windows.Forms.Label
    Friend WithEvents HomepageLabel As System.Windows.Forms.Label
    Friend WithEvents AssistantLabel As System.Windows.Forms.Label
    Friend WithEvents JobTitleLabel As System.Windows.Forms.Label
    Friend WithEvents DepartmentLabel As System.Windows.Forms.Label
    Friend WithEvents MessengerInput As System.Windows.Forms.TextBox
    Friend WithEvents PagerInput As System.Windows.Forms.TextBox
    Friend WithEvents FaxInput As System.Windows.Forms.TextBox
    Friend WithEvents HomepageInput As System.Windows.Forms.TextBox
    Friend WithEvents AssistantInput As System.Windows.Forms.TextBox
    Friend WithEvents JobTitleInput As System.Windows.Forms.TextBox
    Friend WithEvents DepartmentInput As System.Windows.Forms.TextBox
    Friend WithEvents BusinessStreetAddressLabel As System.Windows.Forms.Label
    Friend WithEvents BusinessCountryInput As System.Windows.Forms.TextBox
    Friend WithEvents BusinessPostcodeInput As System.Windows.Forms.TextBox
    Friend WithEvents BusinessStateInput As System.Windows.Forms.TextBox
    Friend WithEvents BusinessLocalityInput As System.Windows.Forms.TextBox
    Friend WithEvents BusinessStreetAddressInput As System.Windows.Forms.TextBox
    Friend WithEvents BusinessCountryLabel As System.Windows.Forms.Label
    Friend WithEvents BusinessPostcodeLabel As System.Windows.Forms.Label
    Friend WithEvents BusinessStateLabel As System.Windows.Forms.Label
    Friend WithEvents BusinessLocalityLabel As System.Windows.Forms.Label
    Friend WithEvents OtherTab As System.Windows.Forms.TabPage
    Friend WithEvents OtherCountryInput As System.Windows.Forms.TextBox
    Friend WithEvents OtherPostcodeInput As System.Windows.Forms.TextBox
    Friend WithEvents OtherStateInput As System.Windows.Forms.TextBox
    Friend WithEvents OtherLocalityInput As System.Windows.Forms.TextBox
    Friend WithEvents OtherStreetAddressInput As System.Windows.Forms.TextBox
    Friend WithEvents OtherCountryLabel As System.Windows.Forms.Label
    Friend WithEvents OtherPostcodeLabel As System.Windows.Forms.Label
    Friend WithEvents OtherStateLabel As System.Windows.Forms.Label
    Friend WithEvents OtherLocalityLabel As System.Windows.Forms.Label
    Friend WithEvents OtherStreetAddressLabel As System.Windows.Forms.Label

End Class
