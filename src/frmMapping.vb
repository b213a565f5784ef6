' Lets the user build one email address mapping for a postoffice. AddMapping loads every domain
' found for that account into lstHosts, shows the form modally, and returns whatever address is
' left in msMapping once the dialog closes. Typing a name or picking a domain rebuilds
' txtFullEmail as name@domain. OK encodes and validates that address before storing it and
' closing. Cancel, an empty domain list or any error leaves the result empty.
Option Strict Off
Option Explicit On

Imports System.DirectoryServices
Imports CylaTia.Administration
Imports CylaTia.Administration.modMain
Imports System.Windows.Forms
Imports System.Globalization

Friend Class frmMapping
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Result handed back by AddMapping; it only becomes non-empty in cmdOK_Click after validation,
    ''' so closing the window any other way returns an empty string.
    ''' </summary>
    Private msMapping As String
    Private msHost As String

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        msMapping = ""
        Me.Close()
        Exit Sub

    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        ' Only the name box is checked here; the address that gets validated is the combined text
        ' in txtFullEmail.
        If Len(txtEmail.Text) = 0 Then

            MsgBox("You need to enter an email name to add a mapping.", MsgBoxStyle.Exclamation, "Warning")
            Exit Sub

        End If

        Dim sMapping As String

        ' Validation runs on the encoded form, so the stored mapping is the encoded address; on
        ' failure the dialog stays open with focus on the name box.
        sMapping = EncodeEmailAddress(Trim(txtFullEmail.Text))

        'Check the email here.
        If CylaTia.Administration.modConfig.IsValidEmail(sMapping) Then
            msMapping = sMapping
        Else

            MsgBox("You need to enter a valid email address.", MsgBoxStyle.Exclamation, "Warning")
            txtEmail.Focus()

            Exit Sub
        End If

        Me.Close()

        Exit Sub

    End Sub

    '============================================================
    '
    '   Function AddMapping(ByRef sPostoffice As String, ByRef sHost As String) As String
    '
    '   This function will allow a user to add a mapping.
    '
    '============================================================
    Public Shared Function AddMapping(ByRef sPostoffice As String, ByRef sHost As String) As String


        ' The form stays hidden until the domain list is filled; Finally disposes it on every exit
        ' path, including the early return.
        Dim oFrm As frmMapping = New frmMapping
        Dim lCount As Integer
        Dim lCount2 As Integer
        Dim idn As IdnMapping = New IdnMapping()

        oFrm.msHost = sHost
        oFrm.msMapping = ""

        Try

            Using oDomain As Domain = New Domain()
            With oDomain

                .Host = oFrm.msHost
                .SetHost()

                ' DomainName is filled in by each find call, so these search fields are reset
                ' again before each FindNextDomain.
                .AccountName = sPostoffice
                .DomainName = ""
                .Status = modGlobal.EBoolean.ebUnSet
                .DomainRedirectionStatus = modGlobal.EBoolean.ebUnSet
                .DomainRedirectionHosts = ""

                '
                '  Build up a list of domains
                If .FindFirstDomain = modGlobal.ResultCode.SUCCESS Then
                    Do
                        ' For versions above 8, ASCII-encoded domain names are shown in Unicode,
                        ' e.g. "xn--bcher-kva.example" becomes "bücher.example"; if conversion
                        ' throws, the raw name is listed.
                        If GetMMCProductVersion("") > 8 Then

                            Dim sDomainName As String
                            Dim exc As System.Exception


                            sDomainName = ""

                            Try

                                sDomainName = idn.GetUnicode(.DomainName)

                            Catch exc

                                sDomainName = .DomainName

                            End Try

                            oFrm.lstHosts.Items.Add(sDomainName)


                        Else

                            oFrm.lstHosts.Items.Add(.DomainName)
                        End If

                        .AccountName = sPostoffice
                        .DomainName = ""
                        .Status = modGlobal.EBoolean.ebUnSet
                        .DomainRedirectionStatus = modGlobal.EBoolean.ebUnSet
                        .DomainRedirectionHosts = ""


                    Loop While .FindNextDomain = modGlobal.ResultCode.SUCCESS
                End If
            End With
            End Using

            ' Without a domain no address can be formed, so the dialog is never shown.
            If oFrm.lstHosts.Items.Count = 0 Then

                MsgBox("You need to add a domain before adding mailbox mappings", MsgBoxStyle.Exclamation, "Warning")
                Return String.Empty

            End If

            ' Selecting the first entry raises SelectedIndexChanged, so txtFullEmail already holds
            ' name@domain when the dialog opens.
            oFrm.lstHosts.SelectedIndex = 0

            oFrm.ShowDialog()

            AddMapping = oFrm.msMapping

        Catch exc As Exception

            MsgBox("Error adding address map for mailbox: " + Err.Description, MsgBoxStyle.Critical, "Error")
            AddMapping = ""
            Exit Function

        Finally

            oFrm.Dispose()

        End Try


    End Function

    Private Sub zUpdateEmail()

        If lstHosts.SelectedIndex >= 0 Then
            txtFullEmail.Text = txtEmail.Text & "@" & lstHosts.SelectedItem.ToString
        End If

    End Sub

    Private Sub lstHosts_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstHosts.SelectedIndexChanged

        Call zUpdateEmail()

        Exit Sub

    End Sub

    Private Sub txtEmail_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtEmail.TextChanged
        zUpdateEmail()
    End Sub
End Class
