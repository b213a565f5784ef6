' Stand-in for the mail server's Autodiscover customisation library
' (CylaTia.Installation.AutodiscoverCustomisation): the per-domain Autodiscover settings (protocols, hosts,
' ports, Exchange Web Services addresses), stored as files in the configuration directory, and their editor.
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports CylaTia.Forms

Namespace CylaTia.Installation.AutodiscoverCustomisation

    ''' <summary>One protocol entry of an Autodiscover answer, keyed by its type ("IMAP", "POP3", "SMTP", "EXPR").</summary>
    Public MustInherit Class ProtocolBase

        Protected Sub New(ByVal protocolType As String)
            Me.ProtocolType = If(protocolType, "").Trim().ToUpperInvariant()
        End Sub

        Public ReadOnly Property ProtocolType As String
        Public Property Host As String = ""

        Public Overridable ReadOnly Property DisplayLabel As String
            Get
                Return ProtocolType
            End Get
        End Property

        Friend Overridable Function ToXml() As XElement
            Return New XElement("Protocol", New XAttribute("Type", ProtocolType), New XAttribute("Host", If(Host, "")))
        End Function

        Friend Shared Function FromXml(ByVal element As XElement) As ProtocolBase
            Dim protocolType As String = If(CStr(element.Attribute("Type")), "")
            Dim result As Protocol
            If protocolType.Equals(EWSProtocol.ExprType, StringComparison.OrdinalIgnoreCase) Then
                Dim ews As New EWSProtocol(protocolType)
                ews.EWSUrl = If(CStr(element.Attribute("EwsUrl")), "")
                ews.OOFUrl = If(CStr(element.Attribute("OofUrl")), "")
                ews.ASUrl = If(CStr(element.Attribute("AsUrl")), "")
                result = ews
            Else
                result = New Protocol(protocolType)
            End If
            result.Host = If(CStr(element.Attribute("Host")), "")
            Dim port As Integer
            If Integer.TryParse(CStr(element.Attribute("Port")), port) Then result.Port = port
            result.UseSSL = CStr(element.Attribute("SSL")) = "1"
            result.UseSPA = CStr(element.Attribute("SPA")) = "1"
            Return result
        End Function

    End Class

    ''' <summary>A mail protocol entry: host, port, SSL and secure password authentication.</summary>
    Public Class Protocol
        Inherits ProtocolBase

        Public Sub New(ByVal protocolType As String)
            MyBase.New(protocolType)
        End Sub

        Public Property Port As Integer
        Public Property UseSSL As Boolean
        Public Property UseSPA As Boolean

        Friend Overrides Function ToXml() As XElement
            Dim element As XElement = MyBase.ToXml()
            element.Add(New XAttribute("Port", Port), New XAttribute("SSL", If(UseSSL, "1", "0")), New XAttribute("SPA", If(UseSPA, "1", "0")))
            Return element
        End Function

    End Class

    ''' <summary>The Exchange Web Services entry ("EXPR"): the service, out-of-office and availability addresses.</summary>
    Public Class EWSProtocol
        Inherits Protocol

        Friend Const ExprType As String = "EXPR"

        Public Sub New(ByVal protocolType As String)
            MyBase.New(protocolType)
        End Sub

        Public Property EWSUrl As String = ""
        Public Property OOFUrl As String = ""
        Public Property ASUrl As String = ""

        Public Overrides ReadOnly Property DisplayLabel As String
            Get
                Return ProtocolType & " (Exchange Web Services)"
            End Get
        End Property

        Friend Overrides Function ToXml() As XElement
            Return New XElement("Protocol", New XAttribute("Type", ProtocolType), New XAttribute("Host", If(Host, "")),
                New XAttribute("EwsUrl", If(EWSUrl, "")), New XAttribute("OofUrl", If(OOFUrl, "")), New XAttribute("AsUrl", If(ASUrl, "")))
        End Function

    End Class

    ''' <summary>
    ''' The Autodiscover settings of a domain ("$any" = every domain), kept in Autodiscover\&lt;domain&gt;.xml of the
    ''' postoffice's configuration folder (or of the configuration directory when no postoffice is given).
    ''' </summary>
    Public Class AutodiscoverCustomConfiguration

        Private ReadOnly DomainName As String
        Private ReadOnly PostofficeName As String
        Private ReadOnly Create As Boolean

        Public ReadOnly Property Protocols As New Dictionary(Of String, ProtocolBase)(StringComparer.OrdinalIgnoreCase)

        ''' <summary>create: the file may be created by Save when it does not exist yet.</summary>
        Public Sub New(ByVal domainName As String, ByVal postofficeName As String, ByVal create As Boolean)
            Me.DomainName = If(domainName, "")
            Me.PostofficeName = If(postofficeName, "")
            Me.Create = create
        End Sub

        Private ReadOnly Property FilePath As String
            Get
                Dim root As String = If(PostofficeName.Length = 0, ServerPaths.ConfigDirectory(), ServerPaths.PostofficeConfigDirectory(PostofficeName))
                Return Path.Combine(Path.Combine(root, "Autodiscover"), ServerPaths.SafeFileName(DomainName) & ".xml")
            End Get
        End Property

        Public Sub Load()
            Protocols.Clear()
            If Not File.Exists(FilePath) Then
                If Create Then Return
                Throw New FileNotFoundException("There is no Autodiscover configuration for " & DomainName & ".", FilePath)
            End If
            For Each element As XElement In XDocument.Load(FilePath).Root.Elements("Protocol")
                Dim entry As ProtocolBase = ProtocolBase.FromXml(element)
                If entry.ProtocolType.Length > 0 Then Protocols(entry.ProtocolType) = entry
            Next
        End Sub

        Public Sub Save()
            If Not Create AndAlso Not File.Exists(FilePath) Then
                Throw New FileNotFoundException("There is no Autodiscover configuration for " & DomainName & ".", FilePath)
            End If
            Dim root As New XElement("Autodiscover", New XAttribute("Domain", DomainName), New XAttribute("Postoffice", PostofficeName))
            For Each entry As ProtocolBase In Protocols.Values
                root.Add(entry.ToXml())
            Next
            Directory.CreateDirectory(Path.GetDirectoryName(FilePath))
            Call New XDocument(root).Save(FilePath)
        End Sub

        Public Sub AddProtocol(ByVal entry As ProtocolBase)
            Protocols(entry.ProtocolType) = entry
        End Sub

        Public Sub RemoveProtocol(ByVal entry As ProtocolBase)
            If entry IsNot Nothing Then Protocols.Remove(entry.ProtocolType)
        End Sub

        ''' <summary>
        ''' Fills in the protocols the local server offers (IMAP, POP3, SMTP with their listen ports and SSL,
        ''' and Exchange Web Services when it is published) for host (Nothing: the domain itself). overwrite
        ''' replaces the protocols already configured; otherwise only missing ones are added.
        ''' </summary>
        Public Sub DetectSettings(ByVal host As Object, ByVal overwrite As Boolean)
            Dim serverName As String = If(host Is Nothing, "", host.ToString())
            If serverName.Length = 0 Then serverName = If(DomainName = "$any" OrElse DomainName.Length = 0, Net.Dns.GetHostName(), DomainName)
            If overwrite Then Protocols.Clear()

            AddDetected(New Protocol("IMAP") With {.Host = serverName,
                .Port = RegistryNumber("Services\IMAP", "Listen Port", 143), .UseSSL = RegistryNumber("Services\IMAP", "Listen Port SSL Enabled", 0) = 1})
            AddDetected(New Protocol("POP3") With {.Host = serverName,
                .Port = RegistryNumber("Services\POP", "Listen Port", 110), .UseSSL = RegistryNumber("Services\POP", "Listen Port SSL Enabled", 0) = 1})
            Dim smtp As New Protocol("SMTP") With {.Host = serverName,
                .Port = RegistryNumber("Connectors\SMTP", "Listen Port", 25), .UseSSL = RegistryNumber("Connectors\SMTP", "Listen Port SSL Enabled", 0) = 1}
            If RegistryNumber("Connectors\SMTP", "Alternate Port Enabled", 0) = 1 Then
                smtp.Port = RegistryNumber("Connectors\SMTP", "Alternate Port", 587)
                smtp.UseSSL = RegistryNumber("Connectors\SMTP", "Alternate Port SSL Enabled", 0) = 1
            End If
            AddDetected(smtp)
            If RegistryNumber("Services\Protocol", "EWS", 0) = 1 Then
                Dim serviceUrl As String = String.Format("https://{0}/EWS/Exchange.asmx", serverName)
                AddDetected(New EWSProtocol(EWSProtocol.ExprType) With {.Host = serverName, .EWSUrl = serviceUrl, .OOFUrl = serviceUrl, .ASUrl = serviceUrl})
            End If
        End Sub

        Private Sub AddDetected(ByVal entry As ProtocolBase)
            If Not Protocols.ContainsKey(entry.ProtocolType) Then Protocols(entry.ProtocolType) = entry
        End Sub

        Private Shared Function RegistryNumber(ByVal subPath As String, ByVal valueName As String, ByVal defaultValue As Integer) As Integer
            Dim result As Integer
            If Integer.TryParse(CStr(CylaTiaRegistry.GetValue(subPath, valueName, defaultValue)), result) Then Return result
            Return defaultValue
        End Function

    End Class

    ''' <summary>Editor of one protocol entry, hosted in a UserControlHostForm.</summary>
    Public Class ProtocolDetailsControl
        Inherits UserControl
        Implements IValidatable

        Private ReadOnly TypeBox As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDown, .Width = 200}
        Private ReadOnly HostBox As New TextBox With {.Width = 200}
        Private ReadOnly PortBox As New NumericUpDown With {.Minimum = 1, .Maximum = 65535, .Value = 143, .Width = 80}
        Private ReadOnly SslBox As New CheckBox With {.Text = "Use SSL", .AutoSize = True}
        Private ReadOnly SpaBox As New CheckBox With {.Text = "Use secure password authentication", .AutoSize = True}
        Private ReadOnly EwsBox As New TextBox With {.Width = 200}
        Private ReadOnly OofBox As New TextBox With {.Width = 200}
        Private ReadOnly AsBox As New TextBox With {.Width = 200}
        Private ReadOnly EditorLayout As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .AutoSize = True}
        Private ReadOnly PlainRows As New List(Of Control)
        Private ReadOnly EwsRows As New List(Of Control)
        Private Initialized As Boolean = False

        Public Property DomainName As String = ""

        ''' <summary>Builds the editor; called once before the values are set.</summary>
        Public Sub Initialize()
            If Initialized Then Return
            Initialized = True
            Size = New Size(340, 230)
            TypeBox.Items.AddRange(New Object() {"IMAP", "POP3", "SMTP", EWSProtocol.ExprType})
            AddRow("Protocol:", TypeBox, Nothing)
            AddRow("Host:", HostBox, Nothing)
            AddRow("Port:", PortBox, PlainRows)
            AddRow("", SslBox, PlainRows)
            AddRow("", SpaBox, PlainRows)
            AddRow("EWS URL:", EwsBox, EwsRows)
            AddRow("OOF URL:", OofBox, EwsRows)
            AddRow("Availability URL:", AsBox, EwsRows)
            Controls.Add(EditorLayout)
            AddHandler TypeBox.TextChanged, AddressOf TypeChanged
            UpdateControls()
        End Sub

        Private Sub AddRow(ByVal caption As String, ByVal editor As Control, ByVal group As List(Of Control))
            Dim label As New Label With {.Text = caption, .AutoSize = True, .Anchor = AnchorStyles.Left}
            EditorLayout.Controls.Add(label)
            EditorLayout.Controls.Add(editor)
            If group IsNot Nothing Then
                group.Add(label)
                group.Add(editor)
            End If
        End Sub

        Private Sub TypeChanged(ByVal sender As Object, ByVal e As EventArgs)
            If TypeBox.Enabled Then
                Select Case TypeBox.Text.Trim().ToUpperInvariant()
                    Case "IMAP" : PortBox.Value = If(SslBox.Checked, 993, 143)
                    Case "POP3" : PortBox.Value = If(SslBox.Checked, 995, 110)
                    Case "SMTP" : PortBox.Value = 587
                End Select
            End If
            UpdateControls()
        End Sub

        ''' <summary>Shows the fields the protocol type has (URLs for EXPR, port and flags otherwise).</summary>
        Public Sub UpdateControls()
            Dim isEws As Boolean = TypeBox.Text.Trim().Equals(EWSProtocol.ExprType, StringComparison.OrdinalIgnoreCase)
            For Each c As Control In PlainRows
                c.Visible = Not isEws
            Next
            For Each c As Control In EwsRows
                c.Visible = isEws
            Next
            If HostBox.Text.Length = 0 AndAlso Not String.IsNullOrEmpty(DomainName) AndAlso DomainName <> "$any" Then HostBox.Text = DomainName
        End Sub

        Public Property AllowProtocolTypeModification As Boolean
            Get
                Return TypeBox.Enabled
            End Get
            Set(ByVal value As Boolean)
                TypeBox.Enabled = value
            End Set
        End Property

        Public Property ProtocolType As String
            Get
                Return TypeBox.Text.Trim()
            End Get
            Set(ByVal value As String)
                TypeBox.Text = If(value, "")
            End Set
        End Property

        Public Property Host As String
            Get
                Return HostBox.Text.Trim()
            End Get
            Set(ByVal value As String)
                HostBox.Text = If(value, "")
            End Set
        End Property

        Public Property Port As Integer
            Get
                Return CInt(PortBox.Value)
            End Get
            Set(ByVal value As Integer)
                PortBox.Value = Math.Min(Math.Max(value, 1), 65535)
            End Set
        End Property

        Public Property UseSSL As Boolean
            Get
                Return SslBox.Checked
            End Get
            Set(ByVal value As Boolean)
                SslBox.Checked = value
            End Set
        End Property

        Public Property UseSPA As Boolean
            Get
                Return SpaBox.Checked
            End Get
            Set(ByVal value As Boolean)
                SpaBox.Checked = value
            End Set
        End Property

        Public Property EWSURL As String
            Get
                Return EwsBox.Text.Trim()
            End Get
            Set(ByVal value As String)
                EwsBox.Text = If(value, "")
            End Set
        End Property

        Public Property OOFURL As String
            Get
                Return OofBox.Text.Trim()
            End Get
            Set(ByVal value As String)
                OofBox.Text = If(value, "")
            End Set
        End Property

        Public Property ASURL As String
            Get
                Return AsBox.Text.Trim()
            End Get
            Set(ByVal value As String)
                AsBox.Text = If(value, "")
            End Set
        End Property

        Public Overloads Function Validate(ByRef ErrorMessage As String) As Boolean Implements IValidatable.Validate
            If ProtocolType.Length = 0 Then
                ErrorMessage = "Please enter the protocol type."
                Return False
            End If
            If Host.Length = 0 Then
                ErrorMessage = "Please enter the host name."
                Return False
            End If
            If ProtocolType.Equals(EWSProtocol.ExprType, StringComparison.OrdinalIgnoreCase) Then
                For Each url As String In {EWSURL, OOFURL, ASURL}
                    If url.Length > 0 AndAlso Not Uri.IsWellFormedUriString(url, UriKind.Absolute) Then
                        ErrorMessage = url & " is not a valid URL."
                        Return False
                    End If
                Next
            End If
            Return True
        End Function

    End Class

End Namespace
