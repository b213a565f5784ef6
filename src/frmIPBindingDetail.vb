''' <summary>
''' Edits the settings for one IP address, kept in the registry under a Bindings subkey named by
''' that address on the machine given in msHost. SetIPbinding creates the form and sets the address
''' and host. It then sizes the form, calls LoadFormDetails to fill the controls and shows the form
''' modally. It returns mbOK and disposes the form. OK checks the post office and smarthost address
''' and then calls SaveFormDetails, while Cancel closes without saving. The smarthost frame is
''' shown, read and saved only when GetMMCProductVersion("") returns more than 8.
''' </summary>
Friend Class frmIPBindingDetail
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Names the registry subkey; SetIPbinding sets it before LoadFormDetails runs, since every
    ''' read and write appends it to the Bindings path.
    ''' </summary>
    Private msIPAddress As String
    ''' <summary>
    ''' Becomes True only in cmdOK_Click after both checks pass; closing the window any other way
    ''' leaves it False.
    ''' </summary>
    Private mbOK As Boolean
    ''' <summary>
    ''' Passed to every registry call and to Postoffice, so the post office list and the stored
    ''' settings come from the same host.
    ''' </summary>
    Private msHost As String
    ''' <summary>
    ''' Called only from cmdOK_Click, after validation, so the values written here have already
    ''' passed the post office and IP checks.
    ''' </summary>
    Sub SaveFormDetails()

        Call SetRegistryString("SOFTWARE\cylatia\cylatia\Bindings\" & msIPAddress, "Account", cboPostoffice.Text, msHost)

        Call SetRegistryString("SOFTWARE\cylatia\cylatia\Bindings\" & msIPAddress, "Host Name", txtDomainName.Text, msHost)
        ' CheckState is stored as a number: Checked gives 1 and Unchecked gives 0, and
        ' LoadFormDetails treats only 1 as bound.
        Call SetRegistryLong("SOFTWARE\cylatia\cylatia\Bindings\" & msIPAddress, "Account Status", ckkAccountBinding.CheckState, msHost)

        ' "[default]" is never stored: picking it stores an empty value on msHost, and
        ' LoadFormDetails maps an empty or missing value back to "[default]".
        If (SSLCertificatesList.SelectedItem = "[default]") Then
            Call SetRegistryString("SOFTWARE\cylatia\cylatia\Bindings\" & msIPAddress, "SSL Certificate", "", msHost)
        Else
            Call SetRegistryString("SOFTWARE\cylatia\cylatia\Bindings\" & msIPAddress, "SSL Certificate", SSLCertificatesList.SelectedItem, msHost)
        End If


        ' Visibility repeats the version test from LoadFormDetails; when the frame is hidden, any
        ' stored Smarthost value is left as it was.
        If (frSmarthost.Visible) Then
            If chkSmarthost.Checked Then
                Call SetRegistryString("SOFTWARE\cylatia\cylatia\Bindings\" & msIPAddress, "Smarthost", txtIP.Text, msHost)
            Else
                ' An empty value reads back in LoadFormDetails as an unchecked box with a
                ' disabled, blank address.
                Call SetRegistryString("SOFTWARE\cylatia\cylatia\Bindings\" & msIPAddress, "Smarthost", "", msHost)
            End If
        End If

    End Sub
    Public Sub LoadFormDetails()
        Dim sAccount As String
        Dim sDomain As String
        Dim iAccountStatus As Integer
        Dim sSSLCert As String
        Dim sSmarthost As String

        Me.Text = "Domain and Account Bindings (" & msIPAddress & ")"
        LblCurrentIPAddress.Text = msIPAddress

        sAccount = RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\Bindings\" & msIPAddress, "Account", "", msHost)
        sDomain = RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\Bindings\" & msIPAddress, "Host Name", "", msHost)
        iAccountStatus = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\Bindings\" & msIPAddress, "Account Status", 0, msHost)

        ' A missing value defaults to 0, so an address never saved loads unbound with the post
        ' office box disabled.
        ckkAccountBinding.Checked = (iAccountStatus = 1)
        cboPostoffice.Enabled = (iAccountStatus = 1)

        ' The account text is filled even when the box is disabled, so toggling the checkbox keeps
        ' the saved account.
        cboPostoffice.Text = sAccount

        txtDomainName.Text = sDomain

        ' The list is rebuilt on each load, with "[default]" first and then the listed
        ' certificates, before the stored choice is selected.
        ClearSSLCertificateList(SSLCertificatesList)
        AddItemToCertificateList(SSLCertificatesList, "[default]")
        ListSSLCertificates(SSLCertificatesList)

        sSSLCert = RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\Bindings\" & msIPAddress, "SSL Certificate", "", msHost)
        If (Len(sSSLCert) = 0) Then
            sSSLCert = "[default]"
        End If

        SetSSLListDefaultValue(SSLCertificatesList, sSSLCert)

        ' Each branch's button position goes with one of the two form heights set in SetIPbinding,
        ' 483 for 555 and 400 for 467.
        If GetMMCProductVersion("") > 8 Then
            frSmarthost.Visible = True
            cmdOK.Top = 483
            cmdCancel.Top = 483
            sSmarthost = RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\Bindings\" & msIPAddress, "Smarthost", "", msHost)
            If (sSmarthost.Length > 0) Then
                chkSmarthost.Checked = True
                txtIP.Enabled = True
                txtIP.Text = sSmarthost
            Else
                chkSmarthost.Checked = False
                txtIP.Text = ""
                txtIP.Enabled = False
            End If
        Else
            cmdOK.Top = 400
            cmdCancel.Top = 400
            frSmarthost.Visible = False
        End If

    End Sub
    Public Shared Function SetIPbinding(ByRef sIPAddress As String, ByRef sHost As String) As Boolean
        Dim frmNew As New frmIPBindingDetail

        frmNew.mbOK = False
        frmNew.msIPAddress = sIPAddress
        frmNew.msHost = sHost

        If (GetMMCProductVersion("") > 8) Then
            frmNew.Height = 555
        Else
            frmNew.Height = 467
        End If

        frmNew.LoadFormDetails()
        frmNew.ShowDialog()
        SetIPbinding = frmNew.mbOK
        frmNew.Dispose()
    End Function

    Private Sub cboPostoffice_DropDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboPostoffice.DropDown

        Dim poMail As Postoffice
        Dim Result As Integer

        ' Post offices are fetched only on the first drop-down; later openings reuse the filled
        ' list.
        If cboPostoffice.Items.Count = 0 Then
            poMail = New Postoffice

            With poMail
                .Host = msHost
                .SetHost()
                .Account = ""
                .Name = ""
                .Status = -1

                ' A result of 1 means a post office was found; the loop adds names until
                ' FindNextPostoffice returns anything else.
                Result = .FindFirstPostoffice

                If Result = 1 Then

                    Do
                        cboPostoffice.Items.Add(.Name)
                        ' The fields are reset before each FindNextPostoffice call, as they were
                        ' before FindFirstPostoffice.
                        .Account = ""
                        .Name = ""
                        .Status = -1
                    Loop While .FindNextPostoffice = 1
                End If

            End With
            poMail = Nothing
        End If
    End Sub

    Private Sub ckkAccountBinding_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ckkAccountBinding.CheckStateChanged
        cboPostoffice.Enabled = ckkAccountBinding.Checked
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        mbOK = False
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim bValidAccount As Boolean

        ' The lookup runs even when binding is off, but its result blocks saving only when the box
        ' is checked.
        bValidAccount = PostofficeExists(cboPostoffice.Text)

        If (ckkAccountBinding.Checked) And (bValidAccount = False) Then
            MessageBox.Show("Please enter a valid post office to bind this IP address to.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            cboPostoffice.Focus()
            Exit Sub
        End If

        If (chkSmarthost.Checked) And (Domain.ValidIP(txtIP.Text, False, False, True) = False) Then
            MessageBox.Show("Please enter a valid IP address to smarthost to.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtIP.Focus()
            Exit Sub
        End If

        mbOK = True
        SaveFormDetails()
        Call Me.Close()

    End Sub

    Private Sub frmIPBindingDetail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' This gives the same enabled state that LoadFormDetails sets directly when it reads a stored
    ''' smarthost.
    ''' </summary>
    Private Sub chkSmarthost_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSmarthost.CheckedChanged
        If (chkSmarthost.Checked) Then
            txtIP.Enabled = True
        Else
            txtIP.Enabled = False
        End If
    End Sub
End Class
