' Shows the mailboxes of one post office, whose name is read from the parent node's DisplayName.
' The constructor adds a mailbox list view and calls InitActions for the actions pane.
' PerformAction handles the two action tags. "NewMailbox" runs a NewItem dialog around a
' NewMailbox control, creates the mailbox through ppgMailbox.CreateNewMailbox, and adds and
' selects it in the list view. "ConfigureMailboxDefaults" opens the defaults editor in a hosted
' form.
Imports Microsoft.ManagementConsole

Public Class MailboxesNode
    Inherits ListViewScopeNode
    ''' <summary>
    ''' Shared across all instances: the first InitActions call on any node sets it, and it is never
    ''' reset here.
    ''' </summary>
    Public Shared bActionsInitialized As Boolean = False
    Sub New()
        MyBase.New(True)
        Me.DisplayName = "Mailboxes"
        Try
            Me.ImageIndex = BrateTecSnapIn.GetIconIndex("Mailboxes")
            Me.SelectedImageIndex = Me.ImageIndex
            Dim fvd As FormViewDescription = New FormViewDescription()
            With fvd
                .DisplayName = "Mailbox List"
                .ViewType = GetType(MailboxesListView)
                .ControlType = GetType(MmcDoubleClickListViewControl)
                Me.ViewDescriptions.Add(fvd)
            End With
            Me.InitActions()
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    Public Sub InitActions()
        ' Any failure below is swallowed, so the node still appears, possibly without its actions.
        Try
            bActionsInitialized = True
            ' The empty-pane check keeps repeated calls from adding the actions twice.
            If Me.ActionsPaneItems.Count = 0 Then
                Me.ActionsPaneItems.Add(New Microsoft.ManagementConsole.Action("New Mailbox...", "Create a new mailbox", BrateTecSnapIn.GetIconIndex("CreateNewMailbox"), "NewMailbox"))

                If CylaTia.Provision.CylaTiaHelper.DefaultMailboxSettingsAvailable Then
                    Me.ActionsPaneItems.Add(New Microsoft.ManagementConsole.Action("Configure Mailbox Defaults...", "Configure default settings for newly created mailboxes.", -1, "ConfigureMailboxDefaults"))
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub CreateNewMailbox()
        Dim MailboxPropertiesCtrl As New NewMailbox(Me.PostOfficeName, "")
        Dim NewItem As New NewItem("Create New Mailbox", MailboxPropertiesCtrl)
        NewItem.SplashImage = BrateTecSnapIn.LoadResourceImage("Images_NewMailboxSplashImage.jpg")
        If NewItem.ShowDialog() = DialogResult.OK Then
            Dim Mbx As Mailbox = ppgMailbox.CreateNewMailbox(Me.HostAddress, Me.PostOfficeName, MailboxPropertiesCtrl.MailboxName, True, _
                modConfig.GetDefaultMailboxQuota(Me.HostAddress), MailboxPropertiesCtrl.MailboxName & "@" & Me.PostOfficeName, _
                True, MailboxPropertiesCtrl.Password, MailboxPropertiesCtrl.LogonType, False)
            ' CType passes Nothing through but throws if another view type is attached; such
            ' errors, like any from this method, are reported by the OnAction wrapper.
            If Not (Mbx Is Nothing) And Not (Me.MailboxesListView Is Nothing) Then
                Me.MailboxesListView.AddMailbox(Mbx)
                Me.MailboxesListView.SelectItem(Mbx.MailboxName)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Being Shared, the defaults editor can be opened for any post office name without a node
    ''' instance.
    ''' </summary>
    Public Shared Sub ConfigureMailboxDefaults(PostofficeName As String)
        Dim MailboxDefaults As New MailboxDefaultsConfiguration(PostofficeName)
        Dim f As New CylaTia.Forms.UserControlHostForm(MailboxDefaults, "Mailbox Defaults")
        f.ShowDialog()
    End Sub


    Public Overrides Sub PerformAction(action As Microsoft.ManagementConsole.Action, status As Microsoft.ManagementConsole.AsyncStatus)
        Select Case action.Tag
            Case "NewMailbox"
                Me.CreateNewMailbox()
            Case "ConfigureMailboxDefaults"
                ConfigureMailboxDefaults(Me.PostOfficeName)
        End Select
    End Sub

    Protected ReadOnly Property MailboxesListView() As MailboxesListView
        Get
            Return CType(Me.ListView, MailboxesListView)
        End Get
    End Property

    Protected ReadOnly Property PostOfficeName() As String
        Get
            Dim ParentNode As ScopeNode = Me.Parent
            Return ParentNode.DisplayName
        End Get
    End Property

End Class
