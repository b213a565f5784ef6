''' <summary>
''' Removes spam blocks for one IP address. Each block is a file named after the IP with a .tab
''' extension under the mail config directory: one system-wide folder, Connections\Spam, plus one
''' folder per postoffice under Postoffices\&lt;name&gt;\Connections\Spam. The shared RemoveIP sets
''' msIP, checks the system block with SystemBlocked and fills the checklist with CheckPostoffices,
''' in that order. It shows the dialog only when at least one block exists. On OK, the checked
''' postoffices and, optionally, the system block are deleted, and mbRemoved reports whether any
''' file was actually deleted.
''' </summary>
Friend Class frmSpamReport
	Inherits System.Windows.Forms.Form
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Close()
	End Sub
	
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim sPostoffice As Object
		
		For	Each sPostoffice In lstPostoffices.CheckedItems
            ' A result of 1 means the file existed and was deleted. A 0 leaves mbRemoved
            ' unchanged, so one success among several checked items is enough to report a removal.
            If RemoveIPFromAccountBlockList(msIP, CStr(sPostoffice)) = 1 Then mbRemoved = True
		Next sPostoffice
		
		If chkSystem.Checked Then
			If RemoveIPFromBlockList(msIP) = 1 Then mbRemoved = True
		End If
		
        Close()
		
	End Sub
	
	'Removes an IP from the system IP block list
	Function RemoveIPFromBlockList(ByVal IPAddress As String) As Short
		Dim sPath As String
		
		Try
			' For an IP string X, the path is <config root>\Connections\Spam\X.tab.
			sPath = IO.Path.Combine(GetMailConfigDirectory(""), "Connections\Spam\" & IPAddress & ".tab")

			If System.IO.File.Exists(sPath) Then
				System.IO.File.Delete(sPath)
				RemoveIPFromBlockList = 1
			Else
				RemoveIPFromBlockList = 0
			End If

		Catch ex As Exception
			' Errors are shown to the user and reported as 0, so a failed delete never sets
			' mbRemoved.
			RemoveIPFromBlockList = 0
			MessageBox.Show("Error trying to remove spam block: " + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		
	End Function
	
	Private Sub cmdSelectAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelectAll.Click
        Dim I As Integer
        For I = 0 To lstPostoffices.Items.Count - 1
            lstPostoffices.SetItemChecked(I, True)
        Next

    End Sub

    Private msIP As String
    Private mbRemoved As Boolean
    ''' <summary>
    ''' Reports whether any block file was deleted. The ByRef sIP is only read.
    ''' </summary>
    Public Shared Function RemoveIP(ByRef sIP As String) As Boolean

        Dim oForm As New frmSpamReport

        oForm.msIP = sIP

        Dim bSystemBlocked = oForm.SystemBlocked()
        ' With no system block file, the checkbox is disabled and unchecked, so OK never touches
        ' the system folder.
        oForm.chkSystem.Enabled = bSystemBlocked
        oForm.chkSystem.Checked = bSystemBlocked


        If Not bSystemBlocked Then
            oForm.lblCaption.Text = "The IP address you have selected for removal is not blocked at the system level:"
        End If

        oForm.CheckPostoffices()

        ' When neither source has a block, the user is told so and the dialog is never shown,
        ' leaving mbRemoved False.
        If Not oForm.chkSystem.Enabled And oForm.lstPostoffices.Items.Count = 0 Then
            MessageBox.Show("No blocks for the entered IP address are in effect.", "IP Blocks", MessageBoxButtons.OK, MessageBoxIcon.Information)
            oForm.Close()
        Else
            oForm.ShowDialog()
        End If
        ' Read after ShowDialog returns. A modal form is not disposed by Close, so the field is
        ' still readable here until Dispose.
        RemoveIP = oForm.mbRemoved
        oForm.Dispose()
    End Function


    Private Function RemoveIPFromAccountBlockList(ByVal IPAddress As String, ByRef sPostoffice As String) As Short
        Dim sPath As String

        Try
            ' Same layout as the system block, nested under the named postoffice's folder.
            ' sPostoffice is the text of a checklist item added by CheckPostoffices.
            sPath = IO.Path.Combine(GetMailConfigDirectory(""), "Postoffices\" & sPostoffice & "\Connections\Spam\" & IPAddress & ".tab")

            If System.IO.File.Exists(sPath) Then
                System.IO.File.Delete(sPath)
                RemoveIPFromAccountBlockList = 1
            Else
                RemoveIPFromAccountBlockList = 0
            End If

        Catch ex As Exception
            RemoveIPFromAccountBlockList = 0
            MessageBox.Show("Error trying to remove spam block: " + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    Public Sub CheckPostoffices()

        Dim oPostOffice As Postoffice
        Dim sConfigPath As String

        Try

            ' Account, Name and Status are set to blank and -1 before the first search and again
            ' before each next one. The loop continues while FindNextPostoffice returns 1.
            oPostOffice = New Postoffice
            With oPostOffice
                .Account = ""
                .Name = ""
                .Status = -1
            End With

            sConfigPath = GetMailConfigDirectory("")


            If oPostOffice.FindFirstPostoffice = 1 Then
                Do
                    Dim sIPConnectionFile As String


                    sIPConnectionFile = IO.Path.Combine(sConfigPath, "Postoffices\" & oPostOffice.Name & "\Connections\Spam\" & msIP & ".tab")

                    If System.IO.File.Exists(sIPConnectionFile) Then

                        ' Postoffices are added already checked, so pressing OK removes every
                        ' found block by default.
                        lstPostoffices.Items.Add(oPostOffice.Name, True)

                    End If

                    oPostOffice.Account = ""
                    oPostOffice.Name = ""
                    oPostOffice.Status = -1
                    
                Loop While oPostOffice.FindNextPostoffice = 1

            End If

        Catch ex As Exception
            ' An exception ends the scan, and names added before it stay in the list.
            MessageBox.Show("Error trying to read spam blocks: " + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdSelectNone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelectNone.Click
        Dim I As Integer
        For I = 0 To lstPostoffices.Items.Count - 1
            lstPostoffices.SetItemChecked(I, False)
        Next

    End Sub


    ''' <summary>
    ''' True only when the system-level block file exists. Any exception is treated as not blocked.
    ''' </summary>
    Private Function SystemBlocked() As Boolean

        Dim sIPConnectionFile As String

        Try
            sIPConnectionFile = IO.Path.Combine(GetMailConfigDirectory(""), "Connections\Spam\" + msIP + ".tab")

            If System.IO.File.Exists(sIPConnectionFile) Then
                Return True
            End If

            ' not present
            Return False

        Catch ex As Exception
            Return False
        End Try

    End Function
End Class
