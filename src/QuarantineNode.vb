' Specialises the queue folder node for quarantined messages. It lists *.mai files in the host's
' quarantine directory, replaces the views with a quarantine list, and adds a Deliver All action
' that the list view carries out.
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports Microsoft.ManagementConsole
Imports CylaTia.Administration
Imports CylaTia.Administration.Configuration
Imports CylaTia.Provision

Public Class QuarantineNode
    Inherits QueueFolderNode

    Public Sub New()
        ' The directory is resolved from the global host when the node is built, not from
        ' HostAddress. The final True hides the expand icon.
        MyBase.New("Quarantine", GetDirectoryInfo(GetQuarantineDirectory(gHost)), "*.mai", GetIconIndex("Quarantine"), True)

        ' Replaces the message icon that the QueueFolderNode constructor assigns to files.
        FilesIconIndex = GetIconIndex("Quarantine")

        CylaTiaServerConnectionRequired = True

        Me.ActionsPaneItems.Add(New Action("Deliver All Messages...", "Deliver all messages", -1, "DeliverAllMessages"))

        ' Any view descriptions added by base constructors are cleared, so the quarantine list is
        ' the only view.
        ViewDescriptions.Clear()
        Dim descr As New FormViewDescription
        descr.DisplayName = "Quarantine List"
        descr.ViewType = GetType(QuarantineListView)
        descr.ControlType = GetType(MmcDoubleClickListViewControl)
        ViewDescriptions.Add(descr)

        ShowRecipientColumn = True
        ShowSenderColumn = True
        ShowStatusColumn = False
    End Sub

    ''' <summary>
    ''' Base actions run first. The deliver-all tag is then handled by the list view currently
    ''' showing.
    ''' </summary>
    Public Overrides Sub PerformAction(ByVal action As Action, ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        MyBase.PerformAction(action, status)

        If action.Tag = "DeliverAllMessages" Then
            QuarantineList.DeliverAllMessages()
        End If
    End Sub

    Protected ReadOnly Property QuarantineList() As QuarantineListView
        Get
            Return CType(ListView, QuarantineListView)
        End Get
    End Property
End Class
