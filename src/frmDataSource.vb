' A modal dialog edits four data source settings for one postoffice and list: connection string,
' username, password and query. ConfigureDatasource creates the form, stores the two keys, loads
' the saved values into the text boxes, shows the form and then disposes it. Save writes all four
' boxes back under the same key and scope before closing, while Cancel closes without writing. The
' test button opens an ODBC connection and runs the query, reporting the outcome in a message box.
Imports System.Windows.Forms
Imports System.Data.Odbc
Imports CylaTia.Administration

Friend Class frmDataSource
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Together with msList this forms the option key; both are set only by ConfigureDatasource.
	''' </summary>
	Private msPostoffice As String
	Private msList As String
	
	Public Shared Sub ConfigureDatasource(ByRef sPostoffice As String, ByRef sList As String)
		Dim theFrmInstance As New frmDataSource
		theFrmInstance.msPostoffice = sPostoffice
		theFrmInstance.msList = sList
		
		' Loading has to come after both keys are assigned, because LoadFormValues builds its key
		' from them.
		theFrmInstance.LoadFormValues()
		
		theFrmInstance.ShowDialog()
		theFrmInstance.Dispose()
	End Sub
	
	Private Sub LoadFormValues()
		Dim oOption As New SystemOption
		
		' For postoffice "main" and list "news" the key is "main/news". SaveFormValues builds it
		' the same way, so saves overwrite the values loaded here.
		oOption.Query = msPostoffice & "/" & msList
		oOption.Scope = 2
		
		' One SystemOption is reused, and each Value is copied out right after its GetOption,
		' before ValueName changes.
		oOption.ValueName = "List-DSN"
		oOption.GetOption()
		txtDataSource.Text = oOption.Value
		
		oOption.ValueName = "List-Password"
		oOption.GetOption()
		txtPassword.Text = oOption.Value
		
		oOption.ValueName = "List-Username"
		oOption.GetOption()
		txtUsername.Text = oOption.Value
		
		oOption.ValueName = "List-Query"
		oOption.GetOption()
		txtQuery.Text = oOption.Value

	End Sub
	
	Private Sub SaveFormValues()
		Dim oOption As New SystemOption
		
		oOption.Query = msPostoffice & "/" & msList
		oOption.Scope = 2
		
		oOption.ValueName = "List-DSN"
		oOption.Value = txtDataSource.Text
		oOption.SetOption()
		
		oOption.ValueName = "List-Username"
		oOption.Value = txtUsername.Text
		oOption.SetOption()
				
		oOption.ValueName = "List-Password"
		oOption.Value = txtPassword.Text
		oOption.SetOption()
		
		oOption.ValueName = "List-Query"
		oOption.Value = txtQuery.Text
		oOption.SetOption()
		
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub
	
	Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
		SaveFormValues()
		Me.Close()
	End Sub
	
	Private Sub cmdTestListDS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTestListDS.Click
		Dim oCN As New OdbcConnection
		' ExecuteNonQuery really runs this text, so the test carries out whatever statement the
		' query box holds.
		Dim oCM As New OdbcCommand(txtQuery.Text)
		
		Try

            ' Any non-empty text is used as the connection string. If it is empty the connection
            ' stays closed, and the execute below fails and is reported as a query error.
            If txtDataSource.Text.Length > 0 Then
				oCN.ConnectionString = txtDataSource.Text
				oCN.Open()
			End If
			
			' The inner Try keeps query failures apart from connection failures, so each gets its
			' own message.
			Try
				oCM.Connection = oCN
				oCM.ExecuteNonQuery()
				
				MessageBox.Show("Test completed successfully", "Database Connectivity Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
				
			Catch e As Exception
                MessageBox.Show("Database error occurred when attempting to execute the query against the database: " & e.Message, "Database Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
			End Try
			
			' This is reached after the inner block whether the query worked or not, because that
			' block catches every exception.
			oCN.Close()
			
		Catch e As Exception
			MessageBox.Show("Database connection error occurred when attempting to access database: " & e.Message, "Database Connection Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End Try
		
	End Sub
End Class
