' Represents one managed server in the snap-in tree. Its stored address overrides HostAddress, so
' every descendant node targets this server. The constructor adds the fixed child nodes and, for
' hosts other than localhost, a removal action. Property pages are chosen by licence, edition and
' product version checks against the address. Removal unregisters the server first and changes the
' tree only if that succeeds.
Imports System
Imports System.Collections.Generic
Imports Microsoft.ManagementConsole
Imports CylaTia.Administration
Imports CylaTia.Administration.Configuration

Public Class ServerNode
    Inherits ScopeNodeBase

    ''' <summary>
    ''' Set only in the constructor, and returned by HostAddress.
    ''' </summary>
    Private _HostAddress As String

    Public Sub New(ByVal ServerName As String, ByVal HostAddress As String)
        DisplayName = ServerName
        ImageIndex = GetIconIndex("Server")
        SelectedImageIndex = ImageIndex

        _HostAddress = HostAddress
        ' Enabling Properties lets the node raise OnAddPropertyPages.
        EnabledStandardVerbs = EnabledStandardVerbs Or EnabledStandardVerbs.Properties

        Children.Add(New SystemNode)
        Children.Add(New ConnectorsNode)
        Children.Add(New ExtensionsNode)
        Children.Add(New ProvisionNode)

        ' The local server cannot be removed, so only other hosts get the action.
        If HostAddress <> "localhost" Then
            Me.ActionsPaneItems.Add(New Microsoft.ManagementConsole.Action("Remove Cluster Node", "Remove this server node from the management cluster", -1, "RemoveClusterNode"))
        End If
    End Sub

    Public Overrides ReadOnly Property HostAddress() As String
        Get
            Return _HostAddress
        End Get
    End Property

    ''' <summary>
    ''' Every page shares one dictionary holding the address under the key host. General is always
    ''' added, and each later page depends on its own independent check, so any mix of pages can
    ''' appear. And and Or evaluate both sides, so every edition and version call in a condition
    ''' runs even once the result is decided.
    ''' </summary>
    Protected Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As Microsoft.ManagementConsole.PropertyPageCollection)
        Dim properties As New Dictionary(Of String, Object)

        properties.Add("host", HostAddress)
        propertyPageCollection.Add(New GenericPropertyPage("General", New ppgServerGeneral, properties))

        ' If the licence allows, display policy information
        If IsEnterpriseInstalled(HostAddress) _
                Or GrantedLicense(12900) Then
            propertyPageCollection.Add(New GenericPropertyPage("Policies", New ppgServerPolicies, properties))
        End If

        ' Authentication Policy
        If GetMMCProductVersion > 8 And GetCylaTiaEdition(HostAddress) >= CylaTiaEdition.Enterprise Then
            propertyPageCollection.Add(New GenericPropertyPage("Auth Policies", New ppgAuthPolicy, properties))
        End If

        ' FaceBook
        If GetMMCProductVersion > 8 And GetCylaTiaEdition(HostAddress) >= CylaTiaEdition.Enterprise Then
            propertyPageCollection.Add(New GenericPropertyPage("Facebook", New ppgFaceBook, properties))
        End If

        ' For example, Professional at product version 3 gets SSL through the second clause, and
        ' any install at version 9 or above gets it through the third.
        If (IsEnterpriseInstalled(HostAddress) And GetProductVersion >= 2) _
                Or (IsProfessionalInstalled(HostAddress) And GetProductVersion >= 3) _
                Or GetProductVersion >= 9 Then
            ' SSL feature is available from Enterprise 2.0, Professional 3.0
            propertyPageCollection.Add(New GenericPropertyPage("SSL", New ppgSSL, properties))
        End If

        ' If the licence allows, display auditing information
        If (IsEnterpriseInstalled(HostAddress) And GetProductVersion >= 2) _
                Or (IsProfessionalInstalled(HostAddress) And GetProductVersion >= 3) Then
            propertyPageCollection.Add(New GenericPropertyPage("Auditing", New ppgServerAuditing, properties))
        End If


        ' Web Services
        If GetCylaTiaEdition(HostAddress) >= CylaTiaEdition.Enterprise Then
            propertyPageCollection.Add(New GenericPropertyPage("Web Services", New AdministrationWebServicesConfiguration, properties))
        End If

        ' Autodiscovery
        If GetProductVersion >= 8 AndAlso GetCylaTiaEdition(HostAddress) >= CylaTiaEdition.Enterprise Then
            propertyPageCollection.Add(New GenericPropertyPage("Autodiscovery", New AutodiscoveryServerSettings, properties))
        End If

    End Sub

    ''' <summary>
    ''' Handles only the removal tag. The server is asked to drop the entry for this address, and if
    ''' that call does not return 1, a message is shown and the tree is left unchanged. On success
    ''' the name leaves the parent's list before the node is detached, and the CType requires the
    ''' parent to be a ServersNode. Other failures are reported through ReportSnapInException.
    ''' </summary>
    Protected Overrides Sub OnAction(ByVal action As Microsoft.ManagementConsole.Action, ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        Dim lOldValue As Long = 0

        Try
            Dim sAction As Object = action.Tag

            Select Case sAction
                Case "RemoveClusterNode"
                    ' Checked again here, so a localhost node gets a message instead of being
                    ' removed.
                    If HostAddress <> "localhost" Then
                        Dim oServer As New Server
                        With oServer
                            ' The request is sent with an empty Host, while Address names the
                            ' entry to remove. The remaining fields are set to empty or -1.
                            .Host = ""
                            .SetHost()
                            .Address = HostAddress
                            .DisplayName = ""
                            .Port = -1
                            .Status = -1

                            If .RemoveServer() <> 1 Then MsgBox("Unable to remove") : Exit Sub
                        End With

                        CType(Me.Parent, ServersNode).ServerNames.Remove(DisplayName)
                        Me.Parent.Children.Remove(Me)
                    Else
                        MsgBox("Cannot remove localhost node")
                    End If
            End Select
        Catch e As Exception

            ReportSnapInException(e)

        End Try
    End Sub
End Class
