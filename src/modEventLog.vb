''' <summary>
''' Declares the Win32 event-log read flags and event types, and the ANSI entry points for opening a
''' log, counting its records and reading them. It also declares a record structure. ReadEventLog
''' takes its buffer as a ByRef Integer, so the data is written starting at whatever Integer
''' variable or array element the caller passes. When that buffer is too small,
''' pnMinNumberOfBytesNeeded reports the size to retry with.
''' </summary>
Module modEventLog

    ''' <summary>
    ''' Sequential or seek reading is combined with forwards or backwards; with seek, dwRecordOffset
    ''' names the record to start from.
    ''' </summary>
    Public Const EVENTLOG_BACKWARDS_READ As Integer = 8
    Public Const EVENTLOG_END_ALL_PAIRED_EVENTS As Integer = 4
    Public Const EVENTLOG_END_PAIRED_EVENT As Integer = 2
    ''' <summary>
    ''' Event type values as carried in a record's iEventType field.
    ''' </summary>
    Public Const EVENTLOG_ERROR_TYPE As Integer = 1
    Public Const EVENTLOG_FORWARDS_READ As Integer = 4
    Public Const EVENTLOG_FULL_INFO As Short = 0
    Public Const EVENTLOG_INFORMATION_TYPE As Integer = 4
    Public Const EVENTLOG_PAIRED_EVENT_ACTIVE As Integer = 8
    Public Const EVENTLOG_PAIRED_EVENT_INACTIVE As Integer = 16
    Public Const EVENTLOG_SEEK_READ As Integer = 2
    Public Const EVENTLOG_SEQUENTIAL_READ As Integer = 1
    Public Const EVENTLOG_START_PAIRED_EVENT As Integer = 1
    Public Const EVENTLOG_SUCCESS As Integer = 0
    Public Const EVENTLOG_WARNING_TYPE As Integer = 2

    Public Declare Function ReadEventLog Lib "advapi32.dll" Alias "ReadEventLogA" (ByVal hEventLog As Integer, ByVal dwReadFlags As Integer, ByVal dwRecordOffset As Integer, ByRef lpBuffer As Integer, ByVal nNumberOfBytesToRead As Integer, ByRef pnBytesRead As Integer, ByRef pnMinNumberOfBytesNeeded As Integer) As Integer
    ''' <summary>
    ''' A Nothing server name opens the log on the local machine; the returned handle is what
    ''' hEventLog expects.
    ''' </summary>
    Public Declare Function OpenEventLog Lib "advapi32.dll" Alias "OpenEventLogA" (ByVal lpUNCServerName As String, ByVal lpSourceName As String) As Integer
    Public Declare Function GetNumberOfEventLogRecords Lib "advapi32.dll" (ByVal hEventLog As Integer, ByRef NumberOfRecords As Integer) As Integer

    ''' <summary>
    ''' lStringOffset, lUserSidOffset and lDataOffset are byte offsets from the record's start, and
    ''' lLength is the full record size, so the next record begins that many bytes further on.
    ''' </summary>
    Public Structure EVENTLOGRECORD
        Dim lLength As Integer
        Dim lReserved As Integer
        Dim lRecordNumber As Integer
        Dim vTimeGenerated As Object
        Dim vTimeWritten As Object
        Dim lEventID As Integer
        Dim iEventType As Short
        Dim iNumStrings As Short
        Dim iEventCategory As Short
        Dim iReservedFlags As Short
        Dim lClosingRecordNumber As Integer
        Dim lStringOffset As Integer
        Dim lUserSidLength As Integer
        Dim lUserSidOffset As Integer
        Dim lDataLength As Integer
        Dim lDataOffset As Integer
        Dim vSourceName As Object
        Dim vComputername As Object
        Dim vSID As Object
        Dim vTChar As Object
        Dim vBytes As Object
        Dim vPad As Object
        Dim lEndLength As Integer
    End Structure

End Module
