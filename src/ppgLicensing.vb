''' <summary>
''' Property page that shows how many licenses are installed for the selected product and how many
''' are in use, for the page's postoffice or for the server when none is set. On a product selection
''' change, rows of a value-table key file are matched on postoffice, decrypted into four numeric
''' fields, and the license counts of matching-version rows are added into a label. Consumed
''' licenses are counted by listing files in one of two directories, and a button shows that list in
''' a dialog. msPostoffice is state shared by all of these. Initialise clears it before selecting
''' the first product.
''' </summary>
Friend Class ppgLicensing
	Inherits GenericPropertyPageControl
	' Name of the postoffice that the license is being applied to
	Dim msPostoffice As String = ""

    ''' <summary>
    ''' Only the first product entry is handled: it returns 1 with the key file path and expected
    ''' version 1. Any other selection returns 0 and leaves the ByRef arguments as they were.
    ''' </summary>
    Private Function GetLicenseFileAndVersion(ByRef LicenseFile As String, ByVal Postoffice As String, ByRef Version As Integer) As Integer

		If ProductList.SelectedIndex = 0 Then
			LicenseFile = GetMailConfigDirectory("") & "\Connections\Services\MAPI"
            ' MkDir fails when the directory already exists, so errors are ignored here, and this
            ' stays in effect for the rest of the function.
            On Error Resume Next
            MkDir(LicenseFile)
			LicenseFile = LicenseFile & "\mapi.key"
			Version = 1
			GetLicenseFileAndVersion = 1
		Else
            GetLicenseFileAndVersion = 0
        End If

	End Function

    ''' <summary>
    ''' Returns 1 only when decryption returns 1 and the text has four numeric fields in the order
    ''' customer ID, license count, version, instance. For example "12|25|1|3" gives 25 licenses of
    ''' version 1. A failed decrypt passes its own code back. A bad field count or a non-numeric
    ''' field returns 0 and leaves the outputs unchanged.
    ''' </summary>
    Private Function CrackLicense(ByVal EncodedLicenseString As String, ByRef CustomerID As Integer, ByRef NumLicenses As Integer, ByRef Version As Integer, ByRef Instance As Integer) As Integer

		Dim v_License() As String
		Dim v_Return As Integer

		Dim lsDecodedString As String = String.Empty

		' Decode the license information
        v_Return = Decrypt(EncodedLicenseString, lsDecodedString)

		If v_Return = 1 Then
			' See if it has enough information
			v_License = Split(lsDecodedString, "|")
			' UBound 3 means exactly four fields, so a trailing pipe, which makes five, is
			' rejected.
			If UBound(v_License) = 3 Then
				' See if it has valid numbers
				If Not IsNumeric(v_License(0)) Or Not IsNumeric(v_License(1)) Or Not IsNumeric(v_License(2)) Or Not IsNumeric(v_License(3)) Then
					v_Return = 0
				Else
					' CShort throws an overflow exception for values outside -32768 to 32767, and
					' it rounds numeric text with a fraction.
					CustomerID = CShort(v_License(0))
					NumLicenses = CShort(v_License(1))
					Version = CShort(v_License(2))
					Instance = CShort(v_License(3))
				End If
			Else
				v_Return = 0
			End If
		End If

		CrackLicense = v_Return

	End Function

    ''' <summary>
    ''' Only NumLicenses is used. It is added to the total already in the label, so calls accumulate
    ''' across rows: label 10 plus 25 shows 35. Non-numeric label text counts as 0.
    ''' </summary>
    Private Sub AddLicenseToDisplay(ByVal EncodedLicenseString As String, ByVal CustomerID As Integer, ByVal NumLicenses As Integer, ByVal LicenseVersion As Integer, ByVal Instance As Integer)

		Dim v_Length As Integer

		If IsNumeric(LicensesValueLabel.Text) Then
			v_Length = CShort(LicensesValueLabel.Text)
		Else
			v_Length = 0
		End If
		v_Length = v_Length + NumLicenses
		LicensesValueLabel.Text = CStr(v_Length)

	End Sub

	Private Sub ProductList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ProductList.SelectedIndexChanged

		Dim v_Handle As Integer
		Dim v_Result As Integer = 0
		Dim v_tmp As Integer
        Dim customerId, licenseVersion As Integer
		Dim v_License As String
		Dim CrackNumLicenses As Integer
		Dim CrackVersion As Integer
		Dim CrackInstance As Integer
		Dim v_LicenseFile As String = String.Empty
		Dim v_licensePostoffice As String
		Dim v_RequiredPostoffice As String
		Dim v_SearchPO As String
		Dim v_ConsumedCount As Integer

		v_Result = GetLicenseFileAndVersion(v_LicenseFile, msPostoffice, licenseVersion)
		v_licensePostoffice = String.Empty
		v_License = String.Empty

		If v_Result = 1 Then
			v_Handle = 0
			v_SearchPO = msPostoffice
			' Licenses not tied to a postoffice are stored under the "$SERVER" row key.
			If v_SearchPO = "" Then
				v_SearchPO = "$SERVER"
			End If
			v_Result = ValueTable.ValueTable_OpenFile(v_LicenseFile, v_Handle)
			If v_Result = 1 Then
				v_Result = ValueTable.ValueTable_FindFirstRow(v_Handle)
				If v_Result = 1 Then
					Do
						v_Result = ValueTable.ValueTable_GetStringProperty("Postoffice", v_licensePostoffice, False, v_Handle)
						If v_Result = 1 Then
							' A row is skipped without error if its postoffice differs, its
							' License value can't be read or cracked, or its version differs from
							' the expected one. For example, a version 2 row is ignored when
							' version 1 is expected.
							If v_licensePostoffice = v_SearchPO Then
								v_Result = ValueTable.ValueTable_GetStringProperty("License", v_License, False, v_Handle)
								If v_Result = 1 Then
                                    v_Result = CrackLicense(v_License, customerId, CrackNumLicenses, CrackVersion, CrackInstance)
									If v_Result = 1 And CrackVersion = licenseVersion Then
                                        AddLicenseToDisplay(v_License, customerId, CrackNumLicenses, CrackVersion, CrackInstance)
									End If
								End If
							End If
						End If
					Loop While ValueTable.ValueTable_FindNextRow(v_Handle) = 1
				End If
				' The handle is freed only when the open succeeded. Rows were read until
				' FindNextRow returned something other than 1.
				ValueTable.ValueTable_Free(v_Handle)
			End If
		End If

		' No licenses, add 5 to the number, to allow for application setup
		If IsNumeric(LicensesValueLabel.Text) Then
			v_tmp = CShort(LicensesValueLabel.Text)
		Else
			v_tmp = 0
		End If
		' The allowance of 5 applies only when no postoffice is set. A total of 0 then shows 5,
		' but the same total for a named postoffice stays 0.
		If v_tmp <= 0 And Len(msPostoffice) = 0 Then
			v_tmp = 5
		End If
		LicensesValueLabel.Text = CStr(v_tmp)

		' Show the postoffices that are currently using licenses

		v_RequiredPostoffice = String.Empty

        ' The used count here always comes from the .tab scan, whatever the registry switch the
        ' button reads, and the report text is discarded.
        ReportConsumedLicenses(msPostoffice, v_RequiredPostoffice, v_ConsumedCount)
		LicensesUsedValueLabel.Text = CStr(v_ConsumedCount)

	End Sub

    Protected Overrides Sub Initialise(ByVal Data As Dictionary(Of String, Object))

        msPostoffice = ""
        Me.ProductList.Items.Add("MAPI Version 1")
        Me.ProductList.SelectedIndex = 0

        ' A flag value of 1 exposes manual key entry. Otherwise only a note naming the default
        ' postoffice is shown.
        If RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Registration", "License MAPI Per User", 0, "") = 1 Then
            AddLicenseKeyLabel.Visible = True
            AddLicenseKeyTextBox.Visible = True
            AddLicenseKeyButton.Visible = True
            lblDefaultPostofficeAlert.Visible = False
        Else ' Licensing is per postoffice only in this configuration
            lblDefaultPostofficeAlert.Visible = True
            lblDefaultPostofficeAlert.Text = "Note: These licenses are for the purpose of evaluating MAPI support, and are only effective for the default postoffice, which is currently "

            Dim dpo As String = RegistryAccess.GetRegistryString("SOFTWARE\CylaTia\CylaTia\Providers\Authentication", "Default Account", "", "")

            ' The default postoffice is named only if its name is non-empty and its enabled flag
            ' is 1. Because And does not short-circuit, both registry values are always read.
            If (Len(dpo) > 0 And RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Providers\Authentication", "Default Account Enabled", 0, "") = 1) Then
                lblDefaultPostofficeAlert.Text = lblDefaultPostofficeAlert.Text & dpo & "."
            Else
                lblDefaultPostofficeAlert.Text = lblDefaultPostofficeAlert.Text & "not set."
            End If

        End If

    End Sub

    ''' <summary>
    ''' Counts files named "&lt;postoffice&gt;-*.ex", or every "*-*.ex" when no postoffice is given.
    ''' Each name minus its three-character extension becomes one report line, so "Main-user1.ex"
    ''' gives "Main-user1". A missing directory gives a count of 0.
    ''' </summary>
    Public Shared Sub ReportConsumedLicensesEx(ByVal Postoffice As String, ByRef Report As String, ByRef ConsumedCount As Integer)

        ConsumedCount = 0
        Report = ""
        Dim diLicenseDirectory As New System.IO.DirectoryInfo(GetMailConfigDirectory("") & "\Licensing\CylaTia MAPI\MAPI")
        If diLicenseDirectory.Exists Then
            Dim _Criteria As String = String.Format("{0}-*.ex", IIf(String.IsNullOrEmpty(Postoffice), "*", Postoffice))
            For Each fi As IO.FileInfo In diLicenseDirectory.GetFiles(_Criteria)
                If Not String.IsNullOrEmpty(Report) Then Report = Report & vbCrLf
                Report = Report & fi.Name.Substring(0, fi.Name.Length - 3)
                ConsumedCount = ConsumedCount + 1
            Next
        End If

        ' The total line is always appended, so an empty result still reads "Total Licenses
        ' Consumed: 0".
        If Not String.IsNullOrEmpty(Report) Then Report = Report & vbCrLf
        Report = Report & "Total Licenses Consumed: " & ConsumedCount
    End Sub

    ''' <summary>
    ''' Lists .tab files in the services directory, or in its subfolder for a given postoffice. Dir
    ''' is stateful: the first call with the pattern starts the listing, and each later Dir()
    ''' returns the next name until it returns "".
    ''' </summary>
    Private Sub ReportConsumedLicenses(ByVal Postoffice As String, ByRef Report As String, ByRef ConsumedCount As Integer)

        Dim LicensePostoffice, LicenseFile, LicenseSearch As String

        ConsumedCount = 0
        Report = ""
        LicenseSearch = GetMailConfigDirectory("") & "\Connections\Services\MAPI"
        If (Len(Postoffice) > 0) Then
            LicenseSearch = LicenseSearch & "\" & Postoffice
        End If
        LicenseSearch = LicenseSearch & "\*.tab"

        LicenseFile = Dir(LicenseSearch)
        While LicenseFile <> ""
            If Report <> "" Then
                Report = Report & vbCrLf
            End If

            ' Drops the four-character ".tab" suffix, so "Main.tab" is reported as "Main".
            LicensePostoffice = LicenseFile.Substring(0, LicenseFile.Length - 4)

            Report = Report & LicensePostoffice
            ConsumedCount = ConsumedCount + 1

            LicenseFile = Dir()
        End While

        If Report <> "" Then
            Report = Report & vbCrLf
        End If
        Report = Report & "Total Licenses Consumed: " & ConsumedCount

    End Sub

    Private Sub ReportConsumedLicensesButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ReportConsumedLicensesButton.Click
        Dim ccount As Integer
        Dim creport As String = String.Empty

        ' A missing value reads as 0 and selects the .tab scan. Any other value selects the .ex
        ' scan.
        If RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia", "License Provider", 0, "") = 0 Then
            ReportConsumedLicenses(msPostoffice, creport, ccount)
        Else
            ReportConsumedLicensesEx(msPostoffice, creport, ccount)
        End If

        Dim mdl As New TextMessageDialog
        With mdl
            .TextMessage = creport
            .DialogTitle = "Consumed Licenses Report"
            .ShowDialog()
        End With
    End Sub

End Class
