' Shows a modal dialog that lists the files in one mailbox's inbox folder and reports which button
' closed it. DoRecover creates the form, stores the post office and mailbox names, fills the list,
' shows the dialog, then reads the choice before disposing the form. The button handlers set
' nOption to 1, 2 or 3 and close the form. If the dialog is closed any other way, nOption keeps
' its default of 0. Double-clicking a row opens that file in Notepad, using the same folder path
' that LoadMessages reads.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Friend Class frmRecoverOrphan
	Inherits System.Windows.Forms.Form
	Private nOption As Short

    Private msPostoffice As String
    Private msMailbox As String
	
	'----------------------------------------------------------------
	'Return value can be :
	'       1 - Recover messages
	'       2 - Overwrite
	'       3 - Cancel
	'----------------------------------------------------------------
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		nOption = 3
		Me.Close()
	End Sub
	
	Private Sub cmdOverwrite_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOverwrite.Click
		nOption = 2
		Me.Close()
	End Sub
	
	Private Sub cmdRecover_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRecover.Click
		nOption = 1
		Me.Close()
	End Sub
	
	Private Sub LoadMessages()
		Dim dirInfo As System.IO.DirectoryInfo
        Dim nCount As Integer
		Dim fileInfo As System.IO.FileInfo
		Dim itmThisItem As ListViewItem

        ' The folder is <mail root>\<post office>\mailroot\<mailbox>\inbox. If it does not exist,
        ' the list stays empty.
        dirInfo = New System.IO.DirectoryInfo(GetMailRoot(gHost) & "\" & msPostoffice & "\mailroot\" & msMailbox & "\inbox")
		
		If dirInfo.Exists Then
			
			nCount = 0
			
            For Each fileInfo In dirInfo.GetFiles
                itmThisItem = MessagesList.Items.Add(fileInfo.Name)
                ' The file length is a Long. Option Strict Off lets it convert implicitly to the
                ' subitem's string.
                itmThisItem.SubItems.Add(fileInfo.Length)
                itmThisItem.SubItems.Add(fileInfo.LastWriteTime.ToString)
				
				nCount = nCount + 1
				
				' nCount reaches 200 after the 200th file, and 200 > 199, so at most 200 files are
				' listed.
				If nCount > 199 Then Exit For
			Next fileInfo
			
		End If
		
	End Sub
	
	Public Shared Function DoRecover(ByRef sPostoffice As String, ByRef sMailbox As String) As Short
        Dim frmRecoverOrphan As frmRecoverOrphan = New frmRecoverOrphan

        frmRecoverOrphan.msPostoffice = sPostoffice
        frmRecoverOrphan.msMailbox = sMailbox

        ' The list is filled before ShowDialog, so the rows are already there when the dialog
        ' appears.
        frmRecoverOrphan.LoadMessages()

        frmRecoverOrphan.ShowDialog()
        ' nOption is read after the modal dialog returns and before Dispose.
        DoRecover = frmRecoverOrphan.nOption
        frmRecoverOrphan.Dispose()
    End Function

    Private Sub MessagesList_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MessagesList.MouseDoubleClick
        Dim itmThisItem As ListViewItem
        Dim proThis As Process

        itmThisItem = MessagesList.GetItemAt(e.X, e.Y)

        If Not itmThisItem Is Nothing Then
            proThis = New Process
            proThis.StartInfo.FileName = "notepad"
            ' This path must match the one built in LoadMessages. The item's Text is the bare file
            ' name.
            proThis.StartInfo.Arguments = GetMailRoot(gHost) & "\" & msPostoffice & "\mailroot\" & msMailbox & "\inbox\" & itmThisItem.Text
            proThis.Start()
        End If
    End Sub
End Class
