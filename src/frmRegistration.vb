' Shows a splash or registration window: it picks an edition image from the product name, then
' decides from the license details or the evaluation install record whether a licensing message is
' needed. A message is wrapped in a styled HTML page, shown in the browser control, and the form
' becomes a taller fixed dialog. With no message, a timer closes the form as a splash.
' EvaluationTime supplies the evaluation branch with elapsed days, or -1 for bad data.
Imports CylaTia.Administration

Friend Class frmRegistration
    Inherits System.Windows.Forms.Form
    Private Const LICENSE As String = "cool"

    Private Sub cmdContinue_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdContinue.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Starts the registration executable from the application directory without waiting on it, so
    ''' this form stays open and gets nothing back.
    ''' </summary>
    Private Sub ShellRegistrationWizard()

        Dim oProcess As New Process

        oProcess.StartInfo.WorkingDirectory = GetApplicationDirectory()
        oProcess.StartInfo.FileName = "MEPReg.exe"

        oProcess.Start()

    End Sub

    Private Sub cmdRegister_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRegister.Click
        ShellRegistrationWizard()
    End Sub

    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        ShellRegistrationWizard()
    End Sub

    Private Sub frmRegistration_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim nproductCode As Integer
        ' The shared head and body opening for every message; the closing tags are added when the
        ' text is shown at the end of Load.
        Dim properDocument As String = "<html><head><style>body {background:#E1D5C4;color:#514D46;font-family:Arial,sans-serif;font-size:11px;margin:0px;} p {margin:5px;} .warn {font-weight:bold;color:#CC6600;}</style></head><body>"
        Dim resourceName As String
        Dim productName As String
        Dim licenseText As String

        Const appServer As String = "<p class=""warn"">You have a license key configured for this server, but it is invalid as the servername does not match the applied key. This may occur if you have changed your server. You will need to retrieve and apply an updated license key.</p><p>To retrieve an updated license key, select the ""Register"" button. This will run the Registration Wizard and allow you to request an updated license key for this server.</p>"
        Const appEdition As String = "<p class=""warn"">You have a license key installed, but it is not valid for the product you have currently installed. As an example, this may occur if you have installed the Enterprise version over the top of a registered Professional version.</p><p>If you wish to purchase a license key for the edition of CylaTia that you are currently running select the ""Purchase"" button. This will run the Registration Wizard and allow you to request a license key for this server.</p><p>If you wish to roll back to previous edition of CylaTia, you will need to do a full back-up before uninstalling the current edition and then reinstalling the edition that you originally registered. Information about your purchase can be found in your Online Services account using your registered email address.</p>"

        Const appCPU As String = "<p class=""warn"">You have a license key for this server, but the CPU count does not match the requested one. This error may occur since hyperthreaded CPUs are viewed as 2 CPUs by the Windows operating system. You can retrieve an updated license key via Online Services, or the Registration Wizard.</p>"

        Const appPeer1 = "<p>Your license key is currently a 'Peer 1 Network' license, which allows the use of webmail in the Professional version but not other Professional features.</p><p>To purchase a full version of CylaTia Professional or Enterprise, please visit http://www.cylatia.com.</p>"

        productName = GetProductName("")
        resourceName = ""

        ' Any other name leaves resourceName empty, which hides the image instead of loading a
        ' resource.
        Select Case productName

            Case "Enterprise Premium"
                resourceName = "Images_Splash_Premium.png"
            Case "Enterprise Edition"
                resourceName = "Images_Splash_Enterprise.png"
            Case "Professional Edition"
                resourceName = "Images_Splash_Professional.png"
            Case "Standard Edition"
                resourceName = "Images_Splash_Standard.png"
        End Select
        If String.IsNullOrEmpty(resourceName) Then
            EditionImage.Visible = False
        Else
            EditionImage.Image = New Bitmap(Me.GetType().Assembly.GetManifestResourceStream("CylaTia.Administration.Console." + resourceName))
        End If

        ' Dividing gives a Double and CInt rounds half to even, so codes 100 to 149 give 1 and 151
        ' gives 2; only 1 skips every license check below.
        nproductCode = CInt(GetInstalledProductCode("") / 100) 'So we can have expansion

        Dim versionString As String = GetProductVersionString()
        If String.IsNullOrEmpty(versionString) = False Then
            VersionLabel.Text = "version " & versionString
        Else
            VersionLabel.Text = ""
            VersionLabel.Visible = False
        End If

        licenseText = String.Empty
        If nproductCode <> 1 Then

            Dim appServernameApplied As String = String.Empty
            Dim cpuCount As Integer = 0
            Dim obj As Integer = 0
            Dim prod As Integer = 0

            ' When this returns True its outputs are compared below; otherwise the evaluation
            ' messages are chosen.
            If GetLicenseDetails(appServernameApplied, cpuCount, obj, prod) Then
                ' The checks run in order and the first match wins, so a peer license shows its
                ' text even if the server, edition or CPU count also differ.
                If CShort(prod / 100) = 1 Then

                    licenseText = appPeer1
                ElseIf Not GetNodeName().StartsWith(appServernameApplied, StringComparison.OrdinalIgnoreCase) Then
                    licenseText = appServer
                ElseIf GetInstalledProductCode("") <> prod Then
                    licenseText = appEdition
                ElseIf GetNumCPUs() <> cpuCount Then
                    licenseText = appCPU
                End If
            Else

                Dim evaluationDaysComplete As Short = EvaluationTime()

                Dim outOfEvaluation = "<p class=""warn"">This CylaTia edition has an evaluation period of " & GetEvalTime() & " days.  You have been evaluating this product for " & CStr(evaluationDaysComplete) & " days. Some features of CylaTia are now disabled.</p>" & _
                "<p>If you wish to purchase CylaTia, please select the ""Purchase"" button below. This will run the Registration Wizard which will enable you to buy your copy of CylaTia online.</p>" &
                "<p>If you have already purchased a copy of CylaTia, select the ""Apply License"" button. This will run the Registration Wizard and allow you to request a license key for this server.</p>"

                Dim inEvaluation = "<p>This product has been in evaluation for " & CStr(evaluationDaysComplete) & " days. You have <span class=""warn"">" & (GetEvalTime() - evaluationDaysComplete) & " days left</span> of the evaluation period.</p>" &
                "<p>If you wish to purchase CylaTia, please select the ""Purchase"" button below.  This will run the Registration Wizard which will enable you to buy and register your copy of CylaTia online. If you have already purchased a copy of CylaTia, select ""Apply License"". This will run the Registration Wizard and allow you to request a license key for this server.</p>"

                Dim registrationError As String = "<p class=""warn"">There is a problem with your registration details. You will need to reinstall CylaTia.</p>" & _
                "<p>If you wish to purchase CylaTia, please select the ""Purchase"" button below.  This will run the Registration Wizard which will enable you to buy and register your copy of CylaTia online. If you have already purchased a copy of CylaTia, select ""Apply License"". This will run the Registration Wizard and allow you to request a license key for this server.</p>"

                ' The over-limit test comes first. A -1 reaches the registration error only when
                ' the limit is at least -1, and zero or any count up to the limit counts as in
                ' evaluation.
                If evaluationDaysComplete > GetEvalTime() Then
                    licenseText = outOfEvaluation
                ElseIf evaluationDaysComplete = -1 Then
                    licenseText = registrationError
                Else
                    licenseText = inEvaluation
                End If

            End If

        End If

        ' Empty text means the key passed every check or the product code rounded to 1, so the
        ' form closes itself after three seconds.
        If String.IsNullOrEmpty(licenseText) = False Then
            ' show warning text
            LicenseDescription.DocumentText = properDocument & licenseText & "</body></html>"
            FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
            TopMost = False
            Me.Height = 460
        Else
            SplashTimer.Enabled = True
            SplashTimer.Interval = CInt(TimeSpan.FromSeconds(3).TotalMilliseconds)
        End If

        Me.CenterToScreen()
    End Sub

    ''' <summary>
    ''' Returns whole days since the epoch-based time stamp in the install record. It returns -1
    ''' when the record is empty, has an unknown prefix, or throws while being read or parsed.
    ''' </summary>
    Public Function EvaluationTime() As Short

        Try

            Dim installData As String = RegistryAccess.GetRegistryString("SOFTWARE\CylaTia\CylaTia\Registration", "Install Key", gHost, "")

            If String.IsNullOrEmpty(installData) Then
                Return -1 ' whoa evaluation data is invalid!
            End If

            ' The expected form is a prefix, a colon and seconds since 1970; for example,
            ' RAW:86400 is one day after the epoch start.
            Dim parts() As String = installData.Split(":")

            Dim ek As String = parts(0)


            Select Case ek

                Case "RAW"

                    ' A record without a colon makes parts(1) throw, and the Catch turns that into
                    ' -1.
                    Dim v As String = parts(1)
                    Dim b As Integer = 0
                    If Not Integer.TryParse(v, b) Then
                        ' Exit Select leaves without a Return, so the function yields the Short
                        ' default 0, which the caller shows as day zero of evaluation.
                        Exit Select ' unreadable value
                    End If

                    Dim startDate As Date = New Date(1970, 1, 1)
                    Dim endDate As Date = startDate.AddSeconds(b)
                    ' A stamp 10.6 days in the past floors to 10, and a future stamp gives a
                    ' negative count.
                    Dim difference As TimeSpan = Date.UtcNow - endDate

                    ' More than 32767 days makes CShort overflow, and the Catch returns -1.
                    Return CShort(Math.Floor(difference.TotalDays))

                Case Else
                    Return -1 ' must not be valid install stuff then (or someone is hacking it)
            End Select
        Catch ex As Exception
            Return -1 ' error occured
        End Try

    End Function

    Private Sub SplashTimer_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SplashTimer.Tick
        Me.Close()
    End Sub

End Class
