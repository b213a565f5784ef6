' Creates a new annotation file for a postoffice, named by the user and either filled from a
' template or left blank. CreateAnnotation loads the template text, postoffice and extension into
' a fresh form, shows it modally and returns the file name stored in msNew, so an empty result
' means no file was created. The OK handler validates the name and refuses one whose file already
' exists. It then writes the file and, when an error template was supplied, a companion file
' prefixed ERROR-.
Option Strict On
Option Explicit On

Imports System.IO
Imports CylaTia.Administration
Imports CylaTia.Administration.Web


Friend Class frmCreateAnnotation
    Inherits System.Windows.Forms.Form
    Private msPostoffice As String
    Private msTemplateString As String
    Private msTemplateErrorString As String
    Private msExtension As String
    Private msNew As String

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' Validate the message name
        If String.IsNullOrEmpty(txtName.Text.Trim()) Then
            MessageBox.Show("You must enter a name for this message", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtName.Focus()
            Exit Sub
        End If
        ' Check for invalid characters
        If Not ValidDirectoryName(txtName.Text) Then
            MessageBox.Show("You must enter a valid name for this message", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtName.Focus()
            Exit Sub
        End If

        Dim sTemplate As String
        Dim sErrorTemplate As String

        sTemplate = msTemplateString
        sErrorTemplate = msTemplateErrorString
        ' The blank option clears both texts, so the files are still created but hold only an
        ' empty line.
        If optBlank.Checked Then
            sTemplate = String.Empty
            sErrorTemplate = String.Empty
        End If
        ' With neither option checked nothing is written and msNew stays empty.
        If optTemplate.Checked = True Or optBlank.Checked Then
            Dim oFileInfo As FileInfo
            Dim oFile As StreamWriter

            Dim sConfigDir As String = String.Empty
            Dim sConfigFile As String
            ' For example, postoffice Main, name Footer and extension .txt give
            ' postoffices\Main\annotations\Footer.txt under the mail configuration directory.
            sConfigFile = System.IO.Path.Combine(GetMailConfigDirectory(sConfigDir), "postoffices\" & msPostoffice & "\annotations\" & txtName.Text & msExtension)
            oFileInfo = New FileInfo(sConfigFile)
            If oFileInfo.Exists Then
                MessageBox.Show("This message name already exists. Please choose another.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtName.Focus()
                Exit Sub
            End If

            oFile = New StreamWriter(oFileInfo.Open(FileMode.Create, FileAccess.Write, FileShare.Read))
            oFile.WriteLine(sTemplate)
            oFile.Close()
            ' msNew holds the file name with its extension, not the full path. It is set before
            ' the error file is written, so a failure there still returns the name.
            msNew = txtName.Text & msExtension

            ' The test uses the supplied error template, not sErrorTemplate, so the blank option
            ' still creates an empty ERROR- file. FileMode.Create replaces any existing one.
            If Not String.IsNullOrEmpty(msTemplateErrorString) Then
                sConfigDir = String.Empty
                sConfigFile = System.IO.Path.Combine(GetMailConfigDirectory(sConfigDir), "postoffices\" & msPostoffice & "\annotations\ERROR-" & txtName.Text & msExtension)
                Dim oError As New FileInfo(sConfigFile)
                Dim oErrorFile As New StreamWriter(oError.Open(FileMode.Create, FileAccess.Write, FileShare.Read))
                oErrorFile.WriteLine(sErrorTemplate)
                oErrorFile.Close()
            End If
        End If

        Me.Close()
    End Sub

    Public Shared Function CreateAnnotation(ByRef sTemplateString As String, ByRef sTemplateErrorString As String, ByRef sPostoffice As String, ByRef sExtension As String) As String
        Dim frmDisplay As New frmCreateAnnotation
        frmDisplay.msPostoffice = sPostoffice
        frmDisplay.msTemplateString = sTemplateString
        frmDisplay.msTemplateErrorString = sTemplateErrorString
        frmDisplay.msExtension = sExtension
        frmDisplay.msNew = ""

        ' Exceptions raised while the dialog runs, including file errors in the OK handler, are
        ' reported here instead of propagating, and whatever msNew holds is still returned.
        Try
            frmDisplay.ShowDialog()
        Catch e As Exception
            BrateTecSnapIn.ReportSnapInException(e, Nothing)
        End Try
        CreateAnnotation = frmDisplay.msNew
        frmDisplay.Dispose()
    End Function

End Class
