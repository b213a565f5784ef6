' Builds the Diagnose scope node with a message-tracking child, a Refresh verb and an action that
' sends the diagnostic report to support. On a remote host the only view is an informational
' message, while locally the node hosts DiagnosticReportView in a refreshable HTML control. A
' refresh repopulates the report through DiagnosticReport, which is whatever view has been
' assigned to that property.
Imports Microsoft.ManagementConsole
Imports System.Windows.Forms

Public Class DiagnoseNode
    Inherits ScopeNodeBase

    Private _DiagnosticReport As DiagnosticReportView = Nothing

    Public Sub New()
        DisplayName = "Diagnose"
        Try
            ImageIndex = BrateTecSnapIn.GetIconIndex("Diagnose")
            SelectedImageIndex = ImageIndex

            ' Plain assignment replaces any verbs enabled earlier instead of adding Refresh to
            ' them.
            EnabledStandardVerbs = StandardVerbs.Refresh
            ActionsPaneItems.Add(New Microsoft.ManagementConsole.Action("Send Diag Output To Support...", "Send diagnostic report to CylaTia for support", -1, "SendDiagReport"))

            Children.Add(New TrackMessageNode)

            ViewDescriptions.Clear()
            ' The diagnostic utility is only offered locally, so a remote host gets a message view
            ' instead.
            If modMain.IsRemote(HostAddress) Then
                Dim msg As New MessageViewDescription("Diagnostic Utility Must Be Run Locally", "The CylaTia Diagnostic Utility cannot be executed remotely.  You must run it directly on the local server.", MessageViewIcon.Information)
                msg.DisplayName = "Diagnostic Utility Must Be Run Locally"
                msg.ViewType = GetType(MessageView)
                ViewDescriptions.Add(msg)
            Else
                Dim vwDiagReport As New FormViewDescription()
                vwDiagReport.DisplayName = "Diagnostic Report"
                vwDiagReport.ViewType = GetType(DiagnosticReportView)
                vwDiagReport.ControlType = GetType(RefreshableHtmlViewControl)

                ViewDescriptions.Add(vwDiagReport)
            End If
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex)
        End Try
    End Sub

    Private Sub SendDiagReport(ByVal [Progress] As Progress)
        If MessageBox.Show("This will send your diagnostic output to CylaTia support. You only need to do this if " & vbCrLf & _
                           "sending in a support request, or if requested by our support staff. Do you wish to send?", "Send Report", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.OK Then
            ' Runs only after the user confirms, so Cancel sends nothing.
            DiagnosticReportView.ExecuteDiagnosticReport(Progress, True)
        End If
    End Sub

    Protected Overrides Sub OnAction(ByVal action As Microsoft.ManagementConsole.Action, ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        ' A Progress wrapping the status is created for every action, whatever its tag.
        Dim [Progress] As New Progress(status)

        If action.Tag = "SendDiagReport" Then
            SendDiagReport(Progress)
        End If
    End Sub

    Protected Overrides Sub OnRefresh(ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        MyBase.OnRefresh(status)


        ' With no report view assigned, a refresh does only the base work.
        If DiagnosticReport IsNot Nothing Then
            DiagnosticReport.PopulateAsynchronously(status)
        End If

    End Sub

    Public Property DiagnosticReport() As DiagnosticReportView
        Get
            Return _DiagnosticReport
        End Get
        Set(ByVal value As DiagnosticReportView)
            _DiagnosticReport = value
        End Set
    End Property

End Class
