' Shows the messages of a lazily loaded SystemMessagesStore in a list view and lets the user view,
' dismiss or remove them, or clear the dismissed set. Each list row keeps its SystemMessage in
' Tag, and the action methods read it back from there. Each action that changes the store calls
' Save and then UpdateControlsState. UpdateControlsState ties button availability to the current
' selection and to the dismissed-id count.
Imports System.IO
Imports Microsoft.ManagementConsole
Imports CylaTia.Forms
Imports CylaTia.Administration
Imports CylaTia.SystemMessages

Public Class SystemMessagesList

    ''' <summary>
    ''' Rebuilds every row from the store. The first column shows only the message's first line, and
    ''' the icon key matches the key LoadSeverityIcon registers for that severity.
    ''' </summary>
    Private Sub LoadMessagesList()
        MessagesList.Items.Clear()
        For Each Message As CylaTia.SystemMessages.SystemMessage In Messages.Messages
            ' Splitting on both CR and LF keeps only the text before the first line break, so
            ' "Disk full" followed by a CRLF and "Details" shows as "Disk full".
            Dim Item As String = Message.Message.Split(ControlChars.CrLf.ToCharArray())(0)

            Dim ListItem As ListViewItem = MessagesList.Items.Add(Item)
            ListItem.Tag = Message
            ListItem.SubItems.Add(Message.Time.ToString())
            ListItem.SubItems.Add(Message.Severity.ToString())
            ListItem.SubItems.Add(Message.PostOffice)
            ListItem.SubItems.Add(Message.Mailbox)
            ListItem.ImageKey = Message.Severity.ToString()
        Next
    End Sub

    ''' <summary>
    ''' Dismissal is recorded by message id, and the store is saved once, after the loop over the
    ''' selected rows.
    ''' </summary>
    Private Sub DismissSelectedMessages()
        For Each ListItem As ListViewItem In MessagesList.SelectedItems
            Dim Message As CylaTia.SystemMessages.SystemMessage = ListItem.Tag
            Messages.DismissMessageById(Message.Id)
            LoadMessagesList()
        Next

        Messages.Save()
        UpdateControlsState()
    End Sub

    ''' <summary>
    ''' Removes each selected message from the store and its row from the view instead of rebuilding
    ''' the list, then saves once.
    ''' </summary>
    Private Sub RemoveSelectedMessages()
        For Each ListItem As ListViewItem In MessagesList.SelectedItems
            Dim Message As CylaTia.SystemMessages.SystemMessage = ListItem.Tag
            Messages.RemoveMessage(Message)
            MessagesList.Items.Remove(ListItem)
        Next

        Messages.Save()
        UpdateControlsState()
    End Sub

    ''' <summary>
    ''' Empties the store's dismissed-id set, persists that, and rebuilds the list so it matches the
    ''' store after the change.
    ''' </summary>
    Private Sub ClearDismissedMessages()
        Messages.DismissedMessageIds.Clear()
        Messages.Save()
        LoadMessagesList()
        UpdateControlsState()
    End Sub

    ''' <summary>
    ''' Remove and dismiss need at least one selected row; clearing needs at least one dismissed id
    ''' in the store.
    ''' </summary>
    Private Sub UpdateControlsState()
        RemoveSelectedMessagesButton.Enabled = (MessagesList.SelectedItems.Count > 0)
        DismissMessageButton.Enabled = (MessagesList.SelectedItems.Count > 0)
        ClearDismissedMessagesButton.Enabled = (Messages.DismissedMessageIds.Count > 0)
    End Sub

    ''' <summary>
    ''' Shows the message's full ToString text in a read-only, scrolling 400 by 300 box inside a
    ''' modal host form, then disposes both once the dialog closes.
    ''' </summary>
    Private Sub ShowMessageDetails(ByVal Message As CylaTia.SystemMessages.SystemMessage)
        Dim Display As New TextBox
        Display.Multiline = True
        Display.ReadOnly = True
        Display.ScrollBars = ScrollBars.Both
        Display.Size = New Size(400, 300)
        Display.Text = Message.ToString()

        Dim InnerForm As New UserControlHostForm(Display, "System Message Details", MessageBoxButtons.OK)
        InnerForm.ShowIcon = False
        InnerForm.ShowDialog()
        InnerForm.Dispose()
        Display.Dispose()
    End Sub

    ''' <summary>
    ''' Loads an embedded PNG named after the severity, scoped to this type's namespace, and adds it
    ''' under the severity name as key. If the resource is not found, no image is added for that
    ''' severity.
    ''' </summary>
    Private Sub LoadSeverityIcon(ByVal Severity As CylaTia.SystemMessages.SystemMessage.SeverityLevel)
        Dim SeverityLogo As Stream
        SeverityLogo = Me.GetType().Assembly.GetManifestResourceStream(Me.GetType(), String.Format("Images_Small_{0}.png", Severity.ToString()))
        If Not SeverityLogo Is Nothing Then
            Dim Image As New System.Drawing.Bitmap(SeverityLogo)
            If Not Image Is Nothing Then
                MessagesList.SmallImageList.Images.Add(Severity.ToString(), Image)
            End If
        End If
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)

        ' The image list is filled before LoadMessagesList so that each row's ImageKey resolves to
        ' an icon. Any failure is passed to the snap-in's exception reporter.
        Try
            MessagesList.SmallImageList = New ImageList()
            MessagesList.SmallImageList.ColorDepth = ColorDepth.Depth32Bit
            LoadSeverityIcon(SystemMessage.SeverityLevel.Information)
            LoadSeverityIcon(SystemMessage.SeverityLevel.Warning)
            LoadSeverityIcon(SystemMessage.SeverityLevel.Error)

            LoadMessagesList()
            UpdateControlsState()

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Cached store, Nothing until the Messages property first reads it and loads it.
    ''' </summary>
    Private _Messages As SystemMessagesStore
    Private ReadOnly Property Messages() As SystemMessagesStore
        Get
            If _Messages Is Nothing Then
                _Messages = SystemMessagesStore.Load()
            End If

            Return _Messages
        End Get
    End Property

    Private Sub MessagesList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MessagesList.SelectedIndexChanged
        UpdateControlsState()
    End Sub

    Private Sub DismissMessageButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DismissMessageButton.Click
        DismissSelectedMessages()
    End Sub

    Private Sub RefreshButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshButton.Click
        ' Replaces the cached store with a fresh load, so the list reflects the store as it is
        ' now.
        _Messages = SystemMessagesStore.Load()
        LoadMessagesList()
    End Sub

    Private Sub MessagesList_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MessagesList.ItemActivate
        If MessagesList.SelectedItems.Count > 0 Then
            ' Activation opens details for the first selected row only.
            ShowMessageDetails(MessagesList.SelectedItems(0).Tag)
        End If
    End Sub

    Private Sub ClearDismissedMessagesButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClearDismissedMessagesButton.Click
        ClearDismissedMessages()
    End Sub

    Private Sub RemoveSelectedMessagesButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RemoveSelectedMessagesButton.Click
        RemoveSelectedMessages()
    End Sub
End Class
