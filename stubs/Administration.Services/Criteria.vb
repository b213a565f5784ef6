' Stand-in for the mail server's administration library (CylaTia.Administration): the criteria and the tasks
' (actions) of filter rules, and the spam-protection weights.
' Criteria and tasks are kept in CRITERIA.TAB and TASKS.TAB of the rule's scope (see Filter.vb).
' Spam weights: SPAMVAL.TAB in the configuration directory, "ID TAB positive TAB negative" a line;
' SPAMVAL.DEF beside it holds the defaults, "ID TAB description TAB positive TAB negative" a line.
Imports CylaTiaAdministrationServicesStore

Namespace CylaTia.Administration

    ''' <summary>A DKIM or reputation result a criterion tests for; the editor lists them in this order.</summary>
    Public Enum CriteriaReputationEnum
        Fail = 0
        Pass = 1
        Indeterminate = 2
    End Enum

    ''' <summary>Result codes of the criteria calls.</summary>
    Public Enum ProvisionError
        ResultFailed = 0
        ResultOK = 1
    End Enum

    ''' <summary>One criterion (RuleID) of a rule's criteria set (CriteriaID).</summary>
    Public Class Criteria

        ''' <summary>The criterion kinds of a new criteria set: rule id, type code, description.</summary>
        Friend Shared ReadOnly Kinds As String()() = {
            New String() {"1", "FROM", "Where the From address contains specific words"},
            New String() {"2", "TO", "Where the To address contains specific words"},
            New String() {"3", "CC", "Where the CC address contains specific words"},
            New String() {"4", "SENDER", "Where the sender contains specific words"},
            New String() {"5", "RECIPIENTS", "Where the recipients contain specific words"},
            New String() {"6", "IMPORTANCE", "Where the message is marked with an importance"},
            New String() {"7", "SUBJECT", "Where the subject contains specific words"},
            New String() {"8", "SIZE", "Where the message is larger than a size"},
            New String() {"9", "ATTACHMENT", "Where the message has attachments"},
            New String() {"10", "DSN", "Where the message is a delivery status notification"},
            New String() {"11", "MEETING", "Where the message is a meeting request"},
            New String() {"12", "BODY", "Where the body contains specific words"},
            New String() {"13", "SPAMPROBABILITY", "Where the message is probably spam"},
            New String() {"14", "SPF", "Where the sender's SPF check has a result"},
            New String() {"15", "VIRUS", "Where the message contains a virus"},
            New String() {"16", "ALL", "For all messages"},
            New String() {"17", "AUTHENTICATED", "Where the sender is authenticated"},
            New String() {"18", "IPADDRESS", "Where the sending IP address matches"},
            New String() {"19", "POSTOFFICE", "Where the message is for a postoffice"},
            New String() {"20", "CONNECTOR", "Where the message arrives from a connector"},
            New String() {"21", "ATTACHMENTNAME", "Where an attachment name matches"},
            New String() {"22", "ATTACHMENTWORDS", "Where an attachment contains specific words"},
            New String() {"23", "MULTIPART", "Where the message is multipart"},
            New String() {"24", "DKIM", "Where the DKIM verification has a result"},
            New String() {"25", "LARGEFILELINK", "Where the message has a large file link"},
            New String() {"26", "DMARC", "Where the DMARC check has a result"},
            New String() {"27", "BLACKLIST", "Where the sender is blacklisted"}}

        Private mHost As String = ""

        Public Property CriteriaID As String = ""
        Public Property RuleID As String = ""
        Public Property Status As Integer = -1
        Public Property CriteriaType As String = ""
        Public Property Description As String = ""
        Public Property Values As String = ""
        Public Property Frequency As Integer = -1
        Public Property Postoffice As String = ""
        Public Property Mailbox As String = ""

        Public Property Host As String
            Get
                Return mHost
            End Get
            Set(ByVal value As String)
                mHost = If(value, "")
            End Set
        End Property

        Public Sub SetHost()
        End Sub

        Private Function StorePath() As String
            Return RuleStore.Criteria(mHost, Postoffice, Mailbox)
        End Function

        Private Shared Function IndexOf(ByVal rows As List(Of String()), ByVal criteriaID As String, ByVal ruleID As String) As Integer
            For i As Integer = 0 To rows.Count - 1
                If String.Equals(rows(i)(0), criteriaID, StringComparison.OrdinalIgnoreCase) AndAlso rows(i)(1) = ruleID Then Return i
            Next
            Return -1
        End Function

        ''' <summary>Loads criterion RuleID of the set CriteriaID; 1 = found.</summary>
        Public Function GetCriteria() As Integer
            If String.IsNullOrEmpty(CriteriaID) OrElse String.IsNullOrEmpty(RuleID) Then Return 0
            Dim rows As List(Of String()) = ServicesStore.ReadTable(StorePath(), RuleStore.CriteriaWidth)
            Dim index As Integer = IndexOf(rows, CriteriaID, RuleID)
            If index < 0 Then Return 0
            Dim row As String() = rows(index)
            CriteriaID = row(0)
            RuleID = row(1)
            Status = CInt(ServicesStore.ToNumber(row(2)))
            CriteriaType = row(3)
            Description = row(4)
            Values = row(5)
            Frequency = CInt(ServicesStore.ToNumber(row(6)))
            Return 1
        End Function

        ''' <summary>Writes criterion ruleID of the set CriteriaID (added when missing); status -1 keeps it. 1 = ok.</summary>
        Public Function EditCriteria(ByVal ruleID As String, ByVal status As Integer, ByVal reserved As String, ByVal criteriaType As String,
                                     ByVal description As String, ByVal values As String, ByVal frequency As Integer) As Integer
            Dim path As String = StorePath()
            If path.Length = 0 OrElse String.IsNullOrEmpty(CriteriaID) OrElse String.IsNullOrEmpty(ruleID) Then Return ProvisionError.ResultFailed
            SyncLock ServicesStore.Gate
                Dim rows As List(Of String()) = ServicesStore.ReadTable(path, RuleStore.CriteriaWidth)
                Dim index As Integer = IndexOf(rows, CriteriaID, ruleID)
                If index < 0 Then
                    rows.Add(New String() {CriteriaID, ruleID, ServicesStore.Stored(status, 0), If(criteriaType, ""), If(description, ""),
                                           If(values, ""), ServicesStore.Stored(frequency, 0)})
                Else
                    Dim row As String() = rows(index)
                    row(2) = ServicesStore.Stored(status, CInt(ServicesStore.ToNumber(row(2))))
                    If Not String.IsNullOrEmpty(criteriaType) Then row(3) = criteriaType
                    If Not String.IsNullOrEmpty(description) Then row(4) = description
                    row(5) = If(values, "")
                    row(6) = ServicesStore.Stored(frequency, CInt(ServicesStore.ToNumber(row(6))))
                End If
                ServicesStore.WriteTable(path, rows)
            End SyncLock
            Return ProvisionError.ResultOK
        End Function

        ''' <summary>The criteria of a set as rows of Status ("Enabled"/"Disabled"), Tag ("CRITERIA-id-RULE-n") and Description.</summary>
        Public Shared Function LoadCriteria(ByVal criteriaID As String, ByVal postoffice As String, ByVal mailbox As String, ByVal host As String) As System.Data.DataTable
            Dim table As New System.Data.DataTable("Criteria")
            table.Columns.Add("Status", GetType(String))
            table.Columns.Add("Tag", GetType(String))
            table.Columns.Add("Description", GetType(String))
            table.Columns.Add("RuleID", GetType(String))
            For Each row As String() In ServicesStore.ReadTable(RuleStore.Criteria(host, postoffice, mailbox), RuleStore.CriteriaWidth)
                If String.Equals(row(0), criteriaID, StringComparison.OrdinalIgnoreCase) Then
                    table.Rows.Add(If(row(2) = "1", "Enabled", "Disabled"), "CRITERIA-" & row(0) & "-RULE-" & row(1), row(4), row(1))
                End If
            Next
            Return table
        End Function

    End Class

    ''' <summary>A task (action) of a filter rule, filed under the rule's action id (ActionID).</summary>
    Public Class Task

        Private mHost As String = ""

        Public Property ActionID As String = ""
        Public Property TaskID As String = ""
        Public Property Status As Integer = -1
        Public Property TaskType As String = ""
        Public Property Description As String = ""
        Public Property Values As String = ""
        Public Property Postoffice As String = ""
        Public Property Mailbox As String = ""

        Public Property Host As String
            Get
                Return mHost
            End Get
            Set(ByVal value As String)
                mHost = If(value, "")
            End Set
        End Property

        Public Sub SetHost()
        End Sub

        Private Function StorePath() As String
            Return RuleStore.Tasks(mHost, Postoffice, Mailbox)
        End Function

        Private Shared Function IndexOf(ByVal rows As List(Of String()), ByVal actionID As String, ByVal taskID As String) As Integer
            For i As Integer = 0 To rows.Count - 1
                If ServicesStore.Same(actionID, rows(i)(0)) AndAlso String.Equals(rows(i)(1), taskID, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Return -1
        End Function

        Private Sub Load(ByVal row As String())
            ActionID = row(0)
            TaskID = row(1)
            Status = CInt(ServicesStore.ToNumber(row(2)))
            TaskType = row(3)
            Description = row(4)
            Values = row(5)
        End Sub

        ''' <summary>Adds the task after the rule's other tasks (a task id is made when none is set); 1 = ok.</summary>
        Public Function AddTask() As Integer
            Dim path As String = StorePath()
            If path.Length = 0 OrElse String.IsNullOrEmpty(ActionID) Then Return 0
            If String.IsNullOrEmpty(TaskID) Then TaskID = Guid.NewGuid().ToString("N").ToUpperInvariant()
            SyncLock ServicesStore.Gate
                Dim rows As List(Of String()) = ServicesStore.ReadTable(path, RuleStore.TaskWidth)
                If IndexOf(rows, ActionID, TaskID) >= 0 Then Return 0
                rows.Add(New String() {ActionID, TaskID, ServicesStore.Stored(Status, 1), If(TaskType, ""), If(Description, ""), If(Values, "")})
                ServicesStore.WriteTable(path, rows)
            End SyncLock
            Return 1
        End Function

        ''' <summary>Rewrites task taskID of the rule (actionID, or ActionID when it is ""); status -1 keeps it. 1 = ok.</summary>
        Public Function EditTask(ByVal taskID As String, ByVal status As Integer, ByVal actionID As String, ByVal taskType As String,
                                 ByVal description As String, ByVal values As String) As Integer
            Dim path As String = StorePath()
            If path.Length = 0 OrElse String.IsNullOrEmpty(taskID) Then Return 0
            Dim action As String = If(String.IsNullOrEmpty(actionID), Me.ActionID, actionID)
            SyncLock ServicesStore.Gate
                Dim rows As List(Of String()) = ServicesStore.ReadTable(path, RuleStore.TaskWidth)
                Dim index As Integer = IndexOf(rows, action, taskID)
                If index < 0 Then Return 0
                Dim row As String() = rows(index)
                row(2) = ServicesStore.Stored(status, CInt(ServicesStore.ToNumber(row(2))))
                row(3) = If(taskType, "")
                row(4) = If(description, "")
                row(5) = If(values, "")
                ServicesStore.WriteTable(path, rows)
            End SyncLock
            Return 1
        End Function

        ''' <summary>Loads task TaskID of the rule ActionID; 1 = found.</summary>
        Public Function GetTask() As Integer
            If String.IsNullOrEmpty(TaskID) Then Return 0
            Dim rows As List(Of String()) = ServicesStore.ReadTable(StorePath(), RuleStore.TaskWidth)
            Dim index As Integer = IndexOf(rows, ActionID, TaskID)
            If index < 0 Then Return 0
            Load(rows(index))
            Return 1
        End Function

        ''' <summary>Fills tasks with the tasks of the rule filed under filterID, in their order.</summary>
        Public Shared Sub LoadTaskArray(ByRef tasks As List(Of Task), ByVal filterID As String, ByVal postoffice As String,
                                        ByVal mailbox As String, ByVal host As String)
            If tasks Is Nothing Then tasks = New List(Of Task)
            tasks.Clear()
            If String.IsNullOrEmpty(filterID) Then Return
            For Each row As String() In ServicesStore.ReadTable(RuleStore.Tasks(host, postoffice, mailbox), RuleStore.TaskWidth)
                If String.Equals(row(0), filterID, StringComparison.OrdinalIgnoreCase) Then
                    Dim task As New Task With {.Host = host, .Postoffice = If(postoffice, ""), .Mailbox = If(mailbox, "")}
                    task.Load(row)
                    tasks.Add(task)
                End If
            Next
        End Sub

        ''' <summary>Moves the task at fromIndex of tasks to toIndex, in the list and in the rule's stored order.</summary>
        Public Shared Sub MoveTask(ByVal tasks As List(Of Task), ByVal filterID As String, ByVal fromIndex As Integer, ByVal toIndex As Integer,
                                   ByVal postoffice As String, ByVal mailbox As String, ByVal host As String)
            If tasks Is Nothing OrElse fromIndex < 0 OrElse fromIndex >= tasks.Count OrElse toIndex < 0 OrElse toIndex >= tasks.Count Then Return
            Dim moved As Task = tasks(fromIndex)
            tasks.RemoveAt(fromIndex)
            tasks.Insert(toIndex, moved)

            Dim path As String = RuleStore.Tasks(host, postoffice, mailbox)
            If path.Length = 0 Then Return
            SyncLock ServicesStore.Gate
                Dim rows As List(Of String()) = ServicesStore.ReadTable(path, RuleStore.TaskWidth)
                Dim others As New List(Of String())
                Dim ofRule As New Dictionary(Of String, String())(StringComparer.OrdinalIgnoreCase)
                Dim firstAt As Integer = -1
                For Each row As String() In rows
                    If String.Equals(row(0), filterID, StringComparison.OrdinalIgnoreCase) Then
                        If firstAt < 0 Then firstAt = others.Count
                        ofRule(row(1)) = row
                    Else
                        others.Add(row)
                    End If
                Next
                If firstAt < 0 Then Return
                ' The rule's rows go back together, in the order of tasks (rows the list lacks keep their place after them).
                Dim ordered As New List(Of String())
                For Each task As Task In tasks
                    If ofRule.ContainsKey(task.TaskID) Then
                        ordered.Add(ofRule(task.TaskID))
                        ofRule.Remove(task.TaskID)
                    End If
                Next
                ordered.AddRange(ofRule.Values)
                others.InsertRange(firstAt, ordered)
                ServicesStore.WriteTable(path, others)
            End SyncLock
        End Sub

    End Class

    ''' <summary>The spam-protection criteria of the server and their weights.</summary>
    Public Class SpamProtection

        Private Sub New()
        End Sub

        ''' <summary>One criterion: its id, description and weights.</summary>
        Public Class SpamProtectionCriterion
            Private ReadOnly mID As String
            Private ReadOnly mDescription As String
            Private ReadOnly mPositive As Integer
            Private ReadOnly mNegative As Integer

            Friend Sub New(ByVal id As String, ByVal description As String, ByVal positive As Integer, ByVal negative As Integer)
                mID = id
                mDescription = description
                mPositive = positive
                mNegative = negative
            End Sub

            Public ReadOnly Property ID As String
                Get
                    Return mID
                End Get
            End Property

            Public ReadOnly Property Description As String
                Get
                    Return mDescription
                End Get
            End Property

            Public ReadOnly Property PositiveWeighting As Integer
                Get
                    Return mPositive
                End Get
            End Property

            Public ReadOnly Property NegativeWeighting As Integer
                Get
                    Return mNegative
                End Get
            End Property
        End Class

        ''' <summary>The rows of SPAMVAL.DEF: id, description, positive, negative.</summary>
        Friend Shared Function ReadDefaults(ByVal host As String) As List(Of String())
            Return ServicesStore.ReadTable(ServicesStore.ConfigPath(host, "SPAMVAL.DEF"), 4)
        End Function

        ''' <summary>The weights in force, id, positive, negative: SPAMVAL.TAB, or the defaults while it does not exist.</summary>
        Friend Shared Function ReadWeights(ByVal host As String) As List(Of String())
            Dim path As String = ServicesStore.ConfigPath(host, "SPAMVAL.TAB")
            If path.Length > 0 AndAlso System.IO.File.Exists(path) Then
                Dim rows As New List(Of String())
                For Each row As String() In ServicesStore.ReadTable(path, 3)
                    If row(0).Trim().Length > 0 Then rows.Add(New String() {row(0).Trim(), row(1).Trim(), row(2).Trim()})
                Next
                Return rows
            End If
            Dim defaults As New List(Of String())
            For Each row As String() In ReadDefaults(host)
                If row(0).Trim().Length > 0 Then defaults.Add(New String() {row(0).Trim(), row(2).Trim(), row(3).Trim()})
            Next
            Return defaults
        End Function

        ''' <summary>The criteria of this server with their weights, described from SPAMVAL.DEF.</summary>
        Public Shared Function GetCriteria() As List(Of SpamProtectionCriterion)
            Dim descriptions As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each row As String() In ReadDefaults("")
                descriptions(row(0).Trim()) = row(1)
            Next
            Dim result As New List(Of SpamProtectionCriterion)
            For Each row As String() In ReadWeights("")
                Dim description As String = Nothing
                If Not descriptions.TryGetValue(row(0), description) OrElse String.IsNullOrEmpty(description) Then description = row(0)
                result.Add(New SpamProtectionCriterion(row(0), description, CInt(ServicesStore.ToNumber(row(1))), CInt(ServicesStore.ToNumber(row(2)))))
            Next
            Return result
        End Function

    End Class

End Namespace
