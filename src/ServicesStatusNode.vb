' Scope node for the status of all services on the host, with actions to start, stop or restart
' every service at once. PerformAction wraps the MMC status in a Progress object and dispatches by
' tag. Each operation is handed to the open ServicesStatusListView when there is one. Otherwise
' ChangeAllServices enumerates services on HostAddress itself and applies the change one service
' at a time. GetChangeServiceStatusDescription supplies the verb used in the progress title.
Imports Microsoft.ManagementConsole
Public Class ServicesStatusNode
    Inherits ListViewScopeNode
    Public Enum ChangeServiceStatus
        StartService
        StopService
        RestartService
    End Enum
    Public Sub New()
        MyBase.New(True)
        'initialize
        Try
            Me.DisplayName = "Services Status"
            ImageIndex = BrateTecSnapIn.GetIconIndex("Service")
            SelectedImageIndex = ImageIndex
            ActionsPaneItems.Add(New Action("Start All Services...", "Start all services", -1, "StartAllServices"))
            ActionsPaneItems.Add(New Action("Stop All Services...", "Stop all services", -1, "StopAllServices"))
            ActionsPaneItems.Add(New Action("Restart All Services...", "Restart all services", -1, "RestartAllServices"))

            Dim listDescription As New FormViewDescription()
            listDescription.DisplayName = "Services Status"
            listDescription.ViewType = GetType(ServicesStatusListView)
            listDescription.ControlType = GetType(MmcDoubleClickListViewControl)
            ViewDescriptions.Add(listDescription)
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub
    Public Shared Function GetChangeServiceStatusDescription(ByVal Status As ChangeServiceStatus) As String
        ' "Actioning" is the fallback for a value outside the three members, e.g. CType(7,
        ' ChangeServiceStatus).
        Dim Result As String = "Actioning"
        Select Case Status
            Case ChangeServiceStatus.RestartService
                Result = "Restarting"
            Case ChangeServiceStatus.StartService
                Result = "Starting"
            Case ChangeServiceStatus.StopService
                Result = "Stopping"
        End Select
        Return Result
    End Function
    Private Sub ChangeAllServices(ByVal Change As ChangeServiceStatus, ByVal Progress As Progress)
        Dim oService As New Administration.Service
        Try
            oService.Host = HostAddress
            oService.ShortName = ""
            oService.DisplayName = ""
            oService.Status = -1
            ' E.g. RestartService gives the title "Restarting All Services".
            Dim sOperation As String = String.Format("{0} All Services", GetChangeServiceStatusDescription(Change))
            ' Progress is started before enumeration and advanced once per service by its display
            ' name.
            Progress.Initialise(sOperation, -1, "")
            If oService.FindFirstService() = 1 Then
                Do
                    ' A restart stops and then starts each service before moving on to the next
                    ' one, so the services are not all stopped at the same time.
                    If Change = ChangeServiceStatus.StopService Or Change = ChangeServiceStatus.RestartService Then oService.StopService()
                    If Change = ChangeServiceStatus.StartService Or Change = ChangeServiceStatus.RestartService Then oService.StartService()
                    Progress.Increment(oService.DisplayName)
                    ' Fields are blanked before FindNextService as they were before
                    ' FindFirstService; the loop continues while it returns 1.
                    oService.ShortName = ""
                    oService.DisplayName = ""
                    oService.Status = -1
                Loop While 1 = oService.FindNextService()
            End If
        Catch oException As Exception
            BrateTecSnapIn.ReportSnapInException(oException, Nothing)
        End Try
        ' Complete runs after the Try block, so the progress is closed even when enumeration or a
        ' service change fails.
        Progress.Complete("")
    End Sub
    Private Sub StartAllServices(ByVal Progress As Progress)
        Try
            ' The list view may be Nothing; in that case the node performs the change itself, as
            ' in the two operations below.
            If ServicesList IsNot Nothing Then
                ServicesList.StartAllServices(Progress)
            Else
                ChangeAllServices(ChangeServiceStatus.StartService, Progress)
            End If
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub
    Private Sub StopAllServices(ByVal Progress As Progress)
        Try
            If ServicesList IsNot Nothing Then
                ServicesList.StopAllServices(Progress)
            Else
                ChangeAllServices(ChangeServiceStatus.StopService, Progress)
            End If
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub
    Private Sub RestartAllServices(ByVal Progress As Progress)
        Try
            If ServicesList IsNot Nothing Then
                ServicesList.RestartAllServices(Progress)
            Else
                ChangeAllServices(ChangeServiceStatus.RestartService, Progress)
            End If
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    Public Overrides Sub PerformAction(ByVal action As Action, ByVal status As AsyncStatus)
        ' One Progress wraps the status for whichever operation runs; an unrecognised tag leaves
        ' it unused.
        Dim Progress As New Progress(status)

        Select Case action.Tag
            Case "StartAllServices"
                StartAllServices(Progress)
            Case "StopAllServices"
                StopAllServices(Progress)
            Case "RestartAllServices"
                RestartAllServices(Progress)
        End Select
    End Sub
    Protected ReadOnly Property ServicesList() As ServicesStatusListView
        Get
            ' ListView is returned as a ServicesStatusListView; it may be Nothing, which the three
            ' operations check.
            Return ListView
        End Get
    End Property
End Class
