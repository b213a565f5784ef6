' Reports whether spam blocks exist for one IP address by looking for a file named after that IP
' with a .tab extension. It checks the mail configuration's Connections\Spam folder and each
' postoffice's own Connections\Spam folder. ViewReport stores the IP in msIP, which every lookup
' uses to build its path, and decides whether to show the form at all. The View button and a
' double-click on a listed postoffice each open the matching file through BrateTecSnapIn.EditFile.
Option Strict Off
Option Explicit On

Imports CylaTia.Administration
Imports System.IO
Friend Class frmSpamReportView
    Inherits System.Windows.Forms.Form
        Private msIP As String
        Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
            Me.Close()
        End Sub

        ''' <summary>
        ''' Enables View only when the system-wide file exists and fills the postoffice list. When
        ''' neither finds anything, it closes the form without showing it.
        ''' </summary>
        Public Shared Sub ViewReport(ByRef sIP As String)
            Dim fSpacBlockView As frmSpamReportView
            Dim bSystemBlock As Boolean
            fSpacBlockView = New frmSpamReportView
            fSpacBlockView.msIP = sIP
            bSystemBlock = fSpacBlockView.SystemBlocked()
            fSpacBlockView.cmdView.Enabled = bSystemBlock
            If Not bSystemBlock Then
                fSpacBlockView.lblCaption.Text = "No system blocks for the selected IP are in effect."
            End If

            fSpacBlockView.CheckPostoffices()
            If Not fSpacBlockView.cmdView.Enabled And fSpacBlockView.lstPostoffices.Items.Count = 0 Then
                MessageBox.Show("No blocks for the entered IP address are in effect.", "IP Blocks", MessageBoxButtons.OK, MessageBoxIcon.Information)
                fSpacBlockView.Close()
                Exit Sub
            End If

            fSpacBlockView.ShowDialog()
            ' ShowDialog does not dispose the form when it closes, so it is disposed here after
            ' the user dismisses it.
            fSpacBlockView.Dispose()
        End Sub


        Private Function SystemBlocked() As Boolean
            Dim sPath As String

            Try
                sPath = System.IO.Path.Combine(modConfig.GetMailConfigDirectory(""), "Connections\Spam\" & msIP & ".tab")
                SystemBlocked = File.Exists(sPath)
            Catch ex As Exception
                ' Any failure, including from the config directory lookup, counts as no system
                ' block and leaves View disabled.
                Return False
            End Try
        End Function

        'Check for existence of spam report files for this IP address
        Private Sub CheckPostoffices()
            Dim sPostofficePath As String
            Dim sFilename As String
            Dim oPostoffice As Postoffice

        Try
            oPostoffice = New Postoffice
            ' The same object is reset to an empty account and name with status -1 before the
            ' first search and before each next one. A search counts as found only when it returns
            ' 1.
            With oPostoffice
                .Account = ""
                .Name = ""
                .Status = -1
            End With
            sPostofficePath = modConfig.GetMailConfigDirectory("")

            If oPostoffice.FindFirstPostoffice = 1 Then
                Do
                    sFilename = System.IO.Path.Combine(sPostofficePath, "Postoffices\" & oPostoffice.Name & "\Connections\Spam\" & msIP & ".tab")
                    If File.Exists(sFilename) Then
                        lstPostoffices.Items.Add((oPostoffice.Name))
                    End If
                    oPostoffice.Account = ""
                    oPostoffice.Name = ""
                    oPostoffice.Status = -1
                Loop Until Not (oPostoffice.FindNextPostoffice = 1)
            End If
            Catch ex As Exception
                ' An error ends the scan but keeps the postoffices already added, so the list may
                ' be partial.
                MessageBox.Show("Error trying to read spam blocks: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub


        Private Sub cmdView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdView.Click
            Dim sPostofficePath As String
            Dim sFilePath As String

            sPostofficePath = modConfig.GetMailConfigDirectory("")

            sFilePath = System.IO.Path.Combine(sPostofficePath, "Connections\Spam\" & msIP & ".tab")
            If File.Exists(sFilePath) Then
                BrateTecSnapIn.EditFile(sFilePath)
            Else
                MessageBox.Show("TCP/IP Address " & msIP & " was not found in spam report list", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End Sub


    Private Sub lstPostoffices_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstPostoffices.DoubleClick
        Dim sPostoffice As String
            Dim sPostofficePath As String
            Dim sFilePath As String

            sPostofficePath = modConfig.GetMailConfigDirectory("")
        ' A double-click on empty list space leaves no selection, so nothing is opened.
        If lstPostoffices.SelectedItem Is Nothing Then Exit Sub
        sPostoffice = lstPostoffices.SelectedItem.ToString
        sFilePath = System.IO.Path.Combine(sPostofficePath, "Postoffices\" & sPostoffice & "\Connections\Spam\" & msIP & ".tab")
        If File.Exists(sFilePath) Then
            BrateTecSnapIn.EditFile(sFilePath)
        Else
            MessageBox.Show("TCP/IP Address " & msIP & " was not found in spam Report list", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
End Class
