' Hosts an HTML view that runs the external mediag.exe diagnostic tool and then displays the
' mediag.htm page from the temp directory. Initialization and refresh both repopulate
' asynchronously. PopulateImplementation runs the tool to completion before pointing the view at
' that page.
Imports Microsoft.ManagementConsole

Public Class DiagnosticReportView 
    Inherits RefreshableHtmlView
    
    Public Sub New()

    End Sub

    Protected Overrides Sub OnInitialize(ByVal status As AsyncStatus)
        MyBase.OnInitialize(status)
        ' Registers this view on its scope node, which must be a DiagnoseNode or the cast throws.
        CType(Me.ScopeNode, DiagnoseNode).DiagnosticReport = Me
        PopulateAsynchronously(status)
    End Sub

    Protected Overrides Sub OnRefresh(ByVal status As AsyncStatus)
        MyBase.OnRefresh(status)
        PopulateAsynchronously(status)
    End Sub

    Public Shared Sub ExecuteDiagnosticReport(ByVal Progress As Progress, Optional ByVal SendToSupport As Boolean = False)

        Using Process As New Process
        Process.StartInfo.WorkingDirectory = CylaTiaConfiguration.ApplicationDirectory.FullName
        Process.StartInfo.FileName = "mediag.exe"
        Process.StartInfo.Arguments = "/noshow"



        If SendToSupport Then
            Process.StartInfo.Arguments &= " /send"
        End If
        Process.Start()

        Progress.Initialise("Preparing Diagnostic Report", -1)

        ' Polls once a second, advancing the indeterminate progress (total -1) each time, until
        ' the tool exits.
        While Not (Process.HasExited)

            Process.WaitForExit(1000)
            Progress.Increment()

        End While
        End Using

        Progress.Complete()

    End Sub

    Protected Overrides Sub PopulateImplementation()
        If Not IO.File.Exists(IO.Path.Combine(CylaTiaConfiguration.ApplicationDirectory.FullName, "mediag.exe")) Then
            ShowMessage("Could not find mediag.exe application", "If you have just installed CylaTia, please reboot.")
            Exit Sub
        End If

        ShowMessage("Preparing Diagnostic Report", "This may take some time, especially if you have many post offices.")

        ' Blocks until mediag.exe exits, so the Url is set only after the tool has finished.
        ExecuteDiagnosticReport(Progress, False)

        'If you want the ability to read from some where other than the temp directory don't 
        'forget to change the name of the saved file.
        Url = New Uri(System.IO.Path.GetTempPath() & "mediag.htm")

    End Sub
End Class
