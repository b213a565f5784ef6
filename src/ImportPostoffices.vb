' Lets a user pick a comma-separated file of postoffices, parses each line into a
' PostofficeCreationData entry, and then creates them all in one pass. Each edit of the file path
' re-parses the file and refills both PostofficesForImport and the on-screen list. It enables the
' Import button only when at least one entry was read. Whether provisioning is in use decides two
' things: how the second column is read, and whether creation goes through the provisioning
' parameter manager or CreatePostOffice. With provisioning, the per-postoffice results are folded
' into one status, and any result other than full success shows the provisioning writer's log in a
' details dialog.
Imports CylaTia.Provision

Public Class ImportPostoffices

    ''' <summary>
    ''' Holds one parsed row; fields the file left empty are filled on first read rather than at
    ''' parse time.
    ''' </summary>
    Public Class PostofficeCreationData
        Property Name() As String
        Private _Domain As String
        Public Property Domain() As String
            Get
                ' An empty Domain is replaced by Name on first read and stored, so changing Name
                ' afterwards no longer changes Domain.
                If String.IsNullOrEmpty(_Domain) Then _Domain = Name
                Return _Domain
            End Get
            Set(value As String)
                _Domain = value
            End Set
        End Property
        Private _AdminPassword As String
        Public Property AdminPassword() As String
            Get
                ' A password is generated once by RandomPassword from Name and "postmaster" and
                ' then kept, so every later read returns the same value.
                If String.IsNullOrEmpty(_AdminPassword) Then
                    _AdminPassword = RandomPassword("", Name, "postmaster")
                End If
                Return _AdminPassword
            End Get
            Set(value As String)
                _AdminPassword = value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Shared between parsing and Import; its order is the file's row order, which is also the
    ''' creation order.
    ''' </summary>
    Private _PostofficesForImport As New List(Of PostofficeCreationData)
    Public ReadOnly Property PostofficesForImport() As List(Of PostofficeCreationData)
        Get
            Return _PostofficesForImport
        End Get
    End Property

    Public Function ServiceIsChecked(ByVal Code As String) As Boolean
        Return False
    End Function

    Private Sub Import()
        ' 1 means every postoffice returned 1, 0 means at least one returned 0 (a mandatory
        ' provisioner failed), and 2 means some other result (an optional provisioner failed) was
        ' seen.
        Dim AnyWarnings As Integer
        Try
            AnyWarnings = 1

            For Each Postoffice As PostofficeCreationData In PostofficesForImport
                If modProvision.UseProvisioning(False) Then
                    ' Provisioning enabled
                    Dim pm As New CylaTia.Provision.ProvisionParameterManager
                    ' Add the input parameters
                    pm.SetItemsFromString("Domains", Postoffice.Domain.Trim, " ", True)
                    pm.SetItemsFromString("Postoffice", Postoffice.Name.Trim, " ", True)

                    ' A quota of zero or less is left out, so the parameter set then carries no
                    ' Quota item.
                    Dim nQuotaMB As Integer = GetDefaultMailboxQuota(gHost)
                    If nQuotaMB > 0 Then
                        pm.SetItemsFromString("Quota", CStr(nQuotaMB), " ", True)
                    End If

                    ' Reading AdminPassword here generates the password if the file gave none.
                    pm.SetItemsFromString("AdminPassword", Postoffice.AdminPassword, Nothing, True)

                    ' The result drives AnyWarnings below: 1 leaves it alone, 0 forces it to 0,
                    ' and any other value turns a 1 into 2. For results 1, 3, 0 in turn, it goes
                    ' 1, 2, 0.
                    Dim res As Long = NewPostoffice.CreateDomain(pm, AddressOf ServiceIsChecked)
                    If res <> 1 Then
                        If res = 0 Then
                            AnyWarnings = 0
                        ElseIf AnyWarnings = 1 Then
                            ' A 2 only replaces a 1, so a 0 from an earlier postoffice is never
                            ' replaced.
                            AnyWarnings = 2
                        End If
                    End If
                Else
                    ' In this branch Domain is never read, so only the name and password are used.
                    CreatePostOffice(Postoffice.Name, Postoffice.AdminPassword, "")
                End If
            Next

            ' No dialog appears when every postoffice returned 1 or when provisioning is off.
            If modProvision.UseProvisioning(False) AndAlso AnyWarnings <> 1 Then
                Dim details As New frmMsgBoxDetails(ParentForm)
                If AnyWarnings = 0 Then
                    details.SetDetails("The operation completed with errors.", MsgBoxStyle.Critical, "Error", modProvision.Writer.GetText(), False, True)
                Else
                    details.SetDetails("The operation completed with warnings.", MsgBoxStyle.Information, "Completed", modProvision.Writer.GetText(), False, True)
                End If
                details.ShowDialog()
            End If

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

	''' <summary>
	''' The text follows the same provisioning check that AnalyseImportFile uses to map columns, so
	''' the shown format matches how rows are parsed.
	''' </summary>
	Private Function GetFormatDefinition() As String
		Dim ResultString As String = String.Empty
		If modProvision.UseProvisioning(False) Then
			ResultString = "PostofficeName[[,DomainName],AdminPassword]. DomainName defaults to PostofficeName, and AdminPassword will be randomised if omitted."
		Else
			ResultString = "PostofficeName[,AdminPassword]. AdminPassword will be randomised if omitted."
		End If

		Return ResultString
	End Function

	Private Sub AnalyseImportFile(ByVal ImportFile As System.IO.FileInfo)
		Dim ImportFileValid As Boolean = False
		Try
			' Read contents of file and validate
			If ImportFile.Exists Then
				' Both the data list and the on-screen list are cleared together so their entries
				' stay index-aligned.
				PostofficesForImport.Clear()
				PostofficesForImportList.Items.Clear()
				Using parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(ImportFile.OpenRead())
					' With trimming, a line " Sales , x9" yields the fields "Sales" and "x9".
					parser.TrimWhiteSpace = True
					parser.Delimiters = New String() {","}
					Do While Not parser.EndOfData
						Dim CurrentRow() As String = parser.ReadFields()
						' Allow for missing values in the row
						If CurrentRow.Length >= 1 Then
							Dim NewPostoffice As New PostofficeCreationData
							NewPostoffice.Name = CurrentRow(0)
							' With provisioning, "Sales,SalesDom,x9" gives Domain SalesDom and
							' password x9. Without it, the second field "SalesDom" becomes the
							' password and the third is ignored. A one-field row leaves both to be
							' filled on first read.
							If CurrentRow.Length >= 2 Then
								If modProvision.UseProvisioning(False) Then
									NewPostoffice.Domain = CurrentRow(1)
									If CurrentRow.Length >= 3 Then NewPostoffice.AdminPassword = CurrentRow(2)
								Else
									NewPostoffice.AdminPassword = CurrentRow(1)
								End If
							End If
							PostofficesForImport.Add(NewPostoffice)
							PostofficesForImportList.Items.Add(NewPostoffice.Name)
						End If
					Loop
				End Using
				If PostofficesForImport.Count > 0 Then
					ImportSummaryLabel.Text = String.Format("The following {0} postoffices will be created:", PostofficesForImport.Count)
					ImportFileValid = True
				Else
					ImportSummaryLabel.Text = String.Format("Import file contains no valid entries. Each entry must be on its own line, and formatted as: {0}", GetFormatDefinition())
				End If
			Else
				ImportSummaryLabel.Text = "Import file does not exist."
			End If
			ImportSummaryLabel.Visible = True
			' The list and Import button are enabled here only when entries were read, so a
			' missing or empty file leaves Import unclickable.
			PostofficesForImportList.Visible = ImportFileValid
			ImportButton.Enabled = ImportFileValid
		Catch ex As Exception
			' An exception after the clears leaves the lists empty but the label, list visibility
			' and button state as the previous call set them.
			BrateTecSnapIn.ReportSnapInException(ex, Nothing)
		End Try
	End Sub

	Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
		MyBase.OnLoad(e)

		ImportFileExplanation.Text = String.Format("Select an import file containing a list of postoffice names. The file should contain one line per postoffice to be imported, and each line should be formatted as: {0}", GetFormatDefinition())

		' Get the service list for post-creation
		If modProvision.UseProvisioning(False) Then
			' The service list is loaded on form load, before any Import can call CreateDomain.
			modProvision.ServiceList.Load(0, modProvision.Writer, Nothing, False)
		End If
	End Sub

	Private Sub ImportFilePath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportFilePath.TextChanged
		' Runs on every edit of the path, so typing re-parses the file each time. A partial path
		' reports that the file does not exist and disables Import.
		AnalyseImportFile(New System.IO.FileInfo(ImportFilePath.Text))
	End Sub

	Private Sub BrowseForImportFileButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseForImportFileButton.Click
		Dim ImportFileBrowser As New System.Windows.Forms.OpenFileDialog
		If ImportFileBrowser.ShowDialog() = DialogResult.OK Then
			' Setting the text fires TextChanged, which parses the chosen file.
			ImportFilePath.Text = ImportFileBrowser.FileName
		End If
	End Sub

	Private Sub ImportButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportButton.Click
		' Import catches its own exceptions, so the form closes even when creation failed.
		Import()
		Close()
	End Sub

End Class
