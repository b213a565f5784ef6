' Collects one line of text and validates it as a domain name, an email address or an IP address,
' depending on the mode a shared entry function sets. GetIP, GetDomainName and GetEmailAddress
' each create the form, set its private mode fields and label text, show it modally, read msIP and
' then dispose it. cmdOK_Click checks the text for the current mode and stores the trimmed value
' in msIP only when it passes, while Cancel stores an empty string.
Option Strict Off
Option Explicit On
Friend Class frmAddIP
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Holds the value returned to the caller: the trimmed accepted text, "" after Cancel, or
	''' Nothing if the window is closed another way, because no handler sets it then.
	''' </summary>
	Private msIP As String
	Private mnAllowWildcards As Boolean
	Private mnAllowPartial As Boolean
	Private msAllowIPv6Addresses As Boolean
	Private msAllowDomainName As Boolean
	Private msAllowMultiple As Boolean
    Private msAllowCIDR As Boolean
    ''' <summary>
    ''' Mode flags, of which each entry function sets at most one; IP mode applies when neither is
    ''' set.
    ''' </summary>
    Private mbIsDomainEntry As Boolean = False
    Private mbIsEmailEntry As Boolean = False
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		
		msIP = ""
		Me.Close()
		
	End Sub
	
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim sError As String
        ' Checks run in the order domain, email, IP. The first two exit either way, so the IP
        ' rules never apply in their modes.
        If mbIsDomainEntry Then
            If Not Domain.ValidDomainName(txtIP.Text.Trim) Then
                MessageBox.Show("You must enter a valid domain name.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtIP.Focus()
                Exit Sub
            Else
                msIP = txtIP.Text.Trim
                Me.Close()
                Exit Sub
            End If
        End If

        If mbIsEmailEntry Then
            ' sError only carries the trimmed text into IsValidEmail here.
            sError = txtIP.Text.Trim
            If Not IsValidEmail(sError) Then
                MessageBox.Show("You must enter a valid email address.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtIP.Focus()
                Exit Sub
            Else
                msIP = txtIP.Text.Trim
                Me.Close()
                Exit Sub
            End If
        End If

        ' When domain names are allowed no check runs, and any text, even empty, is accepted after
        ' trimming.
        If Not msAllowDomainName Then
            If Not Domain.ValidIP(txtIP.Text.Trim, mnAllowWildcards, mnAllowPartial, msAllowIPv6Addresses) Then
                ' With partial addresses allowed, the message reads "You must enter a valid
                ' partial or complete IP address."
                MessageBox.Show("You must enter a valid " & IIf(mnAllowPartial, "partial or complete ", "") & "IP address.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtIP.Focus()
                Exit Sub
            End If
        End If
        msIP = txtIP.Text.Trim

        Me.Close()
		
	End Sub
	
    ''' <summary>
    ''' The options are copied into fields that cmdOK_Click reads, and wildcards are allowed by
    ''' default. A non-empty sCaption replaces the generated instructions entirely, so the wildcard
    ''' hint is not added in that case.
    ''' </summary>
    Public Shared Function GetIP(Optional ByRef nAllowWildcards As Boolean = True, Optional ByRef sCaption As String = "", Optional ByRef sTitle As String = "", Optional ByVal AllowPartial As Boolean = False, Optional ByVal AllowIPv6Addresses As Boolean = True, Optional ByVal bAllowDomainName As Boolean = False, Optional ByVal bAllowMultiple As Boolean = False) As String
        Dim oForm As frmAddIP

        oForm = New frmAddIP
        oForm.mnAllowWildcards = nAllowWildcards
        oForm.mnAllowPartial = AllowPartial
        oForm.msAllowIPv6Addresses = AllowIPv6Addresses
        oForm.msAllowDomainName = bAllowDomainName
        oForm.msAllowMultiple = bAllowMultiple
        If String.IsNullOrEmpty(sCaption) Then
            ' With domain names and IPv6 allowed, this gives "Enter the IP address or domain name
            ' below (IPv6 addresses allowed):".
            oForm.lblInfo.Text = String.Format("Enter the IP address{0} below{1}:", IIf(bAllowDomainName, " or domain name", ""), IIf(AllowIPv6Addresses, " (IPv6 addresses allowed)", ""))
            If nAllowWildcards Then
                oForm.lblInfo.Text &= String.Format(" Wildcards can be used for IP address, for example 192.168.*.*{0}", IIf(AllowIPv6Addresses, " or 2001:db8:85a3::8a2e:*:*", ""))
            End If
        Else
            oForm.lblInfo.Text = sCaption
        End If

        If String.IsNullOrEmpty(sTitle) Then
            oForm.Text = "Add IP address"
        Else
            oForm.Text = sTitle
        End If

        oForm.ShowDialog()

        ' msIP is read before Dispose releases the form.
        GetIP = oForm.msIP
        oForm.Dispose()
    End Function

    ''' <summary>
    ''' Domain mode never reaches the IP check, so the IP option fields keep their defaults and are
    ''' not consulted.
    ''' </summary>
    Public Shared Function GetDomainName(Optional ByRef sCaption As String = "", Optional ByRef sTitle As String = "") As String
        Dim oForm As frmAddIP

        oForm = New frmAddIP
        oForm.mbIsDomainEntry = True
        If String.IsNullOrEmpty(sCaption) Then
            oForm.lblInfo.Text = String.Format("Enter the domain name below:")
        Else
            oForm.lblInfo.Text = sCaption
        End If

        If String.IsNullOrEmpty(sTitle) Then
            oForm.Text = "Add domain"
        Else
            oForm.Text = sTitle
        End If

        oForm.ShowDialog()
        oForm.mbIsDomainEntry = False

        GetDomainName = oForm.msIP
        oForm.Dispose()
    End Function

    ''' <summary>
    ''' Email mode works like domain mode but validates with IsValidEmail instead.
    ''' </summary>
    Public Shared Function GetEmailAddress(Optional ByRef sCaption As String = "", Optional ByRef sTitle As String = "") As String
        Dim oForm As frmAddIP

        oForm = New frmAddIP
        oForm.mbIsEmailEntry = True

        If String.IsNullOrEmpty(sCaption) Then
            oForm.lblInfo.Text = String.Format("Enter the email address below:")
        Else
            oForm.lblInfo.Text = sCaption
        End If

        If String.IsNullOrEmpty(sTitle) Then
            oForm.Text = "Add email address"
        Else
            oForm.Text = sTitle
        End If

        oForm.ShowDialog()
        oForm.mbIsEmailEntry = False

        GetEmailAddress = oForm.msIP
        oForm.Dispose()

    End Function

    Private Sub txtIP_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIP.TextChanged
        ' With multiple entries allowed, each edit is echoed to debug output; validation in
        ' cmdOK_Click does not read this flag.
        If msAllowMultiple Then
            System.Diagnostics.Debug.WriteLine(Me.txtIP.Text)
        End If
    End Sub
End Class
