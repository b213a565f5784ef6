' Edits the mail footer for either the global scope or one post office, depending on whether
' Initialise receives a post office name. In global mode a frame of four radio buttons picks a
' footer policy, which is saved as the GLOBAL Footer option using the button's index in
' optFooters. In post office mode a check box turns the FOOTER.TXT and FOOTER.HTM annotations on
' or off. The edit buttons open the content files in Notepad. CanApplyChanges checks that the text
' file exists before ApplyChanges writes the shown mode.
Imports System.Windows.Forms
Imports CylaTia.Administration
Imports System.IO

Public Class ppgGlobalFooter
    Inherits GenericPropertyPageControl

    ''' <summary>
    ''' Empty or Nothing selects global mode, because Nothing compares equal to "" in Initialise.
    ''' </summary>
    Private msPostoffice As String
    ''' <summary>
    ''' Stored policy index from 0 to 3, matching the order of optFooters.
    ''' </summary>
    Private FooterSetting As Integer
    ''' <summary>
    ''' Filled in Initialise so that index n is the radio button for stored value n.
    ''' </summary>
    Private optFooters As New List(Of RadioButton)


    ''' <summary>
    ''' The edit buttons are usable only while the footer is turned on.
    ''' </summary>
    Private Sub chkFooter_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkFooter.CheckStateChanged
        cmdText.Enabled = chkFooter.Checked
        cmdHTML.Enabled = chkFooter.Checked
        Dirty = True
    End Sub

    ''' <summary>
    ''' Creates an empty file first so Notepad has one to open. Notepad runs as a separate process,
    ''' so its edits are not copied back into the text boxes.
    ''' </summary>
    Private Sub cmdHTML_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHTML.Click
        Dim fn As String

        fn = Annotation.GetAnnotationContentPath(msPostoffice, "FOOTER.HTM")
        ' For the global scope, any underscored FOOTER.HTM name in the returned path is replaced
        ' with the plain name.
        If String.IsNullOrEmpty(msPostoffice) = True Then
            fn = fn.Replace("_FOOTER.HTM", "FOOTER.HTM")
        End If

        If File.Exists(fn) = False Then
            ' Close releases the handle that File.Create returns, so Notepad can then write the
            ' file.
            File.Create(fn).Close()
        End If

        Dim p As New Process
        p.StartInfo.FileName = "notepad"
        p.StartInfo.Arguments = fn
        p.Start()
        Dirty = True
    End Sub

    ''' <summary>
    ''' Same flow as cmdHTML_Click, but for the plain text footer file.
    ''' </summary>
    Private Sub cmdText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdText.Click
        Dim fn As String

        fn = Annotation.GetAnnotationContentPath(msPostoffice, "FOOTER.TXT")

        If String.IsNullOrEmpty(msPostoffice) = True Then
            fn = fn.Replace("_FOOTER.TXT", "FOOTER.TXT")
        End If

        If File.Exists(fn) = False Then
            File.Create(fn).Close()
        End If

        Dim p As New Process
        p.StartInfo.FileName = "notepad"
        p.StartInfo.Arguments = fn
        p.Start()
        Dirty = True
    End Sub

    ''' <summary>
    ''' If Data has no postoffice key, the Dictionary indexer throws. If Data is Nothing, the page
    ''' stays in global mode.
    ''' </summary>
    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        If (Data Is Nothing = False) Then
            msPostoffice = Data("postoffice")
        End If

        optFooters.Add(optGlobalAndPostofficeFootersDisabled)
        optFooters.Add(optGlobalFooterOnly)
        optFooters.Add(optPostofficeFooterOnly)
        optFooters.Add(optPostofficeFooterThenGlobalFooter)

        Dim result As Integer
        Dim sValue As String = String.Empty


        If msPostoffice = "" Then

            ' A non-zero result means the option was read, and sValue is converted to the index.
            ' Otherwise the policy defaults to 0, which means footers are disabled.
            result = Options.GetOption("", 0, "GLOBAL", "Footer", sValue)

            If result <> 0 Then
                FooterSetting = sValue
            Else
                FooterSetting = 0
            End If

            ' Example: a stored "2" checks optPostofficeFooterOnly.
            optFooters(FooterSetting).Checked = True

            chkFooter.Visible = False
            fmScope.Visible = True
            txtText.Text = Annotation.GetAnnotation(msPostoffice, "FOOTER.TXT")
            txtHTML.Text = Annotation.GetAnnotation(msPostoffice, "FOOTER.HTM")
        Else
            chkFooter.Visible = True
            If Annotation.AnnotationIsEnabled(msPostoffice, "FOOTER.TXT") = True Then
                chkFooter.Checked = True
                txtText.Text = Annotation.GetAnnotation(msPostoffice, "FOOTER.TXT")
                txtHTML.Text = Annotation.GetAnnotation(msPostoffice, "FOOTER.HTM")
            Else
                ' When the footer is off, the content is read from the underscored names so it
                ' still shows for editing.
                chkFooter.Checked = False
                txtText.Text = Annotation.GetAnnotation(msPostoffice, "_FOOTER.TXT")
                txtHTML.Text = Annotation.GetAnnotation(msPostoffice, "_FOOTER.HTM")
            End If

            fmScope.Visible = False

        End If

    End Sub

    ''' <summary>
    ''' Only post office mode with the footer turned on is checked. There the plain text file must
    ''' exist, while the HTML file is optional.
    ''' </summary>
    Protected Overrides Function CanApplyChanges() As Boolean
        Dim result As Boolean = True

        If fmScope.Visible = True Then
            result = True
        Else
            If chkFooter.Checked = True Then
                Dim fn As String = ""

                fn = Annotation.GetAnnotationContentPath(msPostoffice, "FOOTER.TXT")


                If String.IsNullOrEmpty(msPostoffice) = True Then
                    fn = fn.Replace("_FOOTER.TXT", "FOOTER.TXT")
                End If

                If File.Exists(fn) = False Then
                    ErrorProvider.SetError(txtText, "You must create plain text footer content.")
                    result = False
                End If
            End If
        End If

        Return result

    End Function

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try
            If fmScope.Visible = True Then
                Dim n As Short
                Dim result As Integer
                ' Shadows the field. If no button is checked, the loop leaves it at 0.
                Dim FooterSetting As Short

                For n = 0 To 3
                    If optFooters(n).Checked = True Then
                        FooterSetting = n
                        Exit For
                    End If
                Next

                ' SetOption returns 0 on failure. On success, Success keeps the value the caller
                ' set.
                result = Options.SetOption("", 0, "GLOBAL", "Footer", CStr(FooterSetting))
                If result = 0 Then
                    Success = False
                End If
            Else
                ' The text and HTML annotations are switched together.
                If chkFooter.Checked = True Then
                    Annotation.EnableAnnotation(msPostoffice, "FOOTER.TXT")
                    Annotation.EnableAnnotation(msPostoffice, "FOOTER.HTM")
                Else
                    Annotation.DisableAnnotation(msPostoffice, "FOOTER.TXT")
                    Annotation.DisableAnnotation(msPostoffice, "FOOTER.HTM")
                End If
            End If
        Catch e As System.Exception
            ' Any exception is reported, and the apply is marked unsuccessful instead of being
            ' passed on.
            BrateTecSnapIn.ReportSnapInException(e, Nothing)
            Success = False
        End Try
    End Sub

    ''' <summary>
    ''' CheckedChanged fires for the button being cleared as well as for the one being set, so
    ''' either one marks the page changed.
    ''' </summary>
    Private Sub optGlobalAndPostofficeFootersDisabled_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optGlobalAndPostofficeFootersDisabled.CheckedChanged
        Dirty = True
    End Sub

    Private Sub optGlobalFooterOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optGlobalFooterOnly.CheckedChanged
        Dirty = True
    End Sub

    Private Sub optPostofficeFooterOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPostofficeFooterOnly.CheckedChanged
        Dirty = True
    End Sub

    Private Sub optPostofficeFooterThenGlobalFooter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPostofficeFooterThenGlobalFooter.CheckedChanged
        Dirty = True
    End Sub
End Class
