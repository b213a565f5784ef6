' Shows a mailbox's stored messages in a property page and offers actions on them. Initialise
' reads the mailbox, postoffice and host from the page data into fields that every handler later
' uses to build paths and make service calls. On a local host it creates any missing inbox folders
' and fills the list. Forwarding refreshes the list, a double-click opens a message file in
' Notepad, and a registry flag decides whether the reindex button is shown.
Option Explicit On

Imports CylaTia.Administration
Imports CylaTia.Administration.MEAORA
Imports System.IO
Imports Microsoft.ManagementConsole
Imports System
Imports System.Collections
Imports System.Data
Imports System.Data.OleDb
Imports System.Web
Imports System.Web.UI
Imports CylaTia.Provision

Friend Class ppgMailboxMessages
    Inherits GenericPropertyPageControl

    Private Structure tItems
        Public sFileName As String
        Public lFilesize As Integer
        Public dDateModified As Date
    End Structure

    ''' <summary>
    ''' Set once in Initialise and read by every later handler, so no handler works correctly before
    ''' Initialise has run.
    ''' </summary>
    Private msMailbox As String
    Private msPostoffice As String
    Private msHost As String


    Private Sub cmdForward_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdForward.Click
        Dim bRet As Boolean
        ' The list is reloaded only when the forward dialog reports success.
        bRet = frmForwardMail.ForwardMail(msPostoffice, msMailbox)
        If bRet Then
            UpdateFilelist()
        End If
    End Sub

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        msMailbox = Data("mailbox")
        msPostoffice = Data("postoffice")
        msHost = Data("host")

        ' For a remote host nothing is created and the list is left empty.
        If (Not modMain.IsRemote(msHost)) Then
            ' Each level (mail root\postoffice\mailroot\mailbox\inbox) is created in turn if
            ' missing, so the GetFiles call in UpdateFilelist finds an existing inbox.
            Dim sPath As String = modConfig.GetMailRoot(msHost) & "\" & msPostoffice
            If Not Directory.Exists(sPath) Then
                Directory.CreateDirectory(sPath)
            End If

            Dim sMailRoot As String = sPath & "\mailroot"
            If Not Directory.Exists(sMailRoot) Then
                Directory.CreateDirectory(sMailRoot)
            End If

            Dim sMailDir As String = sMailRoot & "\" & msMailbox
            If Not Directory.Exists(sMailDir) Then
                Directory.CreateDirectory(sMailDir)
            End If

            Dim sInDir As String = sMailDir & "\inbox"
            If Not Directory.Exists(sInDir) Then
                Directory.CreateDirectory(sInDir)
            End If

            UpdateFilelist()

        End If

        ' A missing value defaults to 0, so the button shows only when the value is exactly 1.
        RequestSearchReindexButton.Visible = (CylaTia.CylaTiaRegistry.GetValue("Services\WEBMAIL\Options", "Mailbox Search Enabled", 0) = 1)

    End Sub

    Private Sub UpdateFilelist()
        ' Cleared first so repeated refreshes do not duplicate rows.
        MessagesList.Items.Clear()

        ' Add files to the list.
        Dim sFilename As ListViewItem
        Dim lCount As Integer


        Dim oDirectoryInfo As New DirectoryInfo(modConfig.GetMailRoot(msHost) & "\" & msPostoffice & "\mailroot\" & msMailbox & "\inbox")


        Dim aItems As New System.Collections.Generic.List(Of System.IO.FileInfo)

        For Each oFileInfo As FileInfo In oDirectoryInfo.GetFiles("*.MAI")
            aItems.Add(oFileInfo)
        Next

        ' Comparing b to a sorts in descending order, so the newest modified file comes first.
        aItems.Sort(Function(a, b) b.LastWriteTime.CompareTo(a.LastWriteTime))

        lCount = 0

        For Each oItem As FileInfo In aItems
            sFilename = MessagesList.Items.Add(oItem.Name)
            sFilename.SubItems.Add(oItem.Length)
            sFilename.SubItems.Add(oItem.LastWriteTime.ToString)

            lCount += 1
            ' With 250 message files, the return after the 200th row means only the 200 newest are
            ' listed.
            If lCount >= 200 Then
                Return
            End If
        Next


    End Sub


    Private Sub MessagesList_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MessagesList.MouseDoubleClick

        ' GetItemAt returns Nothing when the double-click lands outside any row, and nothing is
        ' opened then.
        Dim listViewItem As ListViewItem = MessagesList.GetItemAt(e.X, e.Y)

        If (Not listViewItem Is Nothing) Then
            Dim p As New Process()
            p.StartInfo.FileName = "notepad"
            ' The row text is the bare file name added in UpdateFilelist, so it is appended to the
            ' inbox path to form a full path.
            p.StartInfo.Arguments = modConfig.GetMailRoot(modRemoteAdmin.gHost) & "\" & msPostoffice & "\mailroot\" & msMailbox & "\inbox\" & listViewItem.Text
            p.Start()

        End If
    End Sub

    Private Sub RequestSearchReindexButton_Click(sender As Object, e As System.EventArgs) Handles RequestSearchReindexButton.Click
        ' Both calls share one Try, so a failure in either one shows the error box with the
        ' exception message.
        Try
            CylaTia.MailboxSearching.MailboxSearch.MarkMailboxForReindex(msPostoffice, msMailbox)
            CylaTia.MailboxSearching.MailboxSearch.RequestIndexingServiceUpdate(msPostoffice, msMailbox, True)
            MessageBox.Show("A request has been issued to reindex the search index for this mailbox. The CylaTia Indexing Service will recreate the search index when it is able. It may be a long time before the re-indexing is completed.", "Reindex Requested", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show("A request could not be issued to reindex the search index for this mailbox. An index operation may in progress. Details: " & ex.Message, "Reindex Request", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ppgMailboxMessages_Load(sender As Object, e As System.EventArgs) Handles Me.Load

    End Sub
End Class
