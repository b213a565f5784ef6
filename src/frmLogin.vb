' Runs a modal login dialog that picks a remote host, takes its user name, password and port, and
' tries to authenticate a session against it. LoginToCluster creates the form and shows it, owned
' by the snap-in console or by the process's main window. On load the form fills the host list or
' pins it to a preset HostName. Choosing a host fills in its stored credentials. OK saves the host
' and authenticates, with an optional activity log. The result reaches the caller only through the
' shared gAuthenticated and gHost values, which are read after the dialog closes.
Imports CylaTia.Administration
Imports CylaTia.MEAORA
Imports CylaTia.Core
Imports CylaTia.Configuration
Imports CylaTia.Forms
Imports ARPDev.Core
Imports ARPDev.Core.Constants
Imports System.Windows.Forms
Imports System.IO

Friend Class frmLogin

    ''' <summary>
    ''' When set before the form loads, the host list holds only this entry and is locked. OK
    ''' overwrites it with the host of the latest attempt.
    ''' </summary>
    Public HostName As String = String.Empty
    ''' <summary>
    ''' Filled by GetHosts during load and searched by Address in GetSelectedHostDetails.
    ''' </summary>
    Public HostList As New List(Of Hosts)
    ''' <summary>
    ''' Set to True only by the Close button and reset by each OK click. Closing the window any
    ''' other way leaves its last value.
    ''' </summary>
    Public Cancelled As Boolean = False

    ''' <summary>
    ''' Copied from the port box on OK, but only after that text has parsed as a number.
    ''' </summary>
    Public HostPort As String = String.Empty

    ''' <summary>
    ''' The setter hides the picture when given Nothing and widens the control to fit the image. For
    ''' bitmaps it paints the control with the colour GetBackgroundColour returns, unless that
    ''' colour is Transparent.
    ''' </summary>
    Public Property SplashImage() As Image
        Get
            SplashImage = SplashImageControl.Image
        End Get
        Set(ByVal value As Image)
            SplashImageControl.Image = value
            SplashImageControl.Visible = (Not value Is Nothing)
            If Not value Is Nothing Then
                SplashImageControl.Width = value.Width
                If value.GetType() Is GetType(System.Drawing.Bitmap) Then
                    Dim bmp As System.Drawing.Bitmap = value
                    Dim backColour As System.Drawing.Color = bmp.GetBackgroundColour()
                    If backColour <> Drawing.Color.Transparent Then
                        SplashImageControl.BackColor = backColour
                    End If
                End If
            End If
        End Set
    End Property

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click

        Cancelled = True
        Me.Close()

    End Sub

    ''' <summary>
    ''' gAuthenticated starts False, and only a success result sets it and closes the dialog. The
    ''' "(local)" entry closes the dialog unauthenticated. Other outcomes leave the dialog open for
    ''' another try.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim oHost As Hosts
        Dim oSession As Session
        Dim sJournalDir As String, oSWMMC As FileStream

        Cancelled = False

        If lstIPAddress.Text = "(local)" Then
            MessageBox.Show("This utility can only authenticate against remote hosts.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            gAuthenticated = False
            Me.Close()
        Else
            gAuthenticated = False

            oHost = New Hosts
            oHost.HostName = lstIPAddress.Text
            oHost.Address = lstIPAddress.Text
            oHost.UserName = txtUsername.Text
            oHost.Password = txtPassword.Text
            ' The port box must hold a number: CInt throws on empty or non-numeric text, and
            ' this runs before the Try below, so the error is shown here instead.
            Try
                oHost.Port = CInt(txtPort.Text)
            Catch ex As Exception
                MessageBox.Show("The port must be a number.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End Try
            ' AddHost runs before any connection attempt, so it happens whatever the login
            ' outcome.
            oHost.AddHost()


            ' Recorded before connecting, so these hold the last attempted host even when the
            ' attempt fails.
            HostName = lstIPAddress.Text
            HostPort = txtPort.Text

            oSession = New Session
            Try
                ' If the folder could not be created, opening the file in it throws, and the
                ' handler below leaves the session without a journal.
                If ProviderBase.ProviderLoggingEnabled() Then
                    ' Enable logging.
                    sJournalDir = GetLoggingDirectory() & "\" & "MMC"
                    Try
                        System.IO.Directory.CreateDirectory(sJournalDir)
                    Catch ex As Exception
                        ' If we cannot create the folder, then just don't log anything.
                    End Try
                    Try
                        With Process.GetCurrentProcess
                            ' The log is named after the process, e.g. "mmc-4120.log" in the
                            ' MMC folder. Create truncates, so a file left by an earlier
                            ' process with the same id is replaced.
                            sJournalDir = sJournalDir & "\" & .ProcessName & "-" & .Id & ".log"
                            oSWMMC = New FileStream(sJournalDir, FileMode.Create)
                            oSession.Journal = New AdapterBase.ActivityWriter(oSWMMC)
                        End With

                    Catch ex As Exception
                        ' With Journal set to Nothing, authentication runs unlogged and the
                        ' Finally block has nothing to close.
                        oSession.Journal = Nothing
                    End Try
                End If

                oSession.Address = lstIPAddress.Text
                ' Only the four listed codes are handled. Any other result shows nothing and
                ' leaves the dialog open.
                Select Case oSession.Authenticate
                    Case Constants.MessageType.STS_AUTH_DENIED
                        MessageBox.Show("Remote Administration Service was contacted but account used was invalid. Check the password for the account and ensure that the user has SYSADMIN rights.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Case Constants.MessageType.STS_CONNECT_FAILURE
                        MessageBox.Show("Remote Host does not appear to be running CylaTia Remote Administration Service", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Case Constants.MessageType.STS_AUTH_SUCCESS
                        gAuthenticated = True
                        gHost = oSession.Address
                        ' The administration module keeps its own gHost, so both copies are
                        ' updated to the same address.
                        CylaTia.Administration.modRemoteAdmin.gHost = gHost
                        Me.Close()
                    Case Constants.MessageType.STS_COM_FAILURE
                        MessageBox.Show("Communications Failure", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Select
            Catch ex As Exception
                MessageBox.Show("Communications Failure. Could not connect to the remote server.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ' Runs after success, failure or an exception alike, so the log file is closed
                ' before the handler returns.
                If oSession.Journal IsNot Nothing Then
                    oSession.Journal.CloseWriter()
                End If
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Clears the caller's list, then adds "(local)" first when a local server is found. Stored
    ''' hosts are walked with FindFirstHost and FindNextHost on one reused Hosts object. Records
    ''' with a blank address are skipped. Records with no user name get their user name, port and
    ''' password from RemoteAdapter by address.
    ''' </summary>
    Sub GetHosts(ByRef HostList As List(Of Hosts))
        Dim oHost As Hosts
        Dim oConfig As RemoteAdapter

        HostList.Clear()

        If LocalServerFound() Then
            ' Add the local host by default
            HostList.Add(New Hosts With {.Address = "(local)"})
        End If

        oHost = New Hosts
        If oHost.FindFirstHost Then
            Do
                If Not String.IsNullOrEmpty(oHost.Address) Then
                    oConfig = New RemoteAdapter
                    If String.IsNullOrEmpty(oHost.UserName) Then
                        oConfig.GetHostCredentials(oHost.Address)
                        oHost.UserName = oConfig.UserName
                        oHost.Port = oConfig.HostPort
                        oHost.Password = oConfig.Password
                    End If
                    ' A fresh Hosts is added because oHost is reused for the next record and would
                    ' otherwise change the entry already in the list.
                    HostList.Add(New Hosts With {.Address = oHost.Address,
                                                 .Port = oHost.Port,
                                                 .HostName = oHost.HostName,
                                                 .UserName = oHost.UserName,
                                                 .Password = oHost.Password})
                End If

                oHost.HostName = ""
                oHost.Address = ""
                oHost.UserName = ""

            Loop While oHost.FindNextHost
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when a matching host was found and the fields were filled. Without
    ''' bAlwaysUpdate it fills them only while the user name box is empty, so typed names survive.
    ''' The selection handler passes True so that switching hosts replaces them.
    ''' </summary>
    Public Function PopulateHostDetails(Optional ByVal bAlwaysUpdate As Boolean = False) As Boolean
        PopulateHostDetails = False
        If bAlwaysUpdate OrElse String.IsNullOrEmpty(txtUsername.Text) Then
            ' Go find the details for the selected host.
            Dim oHost As Hosts = GetSelectedHostDetails(lstIPAddress.Text)
            If oHost Is Nothing = False Then
                txtUsername.Text = oHost.UserName
                txtPassword.Text = oHost.Password
                txtPort.Text = oHost.Port
                PopulateHostDetails = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns Nothing when no entry matches. With duplicate addresses the last match wins, because
    ''' the loop keeps going after a hit.
    ''' </summary>
    Public Function GetSelectedHostDetails(ByVal sHost As String) As Hosts
        Dim retVal As Hosts = Nothing
        For Each host In HostList
            If host.Address = sHost Then retVal = host
        Next
        Return retVal
    End Function

    ''' <summary>
    ''' Setting SelectedIndex to 0 raises SelectedIndexChanged, so the first host's credentials and
    ''' port are filled in as the list loads.
    ''' </summary>
    Private Sub LoadServerList()
        Dim oHost As Hosts

        lstIPAddress.Items.Clear()

        GetHosts(HostList)

        For Each oHost In HostList
            lstIPAddress.Items.Add(oHost.Address)
        Next

        If lstIPAddress.Items.Count > 0 Then
            lstIPAddress.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' gAuthenticated is reset first, so a dialog closed without a successful login returns False.
    ''' The form is disposed before the flag is read, because the flag lives outside the form.
    ''' </summary>
    Public Shared Function LoginToCluster(Optional ByVal SnapIn As BrateTecSnapIn = Nothing) As Boolean
        gAuthenticated = False
        Dim frmLogin As New frmLogin
        If SnapIn IsNot Nothing Then
            SnapIn.Console.ShowDialog(frmLogin)
        Else
            ' WindowWrapper lets this raw handle act as the dialog's owner window.
            Dim handle = System.Diagnostics.Process.GetCurrentProcess().MainWindowHandle
            frmLogin.ShowDialog(New WindowWrapper(handle))
        End If
        frmLogin.Dispose()
        LoginToCluster = gAuthenticated
    End Function

    ''' <summary>
    ''' With a pinned host, the selection change looks it up in HostList, which is empty unless the
    ''' caller filled it, so the credential boxes keep their current values.
    ''' </summary>
    Private Sub frmLogin_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        SplashImage = BrateTecSnapIn.LoadResourceImage("Images_CylaTiaSplashImage.jpg")

        If String.IsNullOrEmpty(HostName) Then
            LoadServerList()
        Else
            ' We have a pre-determined host, so lets just pre-populate it.
            lstIPAddress.Items.Clear()
            lstIPAddress.Items.Add(HostName)
            lstIPAddress.Enabled = False
            lstIPAddress.SelectedIndex = 0
        End If
        UpdateForm()
    End Sub

    Sub UpdateForm()
        ' Any entry containing "(local)" hides and disables the port box. The OK handler refuses
        ' only an exact "(local)" match.
        txtPort.Visible = Not lstIPAddress.Text.Contains("(local)")
        lblPort.Visible = txtPort.Visible
        txtPort.Enabled = txtPort.Visible
    End Sub

    ''' <summary>
    ''' Covers host names typed into the box, which raise no selection change.
    ''' </summary>
    Private Sub lstIPAddress_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstIPAddress.TextChanged
        UpdateForm()
    End Sub

    ''' <summary>
    ''' Runs UpdateForm first so the port box is visible or hidden before PopulateHostDetails writes
    ''' the stored port into it.
    ''' </summary>
    Private Sub lstIPAddress_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstIPAddress.SelectedIndexChanged
        UpdateForm()
        PopulateHostDetails(True)
    End Sub

    ''' <summary>
    ''' Gives a bare window handle the IWin32Window shape that ShowDialog takes as an owner.
    ''' </summary>
    Public Class WindowWrapper
        Implements System.Windows.Forms.IWin32Window

        Private _hwnd As IntPtr = IntPtr.Zero

        Public Sub New(ByVal value As IntPtr)
            _hwnd = value
        End Sub


        Public ReadOnly Property Handle() As IntPtr Implements System.Windows.Forms.IWin32Window.Handle
            Get
                Return _hwnd
            End Get
        End Property

    End Class

End Class
