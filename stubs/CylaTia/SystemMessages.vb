' Stand-in for the mail server's system message store (CylaTia.SystemMessages): the notifications the
' server leaves for the administrator, and which of them were dismissed.
Imports System.Globalization
Imports System.IO
Imports System.Xml.Linq

Namespace CylaTia.SystemMessages

    ''' <summary>One notification for the administrator.</summary>
    Public Class SystemMessage

        Public Enum SeverityLevel
            Information = 0
            Warning = 1
            [Error] = 2
        End Enum

        Public Property Id As String = ""
        Public Property Time As Date
        Public Property Severity As SeverityLevel = SeverityLevel.Information
        Public Property PostOffice As String = ""
        Public Property Mailbox As String = ""
        Public Property Message As String = ""

        Public Overrides Function ToString() As String
            Dim details As New Text.StringBuilder
            details.AppendLine("Time: " & Time.ToString())
            details.AppendLine("Severity: " & Severity.ToString())
            If Not String.IsNullOrEmpty(PostOffice) Then details.AppendLine("Postoffice: " & PostOffice)
            If Not String.IsNullOrEmpty(Mailbox) Then details.AppendLine("Mailbox: " & Mailbox)
            details.AppendLine()
            details.Append(Message)
            Return details.ToString()
        End Function

    End Class

    ''' <summary>
    ''' The system messages of the local server, kept in SystemMessages.xml of the configuration directory:
    ''' &lt;SystemMessages&gt;&lt;Message Id Time Severity PostOffice Mailbox&gt;text&lt;/Message&gt;...&lt;Dismissed Id/&gt;...
    ''' Messages lists the messages not dismissed.
    ''' </summary>
    Public Class SystemMessagesStore

        Private ReadOnly AllMessages As New List(Of SystemMessage)
        Private ReadOnly StorePath As String

        Public ReadOnly Property DismissedMessageIds As New List(Of String)

        Private Sub New(ByVal storePath As String)
            Me.StorePath = storePath
        End Sub

        Public ReadOnly Property Messages As IEnumerable(Of SystemMessage)
            Get
                Return AllMessages.FindAll(Function(m) Not DismissedMessageIds.Contains(m.Id))
            End Get
        End Property

        Public Shared Function Load() As SystemMessagesStore
            Dim store As New SystemMessagesStore(Path.Combine(ServerPaths.ConfigDirectory(), "SystemMessages.xml"))
            If File.Exists(store.StorePath) Then
                Dim document As XDocument = XDocument.Load(store.StorePath)
                For Each element As XElement In document.Root.Elements("Message")
                    Dim message As New SystemMessage With {
                        .Id = CStr(element.Attribute("Id")),
                        .PostOffice = If(CStr(element.Attribute("PostOffice")), ""),
                        .Mailbox = If(CStr(element.Attribute("Mailbox")), ""),
                        .Message = element.Value}
                    Dim time As Date
                    If Date.TryParse(CStr(element.Attribute("Time")), CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind, time) Then message.Time = time
                    Dim severity As SystemMessage.SeverityLevel
                    If [Enum].TryParse(CStr(element.Attribute("Severity")), True, severity) Then message.Severity = severity
                    If String.IsNullOrEmpty(message.Id) Then message.Id = Guid.NewGuid().ToString()
                    store.AllMessages.Add(message)
                Next
                For Each element As XElement In document.Root.Elements("Dismissed")
                    Dim id As String = CStr(element.Attribute("Id"))
                    If Not String.IsNullOrEmpty(id) AndAlso Not store.DismissedMessageIds.Contains(id) Then store.DismissedMessageIds.Add(id)
                Next
            End If
            Return store
        End Function

        Public Sub DismissMessageById(ByVal id As String)
            If Not String.IsNullOrEmpty(id) AndAlso Not DismissedMessageIds.Contains(id) Then DismissedMessageIds.Add(id)
        End Sub

        Public Sub RemoveMessage(ByVal message As SystemMessage)
            AllMessages.RemoveAll(Function(m) m.Id = message.Id)
            DismissedMessageIds.Remove(message.Id)
        End Sub

        Public Sub Save()
            Dim root As New XElement("SystemMessages")
            For Each message As SystemMessage In AllMessages
                root.Add(New XElement("Message",
                    New XAttribute("Id", message.Id),
                    New XAttribute("Time", message.Time.ToString("o", CultureInfo.InvariantCulture)),
                    New XAttribute("Severity", message.Severity.ToString()),
                    New XAttribute("PostOffice", If(message.PostOffice, "")),
                    New XAttribute("Mailbox", If(message.Mailbox, "")),
                    If(message.Message, "")))
            Next
            For Each id As String In DismissedMessageIds
                root.Add(New XElement("Dismissed", New XAttribute("Id", id)))
            Next
            Directory.CreateDirectory(Path.GetDirectoryName(StorePath))
            Dim temporary As String = StorePath & ".tmp"
            Call New XDocument(root).Save(temporary)
            If File.Exists(StorePath) Then File.Delete(StorePath)
            File.Move(temporary, StorePath)
        End Sub

    End Class

End Namespace
