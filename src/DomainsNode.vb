' Provides the console scope node that lists one post office's domains, with the post office taken
' from the parent's display name. Its single action, routed by tag through PerformAction, asks for
' a domain name and creates the domain. The new domain then gets its mappings, is added to the
' attached list view and has its properties opened.
Imports Microsoft.ManagementConsole
Imports CylaTia.Administration.Console.modRemoteAdmin
Imports Microsoft.VisualBasic.CompilerServices
Imports System.Globalization
Public Class DomainsNode : Inherits ListViewScopeNode

    Public Sub New()
        MyBase.New(True)

        Try
            DisplayName = "Domains"
            ImageIndex = BrateTecSnapIn.GetIconIndex("Domains")
            SelectedImageIndex = ImageIndex

            Dim vd As New Microsoft.ManagementConsole.FormViewDescription
            vd.DisplayName = "Domains List"
            vd.ViewType = GetType(DomainsListView)
            vd.ControlType = GetType(MmcDoubleClickListViewControl)
            ViewDescriptions.Add(vd)

            ActionsPaneItems.Add(New Microsoft.ManagementConsole.Action("New Domain...", "Create a new domain", BrateTecSnapIn.GetIconIndex("CreateNewDomain"), "NewDomain"))

        Catch Ex As Exception
            BrateTecSnapIn.ReportSnapInException(Ex, Nothing)
        End Try
    End Sub

    Private Sub NewDomain()
        Dim vDomName As String = String.Empty

        Try
            ' From MMC product version 8 on, the name is converted to its ASCII form through
            ' IdnMapping, so "bücher.example" becomes "xn--bcher-kva.example". A conversion
            ' exception is swallowed, and the name as typed goes on to validation.
            If InputBox.GetInput("Create New Domain", "Enter a name for the new domain:", vDomName) = True Then
                If modMain.GetMMCProductVersion("") >= 8 Then
                    Try
                        Dim vIDN As New IdnMapping
                        vDomName = vIDN.GetAscii(vDomName)
                    Catch ex As Exception

                    End Try
                End If
                If Domain.ValidDomain(vDomName, True) = False Then
                    MessageBox.Show("Invalid domain name", "Invalid Domain Name", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    Dim vExistingPOName As String = String.Empty
                    ' A domain already allocated to any post office on this host is refused, and
                    ' the message names the post office that owns it.
                    If Domain.DomainExists(vDomName, vExistingPOName, HostAddress) = True Then
                        MessageBox.Show("The domain you are trying to add is already allocated to the postoffice " & vExistingPOName & ". Please use another domain name.", "Domain Exists", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        Dim vDom As New Domain
                        vDom.Host = HostAddress
                        vDom.SetHost()
                        vDom.AccountName = PostOfficeName
                        vDom.DomainName = vDomName
                        ' The domain is created with status 1, and an AddDomain result of 0 is
                        ' treated as failure.
                        vDom.Status = 1
                        If vDom.AddDomain() = 0 Then
                            MessageBox.Show("Failed to create domain", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            ' Mappings are created only after AddDomain succeeds. The list and the
                            ' properties dialog are updated only when a list view is attached.
                            ppgDomain.CreateNewDomainMappings(PostOfficeName, vDomName)
                            If DomainsListView Is Nothing = False Then
                                DomainsListView.AddDomain(vDom)
                                DomainsListView.ShowItemProperties(vDom.DomainName)
                            End If
                        End If
                    End If
                End If
            End If
        Catch Ex As Exception
            BrateTecSnapIn.ReportSnapInException(Ex, Nothing)
        End Try
    End Sub


    Public Overrides Sub PerformAction(ByVal action As Microsoft.ManagementConsole.Action, ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        Select Case action.Tag
            Case "NewDomain"
                NewDomain()
        End Select
    End Sub

    Protected ReadOnly Property DomainsListView() As DomainsListView
        Get
            Return CType(Me.ListView, DomainsListView)
        End Get
    End Property

    ''' <summary>
    ''' The parent node's display name is used as the post office name for the new domain.
    ''' </summary>
    Protected ReadOnly Property PostOfficeName() As String
        Get
            Return Me.Parent.DisplayName
        End Get
    End Property

End Class
