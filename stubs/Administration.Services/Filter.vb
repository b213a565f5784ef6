' Stand-in for the mail server's administration library (CylaTia.Administration): filter rules, their
' attributes, criteria, tasks (actions) and rule scripts.
' A scope's rules live in its rules folder under the configuration directory: filters\ for the server,
' postoffices\<po>\rules\ for a postoffice, postoffices\<po>\mailboxes\<mb>\rules\ for a mailbox. There:
'   FILTERS.TAB   one rule a line, in rule order: FilterEntryID, Status, Description, ActionID, Note,
'                 CriteriaID, MatchAll, Flags, ScriptStatus (the Filters class reads a field by its index)
'   CRITERIA.TAB  CriteriaID, RuleID, Status, CriteriaType, Description, Values, Frequency
'   TASKS.TAB     ActionID, TaskID, Status, TaskType, Description, Values, in action order
'   SCRIPT-<criteria id>.TXT  the advanced script of a rule
Imports System.IO
Imports System.Text
Imports CylaTia.Administration
Imports CylaTiaAdministrationServicesStore

Namespace CylaTiaAdministrationServicesStore

    ''' <summary>The rule files of a scope.</summary>
    Friend NotInheritable Class RuleStore
        Friend Const FilterWidth As Integer = 9
        Friend Const CriteriaWidth As Integer = 7
        Friend Const TaskWidth As Integer = 6

        Friend Const FilterKey As String = "SOFTWARE\CylaTia\CylaTia\Agents\MTA\Filters\MTAFILTER"

        Private Sub New()
        End Sub

        Friend Shared Function FilePath(ByVal host As String, ByVal postoffice As String, ByVal mailbox As String, ByVal fileName As String) As String
            Dim folder As String = ServicesStore.RulesDirectory(host, postoffice, mailbox)
            If folder.Length = 0 Then Return ""
            Return ServicesStore.Child(folder, fileName)
        End Function

        Friend Shared Function Filters(ByVal host As String, ByVal postoffice As String, ByVal mailbox As String) As String
            Return FilePath(host, postoffice, mailbox, "FILTERS.TAB")
        End Function

        Friend Shared Function Criteria(ByVal host As String, ByVal postoffice As String, ByVal mailbox As String) As String
            Return FilePath(host, postoffice, mailbox, "CRITERIA.TAB")
        End Function

        Friend Shared Function Tasks(ByVal host As String, ByVal postoffice As String, ByVal mailbox As String) As String
            Return FilePath(host, postoffice, mailbox, "TASKS.TAB")
        End Function

        Friend Shared Function Script(ByVal postoffice As String, ByVal criteriaID As String) As String
            If String.IsNullOrEmpty(criteriaID) OrElse criteriaID.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0 Then Return ""
            Return FilePath("", postoffice, "", "SCRIPT-" & criteriaID & ".TXT")
        End Function

        ''' <summary>The index of the rule whose FilterEntryID (or, with byCriteria, CriteriaID) is id; -1 when none.</summary>
        Friend Shared Function IndexOfFilter(ByVal rows As List(Of String()), ByVal id As String, ByVal byCriteria As Boolean) As Integer
            If String.IsNullOrEmpty(id) Then Return -1
            For i As Integer = 0 To rows.Count - 1
                If String.Equals(rows(i)(0), id, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            If byCriteria Then
                For i As Integer = 0 To rows.Count - 1
                    If String.Equals(rows(i)(5), id, StringComparison.OrdinalIgnoreCase) Then Return i
                Next
            End If
            Return -1
        End Function

        ''' <summary>Sets field of the server or postoffice rule named by its filter or criteria id.</summary>
        Friend Shared Function SetFilterField(ByVal id As String, ByVal postoffice As String, ByVal field As Integer, ByVal value As String) As Boolean
            Dim path As String = Filters("", postoffice, "")
            If path.Length = 0 Then Return False
            SyncLock ServicesStore.Gate
                Dim rows As List(Of String()) = ServicesStore.ReadTable(path, FilterWidth)
                Dim index As Integer = IndexOfFilter(rows, id, True)
                If index < 0 Then Return False
                rows(index)(field) = value
                ServicesStore.WriteTable(path, rows)
            End SyncLock
            Return True
        End Function

        Friend Shared Sub SetReload()
            RegistryAccess.SetRegistryLong(FilterKey, "Reload", 1)
        End Sub
    End Class

End Namespace

Namespace CylaTia.Administration

    ''' <summary>A filter rule of the server, a postoffice or a mailbox (FILTERS.TAB of the scope).</summary>
    Public Class Filter
        Implements IDisposable

        Private Const SpamFilterID As String = "{SPAM_FILTER}"

        Private mHost As String = ""
        Private mCursor As FindCursor

        Public Property FilterEntryID As String = ""
        Public Property Description As String = ""
        Public Property ActionID As String = ""
        Public Property CriteriaID As String = ""
        Public Property Note As String = ""
        Public Property Status As Integer = -1
        Public Property Order As Integer = -1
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
            mCursor = Nothing
        End Sub

        Private Function StorePath() As String
            Return RuleStore.Filters(mHost, Postoffice, Mailbox)
        End Function

        ' Order is not a search field: a find sets it to the rule's position and callers do not clear it.
        Private Function Matches(ByVal row As String()) As Boolean
            Return ServicesStore.Same(FilterEntryID, row(0)) AndAlso ServicesStore.SameNumber(Status, row(1)) AndAlso
                ServicesStore.Same(Description, row(2)) AndAlso ServicesStore.Same(ActionID, row(3)) AndAlso
                ServicesStore.Same(Note, row(4)) AndAlso ServicesStore.Same(CriteriaID, row(5))
        End Function

        Private Sub Load(ByVal row As String(), ByVal position As Integer)
            FilterEntryID = row(0)
            Status = CInt(ServicesStore.ToNumber(row(1)))
            Description = row(2)
            ActionID = row(3)
            Note = row(4)
            CriteriaID = row(5)
            Order = position
        End Sub

#Region "Records"

        ''' <summary>Adds the rule at the end of the scope's rules; 0 when its id is empty or taken.</summary>
        Public Function AddFilter() As Integer
            Dim path As String = StorePath()
            If path.Length = 0 OrElse String.IsNullOrEmpty(FilterEntryID) Then Return 0
            SyncLock ServicesStore.Gate
                Dim rows As List(Of String()) = ServicesStore.ReadTable(path, RuleStore.FilterWidth)
                If RuleStore.IndexOfFilter(rows, FilterEntryID, False) >= 0 Then Return 0
                rows.Add(New String() {FilterEntryID, ServicesStore.Stored(Status, 1), If(Description, ""), If(ActionID, ""),
                                       If(Note, ""), If(CriteriaID, ""), "0", "0", "0"})
                ServicesStore.WriteTable(path, rows)
                Order = rows.Count
            End SyncLock
            Return 1
        End Function

        ''' <summary>
        ''' Rewrites the rule filterEntryID; order is its new 1-based position (0 keeps it), flags -1 keeps them.
        ''' </summary>
        Public Function EditFilter(ByVal filterEntryID As String, ByVal status As Integer, ByVal description As String,
                                   ByVal actionID As String, ByVal note As String, ByVal criteriaID As String,
                                   ByVal order As Integer, ByVal flags As Integer) As Integer
            Dim path As String = StorePath()
            If path.Length = 0 Then Return 0
            SyncLock ServicesStore.Gate
                Dim rows As List(Of String()) = ServicesStore.ReadTable(path, RuleStore.FilterWidth)
                Dim index As Integer = RuleStore.IndexOfFilter(rows, filterEntryID, False)
                If index < 0 Then Return 0
                Dim row As String() = rows(index)
                row(1) = ServicesStore.Stored(status, CInt(ServicesStore.ToNumber(row(1))))
                row(2) = If(description, "")
                row(3) = If(actionID, "")
                row(4) = If(note, "")
                row(5) = If(criteriaID, "")
                If flags <> -1 Then row(7) = CStr(flags)
                If order > 0 Then
                    If order > rows.Count Then Return 0
                    rows.RemoveAt(index)
                    rows.Insert(order - 1, row)
                End If
                ServicesStore.WriteTable(path, rows)
            End SyncLock
            Return 1
        End Function

        ''' <summary>Loads the rule FilterEntryID of the scope; 0 when there is none.</summary>
        Public Function GetFilter() As Integer
            Dim rows As List(Of String()) = ServicesStore.ReadTable(StorePath(), RuleStore.FilterWidth)
            Dim index As Integer = RuleStore.IndexOfFilter(rows, FilterEntryID, False)
            If index < 0 Then Return 0
            Load(rows(index), index + 1)
            Return 1
        End Function

        ''' <summary>Deletes the rule FilterEntryID with its criteria, tasks and script.</summary>
        Public Sub RemoveFilter()
            Dim path As String = StorePath()
            If path.Length = 0 OrElse String.IsNullOrEmpty(FilterEntryID) Then Return
            SyncLock ServicesStore.Gate
                Dim rows As List(Of String()) = ServicesStore.ReadTable(path, RuleStore.FilterWidth)
                Dim index As Integer = RuleStore.IndexOfFilter(rows, FilterEntryID, False)
                If index < 0 Then Return
                Dim removed As String() = rows(index)
                rows.RemoveAt(index)
                ServicesStore.WriteTable(path, rows)

                Dim ids As New List(Of String)
                For Each id As String In New String() {removed(3), removed(5)}
                    If Not String.IsNullOrEmpty(id) Then ids.Add(id)
                Next
                Dim criteriaPath As String = RuleStore.Criteria(mHost, Postoffice, Mailbox)
                Dim criteria As List(Of String()) = ServicesStore.ReadTable(criteriaPath, RuleStore.CriteriaWidth)
                If criteria.RemoveAll(Function(c) ids.Contains(c(0), StringComparer.OrdinalIgnoreCase)) > 0 Then ServicesStore.WriteTable(criteriaPath, criteria)
                Dim tasksPath As String = RuleStore.Tasks(mHost, Postoffice, Mailbox)
                Dim tasks As List(Of String()) = ServicesStore.ReadTable(tasksPath, RuleStore.TaskWidth)
                If tasks.RemoveAll(Function(t) ids.Contains(t(0), StringComparer.OrdinalIgnoreCase)) > 0 Then ServicesStore.WriteTable(tasksPath, tasks)
                If String.IsNullOrEmpty(Mailbox) Then
                    Dim scriptPath As String = RuleStore.Script(Postoffice, removed(5))
                    If scriptPath.Length > 0 AndAlso File.Exists(scriptPath) Then File.Delete(scriptPath)
                End If
            End SyncLock
        End Sub

        Public Function FindFirstFilter() As Integer
            mCursor = New FindCursor(ServicesStore.ReadTable(StorePath(), RuleStore.FilterWidth))
            Return FindNextFilter()
        End Function

        Public Function FindNextFilter() As Integer
            If mCursor Is Nothing Then Return 0
            Dim found As String() = mCursor.NextMatch(AddressOf Matches)
            If found Is Nothing Then Return 0
            ' The position is counted over every row, so Order is the rule's place in the scope.
            Load(found, mCursor.Position)
            Return 1
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Only the enumeration ends; the fields stay readable (callers keep disposed copies).
            mCursor = Nothing
        End Sub

        ''' <summary>Moves the rule filterID of a scope to newPosition (1-based); False when either is not found.</summary>
        Public Shared Function ChangeFilterOrder(ByVal filterID As String, ByVal newPosition As Integer, ByVal postoffice As String,
                                                 ByVal mailbox As String, ByVal host As String) As Boolean
            Dim path As String = RuleStore.Filters(host, postoffice, mailbox)
            If path.Length = 0 Then Return False
            SyncLock ServicesStore.Gate
                Dim rows As List(Of String()) = ServicesStore.ReadTable(path, RuleStore.FilterWidth)
                Dim index As Integer = RuleStore.IndexOfFilter(rows, filterID, False)
                If index < 0 OrElse newPosition < 1 OrElse newPosition > rows.Count Then Return False
                Dim row As String() = rows(index)
                rows.RemoveAt(index)
                rows.Insert(newPosition - 1, row)
                ServicesStore.WriteTable(path, rows)
            End SyncLock
            Return True
        End Function

#End Region

#Region "Criteria and tasks"

        ''' <summary>Creates the criteria set criteriaID: one criterion of each kind, all off.</summary>
        Public Shared Sub CreateNewCriteria(ByVal criteriaID As String, ByVal postoffice As String, ByVal mailbox As String, ByVal host As String)
            Dim path As String = RuleStore.Criteria(host, postoffice, mailbox)
            If path.Length = 0 OrElse String.IsNullOrEmpty(criteriaID) Then Return
            SyncLock ServicesStore.Gate
                Dim rows As List(Of String()) = ServicesStore.ReadTable(path, RuleStore.CriteriaWidth)
                For Each kind As String() In Criteria.Kinds
                    Dim ruleID As String = kind(0)
                    If rows.Exists(Function(r) String.Equals(r(0), criteriaID, StringComparison.OrdinalIgnoreCase) AndAlso r(1) = ruleID) Then Continue For
                    rows.Add(New String() {criteriaID, ruleID, "0", kind(1), kind(2), "", "0"})
                Next
                ServicesStore.WriteTable(path, rows)
            End SyncLock
        End Sub

        ''' <summary>Deletes the task taskID of the rule whose actions are filed under filterID; 1 = ok.</summary>
        Public Shared Function DeleteTask(ByVal filterID As String, ByVal taskID As String, ByVal postoffice As String,
                                          ByVal mailbox As String, ByVal host As String) As Integer
            Dim path As String = RuleStore.Tasks(host, postoffice, mailbox)
            If path.Length = 0 OrElse String.IsNullOrEmpty(taskID) Then Return 0
            SyncLock ServicesStore.Gate
                Dim rows As List(Of String()) = ServicesStore.ReadTable(path, RuleStore.TaskWidth)
                If rows.RemoveAll(Function(t) ServicesStore.Same(filterID, t(0)) AndAlso String.Equals(t(1), taskID, StringComparison.OrdinalIgnoreCase)) = 0 Then Return 0
                ServicesStore.WriteTable(path, rows)
            End SyncLock
            Return 1
        End Function

#End Region

#Region "Advanced scripts"

        ''' <summary>Advanced scripting is switched on for the filtering agent (MTAFILTER "Advanced Scripting" = 1).</summary>
        Public Shared Function GetAdvancedScriptFeatureStatus() As Boolean
            Return RegistryAccess.GetRegistryLong(RuleStore.FilterKey, "Advanced Scripting", 0, "") = 1
        End Function

        ''' <summary>1 when the server or postoffice rule (by filter or criteria id) runs its script.</summary>
        Public Shared Function GetFilterAdvancedScriptStatus(ByVal filterID As String, ByVal postoffice As String) As Integer
            Dim rows As List(Of String()) = ServicesStore.ReadTable(RuleStore.Filters("", postoffice, ""), RuleStore.FilterWidth)
            Dim index As Integer = RuleStore.IndexOfFilter(rows, filterID, True)
            If index < 0 Then Return 0
            Return If(rows(index)(8) = "1", 1, 0)
        End Function

        ''' <summary>Makes the rule run its script instead of its criteria (and, with reload, tells the agent).</summary>
        Public Shared Sub ActivateScript(ByVal filterID As String, ByVal reload As Boolean, ByVal postoffice As String)
            If RuleStore.SetFilterField(filterID, postoffice, 8, "1") AndAlso reload Then RuleStore.SetReload()
        End Sub

        Public Shared Sub DeActivateScript(ByVal filterID As String, ByVal reload As Boolean, ByVal postoffice As String)
            If RuleStore.SetFilterField(filterID, postoffice, 8, "0") AndAlso reload Then RuleStore.SetReload()
        End Sub

        Public Shared Function LoadScript(ByVal criteriaID As String, ByVal postoffice As String) As String
            Dim path As String = RuleStore.Script(postoffice, criteriaID)
            If path.Length = 0 OrElse Not File.Exists(path) Then Return ""
            Return File.ReadAllText(path, Encoding.UTF8)
        End Function

        Public Shared Sub SaveScript(ByVal criteriaID As String, ByVal script As String, ByVal postoffice As String)
            Dim path As String = RuleStore.Script(postoffice, criteriaID)
            If path.Length = 0 Then Throw New IOException("The rule script cannot be stored: no configuration directory.")
            System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(path))
            File.WriteAllText(path, If(script, ""), New UTF8Encoding(False))
        End Sub

        Public Shared Sub Filtering_SetReload()
            RuleStore.SetReload()
        End Sub

        ''' <summary>
        ''' The [tokens] a script may test: the message fields and every spam-protection criterion id.
        ''' </summary>
        Public Shared Function GetScriptTokens() As List(Of String)
            Dim tokens As New List(Of String)(New String() {"[ME_FROM]", "[ME_TO]", "[ME_CC]", "[ME_SENDER]", "[ME_RECIPIENTS]",
                                                         "[ME_SUBJECT]", "[ME_BODY]", "[ME_HEADERS]", "[ME_SIZE]", "[ME_ATTACHMENTS]",
                                                         "[ME_IPADDRESS]", "[ME_AUTHENTICATED]", "[ME_SPAMSCORE]"})
            For Each criterion As SpamProtection.SpamProtectionCriterion In SpamProtection.GetCriteria()
                If Not tokens.Contains(criterion.ID, StringComparer.OrdinalIgnoreCase) Then tokens.Add(criterion.ID)
            Next
            Return tokens
        End Function

        ''' <summary>
        ''' Checks a script: quotes and brackets closed, parentheses balanced, every [token] known (GetScriptTokens,
        ''' [ME_SPAMASSASSIN], [ME_URLBL...]). 1 = fine; 2 = error, message and Err describing it.
        ''' </summary>
        Public Shared Function CheckScriptSyntax(ByVal scriptCode As String, ByRef message As String) As Integer
            Dim known As New HashSet(Of String)(GetScriptTokens(), StringComparer.OrdinalIgnoreCase)
            known.Add("[ME_SPAMASSASSIN]")
            Dim depth As Integer = 0
            Dim lineNumber As Integer = 0
            Dim problem As String = Nothing
            For Each line As String In If(scriptCode, "").Replace(vbCrLf, vbLf).Split(ControlChars.Lf)
                lineNumber += 1
                Dim i As Integer = 0
                While i < line.Length AndAlso problem Is Nothing
                    Select Case line(i)
                        Case """"c
                            Dim close As Integer = line.IndexOf(""""c, i + 1)
                            If close < 0 Then problem = "Unterminated string" Else i = close
                        Case "["c
                            Dim close As Integer = line.IndexOf("]"c, i + 1)
                            If close < 0 Then
                                problem = "Unterminated token"
                            Else
                                Dim token As String = line.Substring(i, close - i + 1)
                                If Not known.Contains(token) AndAlso Not token.StartsWith("[ME_URLBL", StringComparison.OrdinalIgnoreCase) Then
                                    problem = "Unknown token " & token
                                End If
                                i = close
                            End If
                        Case "]"c
                            problem = "Unexpected ]"
                        Case "("c
                            depth += 1
                        Case ")"c
                            depth -= 1
                            If depth < 0 Then problem = "Unexpected )"
                    End Select
                    i += 1
                End While
                If problem IsNot Nothing Then Exit For
            Next
            If problem Is Nothing AndAlso depth > 0 Then problem = "Missing )"
            If problem Is Nothing Then
                message = ""
                Return 1
            End If
            message = String.Format("Line {0}: {1}.", lineNumber, problem) & vbCrLf
            Err.Number = vbObjectError + 1
            Err.Description = problem
            Return 2
        End Function

#End Region

#Region "Spam protection"

        ''' <summary>Sets the weights of one spam-protection criterion in SPAMVAL.TAB (empty = 0).</summary>
        Public Shared Sub UpdateSpamProtectionItem(ByVal itemID As String, ByVal positiveWeight As String, ByVal negativeWeight As String, ByVal host As String)
            Dim path As String = ServicesStore.ConfigPath(host, "SPAMVAL.TAB")
            If path.Length = 0 OrElse String.IsNullOrEmpty(itemID) Then Return
            Dim positive As String = CStr(ServicesStore.ToNumber(If(positiveWeight, "").Trim()))
            Dim negative As String = CStr(ServicesStore.ToNumber(If(negativeWeight, "").Trim()))
            SyncLock ServicesStore.Gate
                Dim rows As List(Of String()) = SpamProtection.ReadWeights(host)
                Dim found As Boolean = False
                For Each row As String() In rows
                    If String.Equals(row(0), itemID, StringComparison.OrdinalIgnoreCase) Then
                        row(1) = positive
                        row(2) = negative
                        found = True
                    End If
                Next
                If Not found Then rows.Add(New String() {itemID, positive, negative})
                ServicesStore.WriteTable(path, rows)
            End SyncLock
        End Sub

        ''' <summary>
        ''' Writes the script of the server's spam filter ({SPAM_FILTER}) from the weights in SPAMVAL.TAB: each
        ''' criterion adds its positive weight to [ME_SPAMSCORE] when it holds and takes its negative weight off
        ''' when it does not. The rule is created (off) when missing and runs its script.
        ''' </summary>
        Public Shared Sub UpdateSpamProtectionScript(ByVal host As String)
            Dim path As String = RuleStore.Filters(host, "", "")
            If path.Length = 0 Then Return
            Dim criteriaID As String = "CRT" & SpamFilterID
            SyncLock ServicesStore.Gate
                Dim rows As List(Of String()) = ServicesStore.ReadTable(path, RuleStore.FilterWidth)
                Dim index As Integer = RuleStore.IndexOfFilter(rows, SpamFilterID, False)
                If index < 0 Then
                    rows.Add(New String() {SpamFilterID, "0", "Spam Protection", "", "", criteriaID, "0", "0", "1"})
                Else
                    If String.IsNullOrEmpty(rows(index)(5)) Then rows(index)(5) = criteriaID
                    criteriaID = rows(index)(5)
                    rows(index)(8) = "1"
                End If
                ServicesStore.WriteTable(path, rows)
            End SyncLock

            Dim script As New StringBuilder
            For Each row As String() In SpamProtection.ReadWeights(host)
                Dim positive As Long = ServicesStore.ToNumber(row(1))
                Dim negative As Long = ServicesStore.ToNumber(row(2))
                If positive <> 0 Then script.AppendFormat("IF {0} THEN [ME_SPAMSCORE] = [ME_SPAMSCORE] + {1}", row(0), positive).AppendLine()
                If negative <> 0 Then script.AppendFormat("IF NOT {0} THEN [ME_SPAMSCORE] = [ME_SPAMSCORE] - {1}", row(0), negative).AppendLine()
            Next
            Dim scriptPath As String = ServicesStore.Child(ServicesStore.RulesDirectory(host, "", ""), "SCRIPT-" & criteriaID & ".TXT")
            File.WriteAllText(scriptPath, script.ToString(), New UTF8Encoding(False))
            If ServicesStore.IsLocal(host) Then RuleStore.SetReload()
        End Sub

#End Region

    End Class

    ''' <summary>The attribute fields of a rule (its FILTERS.TAB line), by field index; 6 is match-all.</summary>
    Public Class Filters
        Implements IDisposable

        Private ReadOnly mPath As String
        Private mRow As String()

        Public Sub New(ByVal postoffice As String, ByVal mailbox As String, ByVal host As String)
            mPath = RuleStore.Filters(host, postoffice, mailbox)
        End Sub

        ''' <summary>Loads the rule whose filter or criteria id is filterID; False when there is none.</summary>
        Public Function GetFirst(ByVal filterID As String) As Boolean
            Dim rows As List(Of String()) = ServicesStore.ReadTable(mPath, RuleStore.FilterWidth)
            Dim index As Integer = RuleStore.IndexOfFilter(rows, filterID, True)
            mRow = If(index < 0, Nothing, rows(index))
            Return mRow IsNot Nothing
        End Function

        Public Function GetPropertyAsInteger(ByVal propertyIndex As Integer, ByVal defaultValue As Integer) As Integer
            If mRow Is Nothing OrElse propertyIndex < 0 OrElse propertyIndex >= mRow.Length Then Return defaultValue
            Dim value As Integer
            If Integer.TryParse(mRow(propertyIndex), value) Then Return value
            Return defaultValue
        End Function

        Public Sub SetProperty(ByVal propertyIndex As Integer, ByVal value As String)
            If mRow Is Nothing OrElse propertyIndex < 1 OrElse propertyIndex >= mRow.Length Then
                Throw New ArgumentOutOfRangeException(NameOf(propertyIndex))
            End If
            mRow(propertyIndex) = If(value, "")
        End Sub

        ''' <summary>Writes the loaded rule's fields back.</summary>
        Public Sub Commit()
            If mRow Is Nothing Then Return
            SyncLock ServicesStore.Gate
                Dim rows As List(Of String()) = ServicesStore.ReadTable(mPath, RuleStore.FilterWidth)
                Dim index As Integer = RuleStore.IndexOfFilter(rows, mRow(0), False)
                If index < 0 Then Throw New InvalidOperationException("The filter no longer exists.")
                rows(index) = mRow
                ServicesStore.WriteTable(mPath, rows)
            End SyncLock
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            mRow = Nothing
        End Sub
    End Class

End Namespace
