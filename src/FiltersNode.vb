' Defines the Filters scope node, whose content depends on the edition. Standard gets only an HTML
' upgrade page. Other editions get a filters list view plus actions to create and order filters.
' PerformAction dispatches on the action tag to dialog-driven helpers, and both helpers reach the
' list through the node's current list view.
Imports CylaTia.Administration
Imports Microsoft.ManagementConsole
Imports CylaTia.Administration.Console.BrateTecSnapIn

Public Class FiltersNode
    Inherits ListViewScopeNode

    Public Sub New()
        MyBase.New(True)

        DisplayName = "Filters"

        Try

            ImageIndex = GetIconIndex("Filter")
            SelectedImageIndex = ImageIndex

            If (GetCylaTiaEdition(gHost) = CylaTiaEdition.Standard) Then
                ' Clearing first makes the upgrade page the only view, and no actions are added
                ' for this edition.
                ViewDescriptions.Clear()
                ' The page's query string carries the product version and the edition.
                Dim vwd As New HtmlViewDescription(New Uri(String.Format("https://www.vendor.example/upgrade_standard.asp?page=spamprotection&v={0}&e={1}", CylaTia.Administration.modConfig.GetProductVersion(""), GetCylaTiaEdition(gHost))))
                vwd.DisplayName = "Upgrade"
                vwd.ViewType = GetType(HtmlView)
                ViewDescriptions.Add(vwd)

            Else
                ActionsPaneItems.Add(New Action("Create New Filter...", _
                                        "Create new filter", _
                                        GetIconIndex("CreateNewFilter"), _
                                        "CreateNewFilter"))

                ActionsPaneItems.Add(New Action("Order Filters...", _
                                           "Order filters", _
                                            -1, _
                                           "OrderFilters"))
                Dim vwd As New FormViewDescription()

                vwd.DisplayName = "Filters List"
                vwd.ViewType = GetType(FiltersListView)

                vwd.ControlType = GetType(MmcDoubleClickListViewControl)
                ViewDescriptions.Add(vwd)
            End If

        Catch ex As Exception
            ReportSnapInException(ex, Nothing)
        End Try

    End Sub


    ''' <summary>
    ''' Opens the add-filter dialog with an empty address. A returned filter is appended to the open
    ''' list view. Nothing happens if the dialog returns Nothing or no filters view is showing.
    ''' </summary>
    Private Sub CreateNewFilter()

        Try

            Dim NewFilter As Filter
            Dim Address As String = String.Empty
            NewFilter = frmFilterItem.AddFilter(Address, "", "", HostAddress)
            If (Not NewFilter Is Nothing And Not FiltersList Is Nothing) Then
                FiltersList.AddFilter(NewFilter)
            End If

        Catch ex As Exception
            ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    Private Sub OrderFilters()
        Try

            ' ShowDialog blocks, and the list is repopulated afterwards whatever the dialog
            ' result, so any reordering appears.
            Using frm As New frmFilters

                frm.ShowDialog()
            End Using

            ' Refresh
            ListView.Populate()
        Catch ex As Exception
            ReportSnapInException(ex, Nothing)
        End Try
    End Sub


    Public Overrides Sub PerformAction(ByVal action As Microsoft.ManagementConsole.Action, ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        Dim Tag As Object

        Tag = action.Tag

        ' Tags not listed here are ignored.
        Select Case Tag
            Case "CreateNewFilter"
                CreateNewFilter()
            Case "OrderFilters"
                OrderFilters()

        End Select

    End Sub

    Protected ReadOnly Property FiltersList() As FiltersListView
        Get
            ' Returns Nothing when no view is showing, and CType throws if the current view is not
            ' a FiltersListView.
            Return CType(MyBase.ListView, FiltersListView)
        End Get

    End Property

End Class
