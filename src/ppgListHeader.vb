' Lets the user switch a mailing list's header or footer annotation on or off and open its text
' and HTML files for editing. Initialise reads host, account and list from the data dictionary and
' loads the list through Administration.List to set the checkbox. It also loads both annotation
' files into the text boxes. The "footer" key sets bFooter, which decides whether file paths and
' statuses refer to the header or the footer, so Initialise must run before the buttons or
' ApplyChanges are used. ApplyChanges reloads the list, replaces only the chosen status, and
' writes every setting back through EditList.
Imports CylaTia.Administration


Friend Class ppgListHeader
    Inherits GenericPropertyPageControl

    Dim msHost As String
    Dim msList As String
    Dim msAccount As String


    ''' <summary>
    ''' Only Initialise sets this, when the "footer" key is present, so the page works on the header
    ''' unless told otherwise.
    ''' </summary>
    Dim bFooter As Boolean = False

    ''' <summary>
    ''' The edit buttons are enabled only while the annotation is switched on.
    ''' </summary>
    Private Sub chkHeader_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkHeader.CheckStateChanged
        Dirty = True
        cmdText.Enabled = chkHeader.Checked
        cmdHTML.Enabled = chkHeader.Checked
    End Sub

    ''' <summary>
    ''' For example, list "news" in account "acme" with bFooter true and "TXT" gives a path ending
    ''' in "\postoffices\acme\annotations\news-FOOTER.TXT".
    ''' </summary>
    Private Function GetHeaderFilePath(ByVal ExtensionType As String) As String
        Dim sPostoffice As String = ""
        Return modConfig.GetMailConfigDirectory(sPostoffice) & "\postoffices\" & msAccount & "\annotations\" & _
        msList & "-" & IIf(bFooter, "FOOTER", "HEADER") & "." & ExtensionType
    End Function


    Private Sub OpenHeaderFile(ByVal ExtensionType As String)
        BrateTecSnapIn.EditFile(GetHeaderFilePath(ExtensionType))
    End Sub

    ''' <summary>
    ''' A missing file gives an empty string, so the text box shows nothing instead of raising an
    ''' error.
    ''' </summary>
    Private Function GetHeaderFileContents(ByVal ExtensionType As String) As String
        Dim strData As String = String.Empty
        Dim oFile As New System.IO.FileInfo(GetHeaderFilePath(ExtensionType))

        If oFile.Exists Then
            strData = IO.File.ReadAllText(oFile.FullName)
        End If

        Return strData
    End Function

    Private Sub cmdHTML_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHTML.Click
        OpenHeaderFile("HTM")
    End Sub

    Private Sub cmdText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdText.Click
        OpenHeaderFile("TXT")
    End Sub

    ''' <summary>
    ''' Data.Item throws if "list", "postoffice" or "host" is absent. For "footer", only whether the
    ''' key exists matters, not its value.
    ''' </summary>
    Protected Overrides Sub Initialise(ByVal Data As Generic.Dictionary(Of String, Object))
        msList = Data.Item("list")
        msAccount = Data.Item("postoffice")
        msHost = Data.Item("host")

        If Data.ContainsKey("footer") Then
            bFooter = True
            Me.chkHeader.Text = "Attach footer"
        End If

        ' With an empty list name there is no lookup, and the checkbox keeps its designer state.
        If Not String.IsNullOrEmpty(msList) Then
            ' Apart from host, account and list name, the record is filled with blanks and -1
            ' before GetList.
            Using oList As New Administration.List
                With oList
                    .Host = msHost
                    .SetHost()
                    .AccountName = msAccount
                    .Description = ""
                    .FooterAnnotation = ""
                    .FooterAnnotationStatus = -1
                    .HeaderAnnotation = ""
                    .HeaderAnnotationStatus = -1
                    .ListAddress = ""
                    .ListName = msList
                    .ListStatus = -1
                    .ListType = -1
                    .ModeratorAddress = ""
                End With
                ' GetList returns 0 on failure. The early exit leaves the buttons and text boxes
                ' as they were.
                If oList.GetList = 0 Then
                    MessageBox.Show("Failed to load list", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                ' Only status 1 counts as on. Any other value, including -1, leaves the box
                ' unchecked.
                chkHeader.Checked = IIf(bFooter, oList.FooterAnnotationStatus, oList.HeaderAnnotationStatus) = 1
            End Using
        End If

        ' The change handler runs only when the check state actually changes, so button state is
        ' set here directly.
        cmdText.Enabled = chkHeader.Checked
        cmdHTML.Enabled = chkHeader.Checked

        txtText.Text = GetHeaderFileContents("TXT")
        txtHTML.Text = GetHeaderFileContents("HTM")
    End Sub

    ''' <summary>
    ''' Success is set to False on a load or edit failure and is never set to True here.
    ''' </summary>
    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try
            ' Set up and load list
            Using oList As New Administration.List
                With oList
                    .Host = msHost
                    .SetHost()
                    .AccountName = msAccount
                    .Description = ""
                    .FooterAnnotation = ""
                    .FooterAnnotationStatus = -1
                    .HeaderAnnotation = ""
                    .HeaderAnnotationStatus = -1
                    .ListAddress = ""
                    .ListName = msList
                    .ListStatus = -1
                    .ListType = -1
                    .ModeratorAddress = ""
                End With
                If oList.GetList = 0 Then
                    MessageBox.Show("Could not load list: " & msList & " of account " & msAccount, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Success = False
                    Exit Sub
                End If

                ' Modify the list item
                Dim oldHeader As Integer = oList.HeaderAnnotationStatus
                ' Both current statuses are read so that the one this page does not edit goes back
                ' to EditList unchanged.
                Dim oldFooter As Integer = oList.FooterAnnotationStatus

                ' Checked becomes 1 and unchecked becomes 0, the same coding that Initialise
                ' reads.
                Dim bValue As Integer = IIf(chkHeader.Checked, 1, 0)
                If bFooter Then
                    oldFooter = bValue
                Else
                    oldHeader = bValue
                End If

                Dim iResult As Integer
                With oList
                    .Host = msHost
                    .SetHost()
                    ' EditList takes every list setting, so the loaded values are passed back
                    ' unchanged. The annotation names are always rebuilt as ListName-HEADER and
                    ' ListName-FOOTER, matching the file names that GetHeaderFilePath builds.
                    iResult = oList.EditList(.Description, .AccountName, .ListName, CInt(.ListType), CInt(.ListStatus), oldHeader, _
                        .ListName & "-HEADER", oldFooter, .ListName & "-FOOTER", .ModeratorAddress, .ListAddress, .SubscribeMessageFileStatus, _
                        .SubscribeMessageFile, .UnsubscribeMessageFileStatus, .UnsubscribeMessageFile, _
                        .SubjectSuffixStatus, .SubjectSuffix, .SubjectPrefixStatus, .SubjectPrefix, .Owner, _
                        .HelpMessageFileStatus, .HelpMessageFile, .RemovalMessageFileStatus, oList.RemovalMessageFile, .ReplyToMode, _
                        .MaxMessageSize, .PostingMode, .SubScriptionMode, .AuthenticationMode, .Password, _
                        .DigestMode, .DigestMailbox, .DigestAnnotationMode, _
                        .DigestAttachmentMode, .DigestMessageSeparationMode, .DigestSchedulingStatus, _
                        .DigestSchedulingMode, .DigestSchedulingInterval, .FromAddressMode)

                    ' As with GetList, a result of 0 means failure.
                    If iResult = 0 Then
                        MessageBox.Show("Could not edit list.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Success = False
                    End If
                End With
            End Using
        Catch e As Exception
            ' Any exception is reported here instead of propagating, and Success keeps the value
            ' it came in with.
            BrateTecSnapIn.ReportSnapInException(e, Nothing)
        End Try
    End Sub
End Class
