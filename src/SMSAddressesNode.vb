' Represents an SMS addresses node in the MMC scope tree. It shows its entries in a
' SMSAddressesListView and offers one action for creating an address. Choosing the action reaches
' NewSMSAddress through PerformAction, matched by its "NewSMSAddress" tag. NewSMSAddress opens a
' property-page wizard seeded with the parent node's display name and refreshes the open list
' after the dialog returns OK.
Imports Microsoft.ManagementConsole
Public Class SMSAddressesNode
    Inherits ListViewScopeNode
    Public Sub New()
        MyBase.New(True)
        'initialize
        Try
            Me.DisplayName = "SMS Addresses"
            ImageIndex = BrateTecSnapIn.GetIconIndex("SMSAddresses")
            SelectedImageIndex = ImageIndex
            Dim aliasListDescription As New FormViewDescription()
            aliasListDescription.DisplayName = "SMS Addresses"
            aliasListDescription.ViewType = GetType(SMSAddressesListView)
            aliasListDescription.ControlType = GetType(MmcDoubleClickListViewControl)
            ViewDescriptions.Add(aliasListDescription)

            ' The last argument is the tag PerformAction matches on, so the two strings must stay
            ' identical.
            ActionsPaneItems.Add(New Action("New SMS Address...", "Create a new SMS address", BrateTecSnapIn.GetIconIndex("CreateNewSMSAddress"), "NewSMSAddress"))
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub
    Private Sub NewSMSAddress()
        Try
            Dim ppg As New ppgSMSAddress()
            Dim sParameters As New Dictionary(Of String, Object)
            ' The parent node's display name is passed as the post office the new address belongs
            ' to; with no parent, reading it throws and the Catch below reports it.
            sParameters.Add("postoffice", PostOfficeName)
            Dim ctlPropertyPage As New NewItemPropertyPageControl(ppg, sParameters)
            Dim newItemForm As New NewItem("Create New SMS Address", ctlPropertyPage)
            newItemForm.SplashImage = BrateTecSnapIn.LoadResourceImage("Images_NewSMSAddressSplashImage.jpg")
            Dim dr As DialogResult = newItemForm.ShowDialog()
            If dr = DialogResult.OK Then
                ' The list view may be Nothing, in which case no refresh is attempted.
                If SMSAddressesList IsNot Nothing Then SMSAddressesList.Populate()
            End If

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    Public Overrides Sub PerformAction(ByVal action As Action, ByVal status As AsyncStatus)
        Select Case action.Tag
            Case "NewSMSAddress"
                NewSMSAddress()
        End Select
    End Sub
    Private ReadOnly Property SMSAddressesList() As SMSAddressesListView
        Get
            Return ListView
        End Get
    End Property
    Private ReadOnly Property PostOfficeName() As String
        Get
            Dim ParentNode As ScopeNode = Me.Parent
            Return ParentNode.DisplayName
        End Get
    End Property
End Class
