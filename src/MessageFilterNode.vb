' Builds the console node for message filtering and chooses its content from the edition reported
' for the current host. In the Standard edition the node shows only an HTML upgrade page. In every
' other edition it shows a filter list view, a Logs child with log folders, and the Refresh and
' Properties verbs. SpamAssassinLogFilePath gives the Logs child an optional third folder by
' reading a local configuration file.
Imports System
Imports System.Collections.Generic
Imports Microsoft.ManagementConsole
Imports CylaTia.Administration

Public Class MessageFilterNode
    Inherits ListViewScopeNode

    Public Sub New()
        DisplayName = "Message Filter"

        ' Exceptions are reported and swallowed, so the node keeps only what was built before the
        ' failure; a failing log path lookup stops before Children.Add, so no Logs child appears.
        Try

            ImageIndex = BrateTecSnapIn.GetIconIndex("Filter")
            SelectedImageIndex = ImageIndex


            'Initialise the edition.  There is no configuration in the free edition
            If CylaTia.Administration.modLicense.GetCylaTiaEdition(modRemoteAdmin.gHost) = CylaTia.CylaTiaEdition.Standard Then
                'Clear the views so we can configure for view
                Me.ViewDescriptions.Clear()

                ' The upgrade page address carries the current product version and the edition
                ' value as query parameters.
                Dim UpgradeViewDescription As New HtmlViewDescription(New Uri(String.Format("http://www.vendor.example/upgrade_standard.asp?page=messagefilter&v={0}&e={1}", CylaTia.Administration.modConfig.GetProductVersion(""), CylaTia.Administration.modLicense.GetCylaTiaEdition(modRemoteAdmin.gHost))))
                UpgradeViewDescription.DisplayName = "Upgrade"
                UpgradeViewDescription.ViewType = GetType(HtmlView)

                ViewDescriptions.Add(UpgradeViewDescription)
            Else
                Dim lvdFilters As New FormViewDescription
                lvdFilters.DisplayName = "Message Filters List"
                lvdFilters.ViewType = GetType(MessageFilterListView)
                lvdFilters.ControlType = GetType(MmcDoubleClickListViewControl)
                ViewDescriptions.Add(lvdFilters)

                Dim LogsNode As LogsNode
                LogsNode = New LogsNode
                ' Each folder gets a display name, a directory resolved for this node's host, and
                ' a file name pattern that selects the report files within it.
                LogsNode.AddLogFolderChildNode("Filters", modConfig.GetFilterActivityLogPath(Me.HostAddress), "MTAFILTER-Report-*.log")
                LogsNode.AddLogFolderChildNode("Antivirus", modConfig.GetAVActivityLogPath(Me.HostAddress), "MEAVGEN-Report-*.log")

                Dim strSpamAssassinLogPath As String = SpamAssassinLogFilePath()
                ' An empty path means no configuration file or usable directory was found, so the
                ' folder is left out instead of being added with a blank path.
                If strSpamAssassinLogPath.Length > 0 Then LogsNode.AddLogFolderChildNode("SpamAssassin", strSpamAssassinLogPath, "SpamD*.log")

                Children.Add(LogsNode)

                ' We are a MMC list view not just a scope node
                Me.EnabledStandardVerbs = Me.EnabledStandardVerbs Or StandardVerbs.Refresh Or StandardVerbs.Properties
            End If


        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub


    ''' <summary>
    ''' Returns the directory of the syslog file named in the first configuration file found at
    ''' three fixed locations, probed in order. Returns an empty string when no file exists, the
    ''' tags are missing, or the directory does not exist. Any exception while reading is swallowed
    ''' and also yields the empty string.
    ''' </summary>
    Private Function SpamAssassinLogFilePath() As String
        Dim SpamAssassinConfigFile As String = ""
        Dim SpamAssassinLogFilePathByDefault As String = ""

        Try

            '''' NetPing v3 version
            If FileExists("C:\ProgramData\JAM Software\spamdService\SpamD.config") Then
                SpamAssassinConfigFile = "C:\ProgramData\JAM Software\spamdService\SpamD.config"

            ElseIf FileExists("C:\ProgramData\JAM Software\spamdService\SpamAssassinServiceController.config") Then
                SpamAssassinConfigFile = "C:\ProgramData\JAM Software\spamdService\SpamAssassinServiceController.config"

                '''' NetPing v2 or earlier version
            ElseIf FileExists("C:\Documents and Settings\All Users\Application data\JAM Software\spamdService\SpamD.config") Then
                SpamAssassinConfigFile = "C:\Documents and Settings\All Users\Application data\JAM Software\spamdService\SpamD.config"

            Else
                Return SpamAssassinLogFilePathByDefault

            End If


            Dim ConfigText As String
            ConfigText = System.IO.File.ReadAllText(SpamAssassinConfigFile)

            ' The searches ignore letter case, and only the first occurrence of each tag is used.
            Dim SyslogStart As Integer = ConfigText.IndexOf("<syslog>", StringComparison.CurrentCultureIgnoreCase)
            Dim SyslogStop As Integer = ConfigText.IndexOf("</syslog>", StringComparison.CurrentCultureIgnoreCase)
            Dim SyslogPath As String = ""
            Dim SyslogFileDirectory As String

            ' Both tags are required, with the closing tag after the opening one. Example:
            ' "<syslog>C:\Logs\spamd.log</syslog>" gives SyslogStart 0 and SyslogStop 25, so
            ' Substring(8, 17) yields C:\Logs\spamd.log. The 8 is the length of the opening tag.
            If SyslogStart > -1 And SyslogStop > SyslogStart Then
                SyslogPath = ConfigText.Substring(SyslogStart + 8, SyslogStop - SyslogStart - 8)

                If Not SyslogPath.Length = 0 Then
                    SyslogFileDirectory = System.IO.Path.GetDirectoryName(SyslogPath)
                    ' For that example GetDirectoryName gives C:\Logs, which is returned only if
                    ' the folder exists; otherwise the empty default is returned.
                    If System.IO.Directory.Exists(SyslogFileDirectory) Then
                        Return SyslogFileDirectory
                    End If

                End If

            End If

        Catch ex As Exception

        End Try

        Return SpamAssassinLogFilePathByDefault

    End Function

    ''' <summary>
    ''' The single General page receives this node's host address under the key "host".
    ''' </summary>
    Protected Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As PropertyPageCollection)
        Dim ppgHost As New Dictionary(Of String, Object)
        Try
            ppgHost.Add("host", Me.HostAddress)
            propertyPageCollection.Add(New GenericPropertyPage("General", New ppgPlugins, ppgHost, Nothing, Nothing))

        Catch ex As System.Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try

    End Sub

End Class
