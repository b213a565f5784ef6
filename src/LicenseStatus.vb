' Shows the state of a product license in a set of Windows Forms labels and buttons, and lets the
' user refresh it from the server, activate it through a wizard, or claim an evaluation license by
' posting an XML request to a registration web service. Assigning License runs a local status
' check. GetLicenseStatus is the central routine: it resets the labels, validates the license,
' fills in expiry and quota details or an error message, and then sets which buttons are visible.
' Both the wizard path and the evaluation path end in the three-argument ActivateLicense, which
' refreshes from the server when activation succeeds. The LicenseActivated and DisplayRefreshed
' events let a host form react to these actions.
Imports CylaTia.Licensing
Imports System.Net
Imports System.Security.Authentication
Imports System.Xml

Public Class LicenseStatus
    ''' <summary>
    ''' Holds two constants cast into SslProtocols so they can be combined with the framework's enum
    ''' values when the evaluation request sets the process-wide protocol list.
    ''' </summary>
    Public Class SslProtocolsExtensions
      Public Const Tls12 As SslProtocols = CType(&HC00, SslProtocols)
      Public Const Tls11 As SslProtocols = CType(&H300, SslProtocols)
    End Class
    'debug mode
    Private _DebugMode As Long = -1

    'Icon - could be arbitrary
    Public Icon As Icon = Nothing

    'Gets whether or not we are in debug mode
    Public ReadOnly Property DebugMode() As Boolean
        Get
            ' The value -1 means the registry has not been read yet, so the lookup happens at most
            ' once per instance. A missing value defaults to 0.
            If _DebugMode = -1 Then
                _DebugMode = RegistryAccess.GetRegistryLong("Software\CylaTia\CylaTia", "EASMGR Debug", 0, "")
            End If

            ' Only a stored value of exactly 1 counts as debug mode; 0, 2 or any other number
            ' gives False.
            Return _DebugMode = 1
        End Get
    End Property

    'License we use for display purposes
    Private _License As License
    Public Property License() As License
        Get
            Return _License
        End Get
        Set(ByVal Value As License)
            ' The setter stores the license before refreshing because GetLicenseStatus reads it
            ' through the property. False skips the server round trip and validates locally only.
            _License = Value

            'If the license is valid perform a hard validation, noting that this is
            'relatively expensive so we don't want to call it when the object is first created
            GetLicenseStatus(False)
        End Set
    End Property

    'Raised after a license has been activated
    Public Event LicenseActivated()
    Private Sub RaiseLicenseActivated()
        RaiseEvent LicenseActivated()
    End Sub

    'Raised after the display was updated to reflect a change to the license (such as an update)
    Public Event DisplayRefreshed()
    Private Sub RaiseDisplayRefreshed()
        RaiseEvent DisplayRefreshed()
    End Sub

    'Refreshes the quota consumption display. This is done in a bit of a hacky manner so sure that
    'the transaction that increments the consumption level is committed before it's called
    Public Sub RefreshLicensesConsumedDisplay()
        ' Consumption is recalculated first so the label shows the new count rather than the
        ' cached one.
        License.UpdateQuotaConsumption()
        QuotaConsumptionDisplay.Text = License.QuotaConsumption
    End Sub

    'Gets the status of the license, if we have one
    Public Sub GetLicenseStatus(ByVal UpdateLicenseDetailsFromServer As Boolean)
        ' Every call starts by hiding the detail labels and restoring the default status style, so
        ' nothing from an earlier call stays visible. Only the valid-license branch shows the
        ' details again.
        ExpiryDisplay.Visible = False
        QuotaAllowanceDisplay.Visible = False
        QuotaConsumptionDisplay.Visible = False

        StatusDisplay.ForeColor = Color.Black
        StatusDisplay.Font = New Font(StatusDisplay.Font, FontStyle.Regular)

        ' With no license, none of the branches run; only the button visibility is reset at the
        ' end.
        If Not License Is Nothing Then
            If License.IsActivated Then
                Dim Message As String = String.Empty
                ' Message is read afterwards to explain a failure. The flag decides whether
                ' license details are refreshed from the server during validation.
                If License.Validate(1, UpdateLicenseDetailsFromServer, Message) Then
                    ' A valid status needs only one row; the failure branch below widens it to
                    ' four rows for long messages.
                    TopLevelTableLayout.SetRowSpan(StatusDisplay, 1)

                    StatusDisplay.Text = IIf(License.IsEvaluation, "Evaluating", "Valid")

                    Dim remainingDays As TimeSpan = License.Expiry - DateTime.Now
                    ' TotalDays is floored, so an expiry 10.7 days away shows 10, and one expired
                    ' 0.3 days ago gives -1.
                    Dim roundedDaysRemaining As Int32 = Math.Floor(remainingDays.TotalDays)

                    ExpiryDisplay.Text = License.Expiry.ToString("d")

                    If roundedDaysRemaining <= 30 Then
                        ' Only the second format argument is used. For example, 12 remaining days
                        ' appends " (12 days)" after the date.
                        ExpiryDisplay.Text &= String.Format(" ({1} days)", License.Expiry.ToString("d"), roundedDaysRemaining)
                    End If

                    QuotaAllowanceDisplay.Text = License.QuotaAllowance
                    QuotaConsumptionDisplay.Text = License.QuotaConsumption

                    ExpiryDisplay.Visible = True
                    QuotaAllowanceDisplay.Visible = True
                    QuotaConsumptionDisplay.Visible = True
                Else
                    If String.IsNullOrEmpty(Message) Then
                        StatusDisplay.Text = "Invalid"
                    Else
                        StatusDisplay.Text = Message

                        ' These are exact string matches against the message returned by
                        ' validation. Any other text is shown unchanged, and when Message is empty
                        ' the row span is left as it was.
                        If Message = "The license id is invalid." Then
                            StatusDisplay.Text &= String.Format(" ({0})", License.LicenseId)
                        ElseIf Message = "The license has expired." Then
                            StatusDisplay.Text &= " Click the ""Purchase..."" button to renew your license using Online Services. Contact sales@vendor.example if you have problems."
                        End If

                        TopLevelTableLayout.SetRowSpan(StatusDisplay, 4)
                    End If


                    StatusDisplay.ForeColor = Color.Red
                    StatusDisplay.Font = New Font(StatusDisplay.Font, FontStyle.Bold)
                End If
            Else
                ' A license that is not activated shows the message from loading it, in dark blue
                ' rather than the red used for errors.
                StatusDisplay.Text = License.LoadResultMessage
                StatusDisplay.ForeColor = Color.DarkBlue
            End If
        End If

        ' This runs on every path, including when no license is set, so the buttons always match
        ' the state just displayed.
        SetActivateButtonStatus()
    End Sub

    'Activates the licence with the given parameters.
    Private Function ActivateLicense(ByVal LicenseKey As String, ByVal AccountName As String, ByVal Password As String) As Boolean
        ' The result stays False unless both the activation and the server refresh complete. An
        ' exception from either is shown in a message box instead of being passed to the caller.
        ActivateLicense = False
        Try
            License.Activate(LicenseKey, AccountName, Password)

            GetLicenseStatus(True)

            ActivateLicense = True
        Catch e As Exception
            MessageBox.Show(String.Format("Error activating license: {0}", e.Message), "Activation Failure", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    'Activates the license
    Private Sub ActivateLicense()
        ' The context passes the product name into the wizard and carries the chosen key, account
        ' name and password back out.
        Dim ActivationContext As New LicenseActivationContext

        If Not License Is Nothing Then
            ActivationContext.ProductName = License.ProductName
        End If

        Dim Activation As New ActivateLicenseWizard(ActivationContext)

        If Not Icon Is Nothing Then
            Activation.Icon = Icon
        End If

        ' Activation is attempted only when the wizard closes with OK. Cancelling leaves the
        ' license untouched.
        If Activation.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ActivateLicense(ActivationContext.SelectedLicenseKey, ActivationContext.AccountName, ActivationContext.Password)
        End If
    End Sub

    'Ensures that the licensing directory exists.
    Private Function EnsureLicensingDirectoryExists() As Boolean
        ' The result is True when the folder already exists or is created. It is False only when
        ' creation throws, after the user has been told why.
        EnsureLicensingDirectoryExists = False

        Dim unused As String = ""
        ' The Licensing folder sits under the directory returned by GetMailConfigDirectory, which
        ' receives a throwaway string.
        Dim LicensingDirectory = New System.IO.DirectoryInfo(IO.Path.Combine(GetMailConfigDirectory(unused), "Licensing"))

        If Not LicensingDirectory.Exists Then
            Try
                LicensingDirectory.Create()

                EnsureLicensingDirectoryExists = True
            Catch ex As Exception
                MessageBox.Show(String.Format("Failure creating licensing directory ({0})" & vbNewLine & _
                                "Error: {1}" & vbNewLine & _
                                "Check the permissions on the CylaTia configuration directory, or try closing this application and launching it as Administrator (right-click the application icon, and select ""Run as administrator"").", LicensingDirectory.FullName, ex.Message), "Write Failure", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            EnsureLicensingDirectoryExists = True
        End If
    End Function

    'Activates the evaluation license
    Private Sub ActivateEvaluationLicense()
        'If the licensing directory doesn't exists we can't create the license file
        If Not EnsureLicensingDirectoryExists() Then
            Exit Sub
        End If

        Dim PreviousOutcome As String = Nothing
        ' The flag defaults to True, so the request is sent without an email address unless the
        ' registry value is 1. In that case the prompt's result decides whether to continue.
        Dim EvaluationRequiresEmail As Boolean = True
        If RegistryAccess.GetRegistryLong("Software\CylaTia\CylaTia", "ActiveSync Evaluation Requires Email", 0, "") = 1 Then
            EvaluationRequiresEmail = CylaTia.Forms.InputForm.Prompt("Claim ActiveSync Evaluation License", "Enter your email address to claim your ActiveSync evaluation license", PreviousOutcome, "")
        End If

        If EvaluationRequiresEmail Then
            Try
                Dim RequestDocument As XmlDocument = New XmlDocument()

                ' The request takes the shape Request/OriginIdentification/Machine with Name and
                ' CpuCount children. Optional EmailAddress, ProductName and AccountName elements
                ' are added only when they have a value.
                Dim RequestNode As XmlNode = RequestDocument.AppendChild(RequestDocument.CreateElement("Request"))

                Dim OriginIdentificationNode As XmlNode = RequestNode.AppendChild(RequestDocument.CreateElement("OriginIdentification"))

                Dim OriginMachineNode As XmlNode = OriginIdentificationNode.AppendChild(RequestDocument.CreateElement("Machine"))

                Dim OriginMachineNameNode As XmlNode = OriginMachineNode.AppendChild(RequestDocument.CreateElement("Name"))
                OriginMachineNameNode.InnerText = Environment.MachineName

                Dim OriginMachineCpuCount As XmlNode = OriginMachineNode.AppendChild(RequestDocument.CreateElement("CpuCount"))
                OriginMachineCpuCount.InnerText = Environment.ProcessorCount

                ' Whatever PreviousOutcome holds after the prompt is sent as the email address. If
                ' it is empty, the element is left out.
                If Not String.IsNullOrEmpty(PreviousOutcome) Then
                    Dim EmailAddressNode As XmlNode = RequestNode.AppendChild(RequestDocument.CreateElement("EmailAddress"))
                    EmailAddressNode.InnerText = PreviousOutcome
                End If

                If Not License Is Nothing Then
                    If Not String.IsNullOrEmpty(License.ProductName) Then
                        Dim ProductNameNode As XmlNode = RequestNode.AppendChild(RequestDocument.CreateElement("ProductName"))
                        ProductNameNode.InnerText = License.ProductName
                    End If

                    If Not String.IsNullOrEmpty(License.AccountName) Then
                        Dim AccountNameNode As XmlNode = RequestNode.AppendChild(RequestDocument.CreateElement("AccountName"))
                        AccountNameNode.InnerText = License.AccountName
                    End If
                End If

                Dim RequestMessage As String = RequestDocument.OuterXml

                Dim register As String = "https://www.vendor.example/licensing/register.aspx"

                Dim ProtocolVersion As SslProtocols = SslProtocols.Default
                ' ServicePointManager.SecurityProtocol is a process-wide setting, so this affects
                ' every later request made by the application, not only this one.
                ProtocolVersion = SslProtocolsExtensions.Tls12 Or SslProtocolsExtensions.Tls11 Or SslProtocols.Default
                System.Net.ServicePointManager.SecurityProtocol = ProtocolVersion
                Dim WebRequest As WebRequest = System.Net.WebRequest.Create(register)

                WebRequest.Method = "POST"
                WebRequest.ContentLength = RequestMessage.Length
                WebRequest.ContentType = "text/xml"

                ' Closing the writer flushes the XML into the request stream, which must happen
                ' before GetResponse sends the request.
                Dim RequestBody As IO.StreamWriter = New IO.StreamWriter(WebRequest.GetRequestStream())
                RequestBody.Write(RequestMessage)
                RequestBody.Close()

                Dim Response As WebResponse = WebRequest.GetResponse()

                Dim ResponseReader As New IO.StreamReader(Response.GetResponseStream())

                Dim ResponseXml As String = ResponseReader.ReadToEnd()

                Response.Close()

                Dim Doc As XmlDocument = New XmlDocument()
                ' With no resolver, the response's DTDs and external references are not fetched
                ' while it is parsed.
                Doc.XmlResolver = Nothing
                Doc.LoadXml(ResponseXml)

                ' Status is required. If the node is missing or not an integer, the exception
                ' lands in the catch below. Message is optional and becomes an empty string when
                ' absent.
                Dim Status As Integer = Int32.Parse(Doc.SelectSingleNode("//Response/Status").InnerText)
                Dim Message As XmlNode = Doc.SelectSingleNode("//Response/Message")

                Dim MessageText As String = ""
                If Not Message Is Nothing Then
                    MessageText = Message.InnerText
                End If

                ' 0 means denied and shows the server's text, 1 means a key was issued and is
                ' activated with no account or password, and 2 means the user must continue in a
                ' browser. Any other status does nothing.
                Select Case Status
                    Case 0
                        MessageBox.Show(MessageText, "Evaluation Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Case 1
                        Dim LicenseKey As String = Doc.SelectSingleNode("//Response/LicenseKey").InnerText

                        ActivateLicense(LicenseKey, "", "")
                    Case 2
                        MessageBox.Show(MessageText, "Evaluation License Redirection", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        Dim RedirectDestination As String = Doc.SelectSingleNode("//Response/Redirection").InnerText
                        ' The original request XML is Base64-encoded from ASCII bytes and then
                        ' URL-escaped, so it survives as a single query value; for example, 3
                        ' input characters become 4 Base64 characters.
                        Dim EncodedRequestMessage As String = Convert.ToBase64String(System.Text.Encoding.ASCII.GetBytes(RequestMessage))

                        Dim RedirectUri As Uri = Nothing
                        ' Only absolute http or https addresses are opened. Anything else throws,
                        ' and the catch below reports it like any other failure.
                        If Not Uri.TryCreate(RedirectDestination, UriKind.Absolute, RedirectUri) OrElse _
                            Not (RedirectUri.Scheme = Uri.UriSchemeHttps OrElse RedirectUri.Scheme = Uri.UriSchemeHttp) Then
                            Throw New UriFormatException("The redirection address is not a web address.")
                        End If

                        System.Diagnostics.Process.Start(String.Format("{0}?x={1}", RedirectUri.AbsoluteUri, Uri.EscapeDataString(EncodedRequestMessage)))
                End Select

            Catch ex As Exception
                ' Network, parsing and activation-launch errors all end here, so the caller never
                ' sees an exception from this method.
                MessageBox.Show(String.Format("Error contacting CylaTia to request evaluation license: {0}", ex.Message), "Evaluation Request Failure", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Forces a full refresh from the server, unlike the property setter, and then notifies
    ''' listeners that the labels have changed.
    ''' </summary>
    Private Sub UpdateLicense()
        'Refresh all the information for the current licence
        GetLicenseStatus(True)

        'Indicate the display was refreshed
        RaiseDisplayRefreshed()
    End Sub

    'We only want to display the activate button if we haven't already activated a licence.
    Private Sub SetActivateButtonStatus()

        If Not License Is Nothing Then
            ' Comparison binds tighter than Or, so this is (IsEvaluation And IsActivated) Or Not
            ' IsActivated. An activated evaluation shows the button, an activated full license
            ' hides it, and a license that is not activated shows it.
            ActivateButton.Visible = (License.IsEvaluation And License.IsActivated) = True Or Not License.IsActivated
            UpdateButton.Visible = License.IsActivated
            EvaluateButton.Visible = Not License.IsActivated
            VerifyBeforeEvaluatingMessageContainer.Visible = Not License.IsActivated
        Else
            ActivateButton.Visible = False
            UpdateButton.Visible = False
            EvaluateButton.Visible = False
            VerifyBeforeEvaluatingMessageContainer.Visible = False
        End If

    End Sub

    Private Sub UpdateButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UpdateButton.Click
        UpdateLicense()
    End Sub

    Private Sub PurchaseButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PurchaseButton.Click
        ' Opens the purchase page in the user's default browser through the shell.
        System.Diagnostics.Process.Start("https://www.vendor.example/tools/onlineservices")
    End Sub

    Private Sub ActivateButton_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles ActivateButton.Click
        ' The activation path handles its own errors, and listeners are notified once it returns.
        ActivateLicense()
        RaiseLicenseActivated()
    End Sub

    Private Sub EvaluateButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EvaluateButton.Click
        ActivateEvaluationLicense()
    End Sub

    Private Sub VerificationLink_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles VerificationLink.LinkClicked
        ' The link's visible text is passed straight to the shell, so it must hold an address the
        ' shell can open.
        System.Diagnostics.Process.Start(VerificationLink.Text)
    End Sub
End Class
