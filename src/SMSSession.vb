Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

''' <summary>
''' Wraps a native SMS library as a COM class, with one public function per library operation. Every
''' function turns the command text into a library string with CString, allocates a space-filled
''' reply buffer, makes one modSMSLib call, then converts the buffer back with NonCString into
''' Result and returns the library's code. The shared state is hConnection: Initialize fills it, the
''' ME_SMS_ wrappers pass it in, and UnInitialize overwrites it with what the close call leaves. The
''' MESMS_HLP_ wrappers never read it, so their use does not depend on the session order.
''' </summary>
<ProgId("SMSSession_NET.SMSSession")> Public Class SMSSession
    ''' <summary>
    ''' The field is public, so a COM caller can read the handle or overwrite it between calls. As
    ''' an Integer field it holds 0 until Initialize assigns it.
    ''' </summary>
    Public hConnection As Integer

    ''' <summary>
    ''' Opens the device session and keeps its handle in hConnection, which every ME_SMS_ call below
    ''' reads. Call this first. The MESMS_HLP_ calls do not take the handle.
    ''' </summary>
    Public Function Initialize(ByVal Command_Renamed As String, ByVal cbCommand As Integer, ByRef Result As String, ByRef cbResult As Integer) As Integer

        ' lngResult starts at 0 here. Whatever ME_SMS_Init leaves in it becomes the session
        ' handle.
        Dim RetVal As Integer, lngResult As Integer
        Dim strCommand As String
        Dim intCommand As Integer
        Dim strResult As String
        Dim intResult As Integer

        ' cbCommand is ignored. The length passed is taken from the command text itself, and Len
        ' returns 0 for Nothing.
        intCommand = Len(Command_Renamed)
        strCommand = CString(Command_Renamed)
        ' The reply comes back through this buffer. A 8192-character buffer holds far less than
        ' the 131072 characters the list calls allow.
        strResult = Space(8192)
        ' intResult is zeroed before the call and not read afterwards. The reported length is
        ' recomputed from the converted text instead.
        intResult = 0

        RetVal = modSMSLib.ME_SMS_Init(lngResult, strCommand, intCommand, strResult, intResult)

        ' The handle is stored even when RetVal reports a failure, so check RetVal before relying
        ' on hConnection.
        hConnection = lngResult
        Result = NonCString(strResult)
        ' cbResult counts the characters of the converted reply, not the buffer size. For example,
        ' a 5-character reply gives 5 even though the buffer was 8192.
        cbResult = Len(Result)
        Initialize = RetVal
    End Function

    ''' <summary>
    ''' Follows the same steps as Initialize but reuses the stored handle rather than creating one.
    ''' </summary>
    Public Function SetMessageFormat(ByVal Command_Renamed As String, ByVal cbCommand As Integer, ByRef Result As String, ByRef cbResult As Integer) As Integer

        Dim RetVal As Integer, lngResult As Integer
        Dim strCommand As String
        Dim intCommand As Integer
        Dim strResult As String
        Dim intResult As Integer

        intCommand = Len(Command_Renamed)
        strCommand = CString(Command_Renamed)
        strResult = Space(8192)
        intResult = 0
        ' The session handle from Initialize goes in here. If Initialize has not run, this is 0.
        lngResult = hConnection

        ' lngResult is a local copy, so any value the call writes into it is dropped. Only
        ' Initialize and UnInitialize copy it back to hConnection.
        RetVal = modSMSLib.ME_SMS_SetMessageFormat(lngResult, strCommand, intCommand, strResult, intResult)

        Result = NonCString(strResult)
        cbResult = Len(Result)
        SetMessageFormat = RetVal
    End Function

    ''' <summary>
    ''' Passes the session handle and returns the device reply text. Like the other ME_SMS_
    ''' wrappers, it sends the command length taken from Len, not from cbCommand.
    ''' </summary>
    Public Function GetDeviceDetails(ByVal Command_Renamed As String, ByVal cbCommand As Integer, ByRef Result As String, ByRef cbResult As Integer) As Integer

        Dim RetVal As Integer, lngResult As Integer
        Dim strCommand As String
        Dim intCommand As Integer
        Dim strResult As String
        Dim intResult As Integer

        intCommand = Len(Command_Renamed)
        strCommand = CString(Command_Renamed)
        strResult = Space(8192)
        intResult = 0
        lngResult = hConnection

        ' RetVal is returned to the caller unchanged. The wrapper does not inspect it, so Result
        ' is filled even when the call reports a failure.
        RetVal = modSMSLib.ME_SMS_GetDeviceDetails(lngResult, strCommand, intCommand, strResult, intResult)

        Result = NonCString(strResult)
        cbResult = Len(Result)
        GetDeviceDetails = RetVal
    End Function

    ''' <summary>
    ''' Only the command text and the reply buffer go to the helper. The length in intCommand is
    ''' computed but not passed.
    ''' </summary>
    Public Function SendMessage(ByVal Command_Renamed As String, ByVal cbCommand As Integer, ByRef Result As String, ByRef cbResult As Integer) As Integer

        Dim ActualSMS As Integer, lngResult As Integer
        Dim strCommand As String
        Dim intCommand As Integer
        Dim strResult As String
        Dim intResult As Integer

        intCommand = Len(Command_Renamed)
        strCommand = CString(Command_Renamed)
        strResult = Space(8192)
        intResult = 0
        lngResult = hConnection

        ' This helper takes no connection handle, so it does not depend on Initialize having set
        ' hConnection.
        ActualSMS = modSMSLib.MESMS_HLP_SendMessage(strCommand, strResult, intResult)

        ' Result is built from the buffer whether or not the helper succeeded.
        Result = NonCString(strResult)
        cbResult = Len(Result)
        ' The value returned is whatever MESMS_HLP_SendMessage gives back, passed through as is.
        SendMessage = ActualSMS
    End Function

    ''' <summary>
    ''' Ends the session opened by Initialize, using the handle currently stored in hConnection.
    ''' </summary>
    Public Function UnInitialize(ByVal Command_Renamed As String, ByVal cbCommand As Integer, ByRef Result As String, ByRef cbResult As Integer) As Integer

        Dim RetVal As Integer, lngResult As Integer
        Dim strCommand As String
        Dim intCommand As Integer
        Dim strResult As String
        Dim intResult As Integer

        intCommand = Len(Command_Renamed)
        strCommand = CString(Command_Renamed)
        strResult = Space(8192)
        intResult = 0
        lngResult = hConnection

        ' The close call gets the stored handle through lngResult and may write a new value back
        ' into it.
        RetVal = modSMSLib.ME_SMS_Close(lngResult, strCommand, intCommand, strResult, intResult)

        Result = NonCString(strResult)
        ' The handle written back by the close call replaces hConnection. Later ME_SMS_ calls use
        ' whatever value it leaves.
        hConnection = lngResult
        cbResult = Len(Result)
        UnInitialize = RetVal
    End Function

    ''' <summary>
    ''' Reads no session handle, so it behaves the same before Initialize and after UnInitialize.
    ''' </summary>
    Public Function ListMessages(ByVal Command_Renamed As String, ByVal cbCommand As Integer, ByRef Result As String, ByRef cbResult As Integer) As Integer

        Dim RetVal As Integer
        Dim strCommand As String
        Dim intCommand As Integer
        Dim strResult As String
        Dim intResult As Integer

        intCommand = Len(Command_Renamed)
        strCommand = CString(Command_Renamed)
        ' List replies can be long, so these helper calls get 131072 characters, sixteen times the
        ' 8192 used for single-message calls.
        strResult = Space(131072)
        intResult = 0

        ' The helper receives only the command and the large buffer. intResult is zeroed
        ' beforehand and ignored afterwards.
        RetVal = modSMSLib.MESMS_HLP_ListMessages(strCommand, strResult, intResult)

        Result = NonCString(strResult)
        cbResult = Len(Result)
        ListMessages = RetVal
    End Function

    ''' <summary>
    ''' Uses the same helper pattern and 131072-character buffer as ListMessages.
    ''' </summary>
    Public Function ListPhonebookDetails(ByVal Command_Renamed As String, ByVal cbCommand As Integer, ByRef Result As String, ByRef cbResult As Integer) As Integer

        Dim RetVal As Integer
        Dim strCommand As String
        Dim intCommand As Integer
        Dim strResult As String
        Dim intResult As Integer

        intCommand = Len(Command_Renamed)
        strCommand = CString(Command_Renamed)
        strResult = Space(131072)
        intResult = 0

        ' The return code passes straight through. Callers must check it themselves, because
        ' Result is set either way.
        RetVal = modSMSLib.MESMS_HLP_ListPBDetails(strCommand, strResult, intResult)

        Result = NonCString(strResult)
        cbResult = Len(Result)
        ListPhonebookDetails = RetVal
    End Function

    ''' <summary>
    ''' Same helper pattern as the other phonebook calls. Only the helper called differs.
    ''' </summary>
    Public Function ListPhonebookEntries(ByVal Command_Renamed As String, ByVal cbCommand As Integer, ByRef Result As String, ByRef cbResult As Integer) As Integer

        Dim RetVal As Integer
        Dim strCommand As String
        Dim intCommand As Integer
        Dim strResult As String
        Dim intResult As Integer

        intCommand = Len(Command_Renamed)
        strCommand = CString(Command_Renamed)
        strResult = Space(131072)
        intResult = 0

        RetVal = modSMSLib.MESMS_HLP_ListPBEntries(strCommand, strResult, intResult)

        Result = NonCString(strResult)
        cbResult = Len(Result)
        ListPhonebookEntries = RetVal
    End Function

    Public Function ListCombinedPhonebookEntries(ByVal Command_Renamed As String, ByVal cbCommand As Integer, ByRef Result As String, ByRef cbResult As Integer) As Integer

        Dim RetVal As Integer
        Dim strCommand As String
        Dim intCommand As Integer
        Dim strResult As String
        Dim intResult As Integer

        intCommand = Len(Command_Renamed)
        strCommand = CString(Command_Renamed)
        strResult = Space(131072)
        intResult = 0

        Result = NonCString(strResult)
        cbResult = Len(Result)
        ListCombinedPhonebookEntries = RetVal
    End Function

    ''' <summary>
    ''' Same helper pattern, returning the helper's code and converted reply text.
    ''' </summary>
    Public Function ListPhonebookNumbers(ByVal Command_Renamed As String, ByVal cbCommand As Integer, ByRef Result As String, ByRef cbResult As Integer) As Integer

        Dim RetVal As Integer
        Dim strCommand As String
        Dim intCommand As Integer
        Dim strResult As String
        Dim intResult As Integer

        intCommand = Len(Command_Renamed)
        strCommand = CString(Command_Renamed)
        strResult = Space(131072)
        intResult = 0

        ' No session handle is involved. Each call depends only on the command text passed in.
        RetVal = modSMSLib.MESMS_HLP_ListPBNumbers(strCommand, strResult, intResult)

        Result = NonCString(strResult)
        cbResult = Len(Result)
        ListPhonebookNumbers = RetVal
    End Function

    ''' <summary>
    ''' Even this write operation gets the 131072-character buffer the list calls use, rather than
    ''' 8192.
    ''' </summary>
    Public Function AddPhonebookEntry(ByVal Command_Renamed As String, ByVal cbCommand As Integer, ByRef Result As String, ByRef cbResult As Integer) As Integer

        Dim RetVal As Integer
        Dim strCommand As String
        Dim intCommand As Integer
        Dim strResult As String
        Dim intResult As Integer

        intCommand = Len(Command_Renamed)
        strCommand = CString(Command_Renamed)
        strResult = Space(131072)
        intResult = 0

        ' The command text alone tells the helper what to add. cbCommand and intCommand are not
        ' passed on.
        RetVal = modSMSLib.MESMS_HLP_AddPBEntry(strCommand, strResult, intResult)

        Result = NonCString(strResult)
        cbResult = Len(Result)
        AddPhonebookEntry = RetVal
    End Function

    ''' <summary>
    ''' Shares the helper pattern of AddPhonebookEntry, calling the modify helper instead.
    ''' </summary>
    Public Function ModifyPhonebookEntry(ByVal Command_Renamed As String, ByVal cbCommand As Integer, ByRef Result As String, ByRef cbResult As Integer) As Integer

        Dim RetVal As Integer
        Dim strCommand As String
        Dim intCommand As Integer
        Dim strResult As String
        Dim intResult As Integer

        intCommand = Len(Command_Renamed)
        strCommand = CString(Command_Renamed)
        strResult = Space(131072)
        intResult = 0

        RetVal = modSMSLib.MESMS_HLP_ModifyPBEntry(strCommand, strResult, intResult)

        Result = NonCString(strResult)
        cbResult = Len(Result)
        ModifyPhonebookEntry = RetVal
    End Function

    ''' <summary>
    ''' Shares the helper pattern of AddPhonebookEntry, calling the delete helper instead.
    ''' </summary>
    Public Function DeletePhonebookEntry(ByVal Command_Renamed As String, ByVal cbCommand As Integer, ByRef Result As String, ByRef cbResult As Integer) As Integer

        Dim RetVal As Integer
        Dim strCommand As String
        Dim intCommand As Integer
        Dim strResult As String
        Dim intResult As Integer

        intCommand = Len(Command_Renamed)
        strCommand = CString(Command_Renamed)
        strResult = Space(131072)
        intResult = 0

        RetVal = modSMSLib.MESMS_HLP_DeletePBEntry(strCommand, strResult, intResult)

        Result = NonCString(strResult)
        cbResult = Len(Result)
        DeletePhonebookEntry = RetVal
    End Function

    ''' <summary>
    ''' Shares the helper pattern and large buffer of the other phonebook list calls.
    ''' </summary>
    Public Function ListPhonebookSources(ByVal Command_Renamed As String, ByVal cbCommand As Integer, ByRef Result As String, ByRef cbResult As Integer) As Integer

        Dim RetVal As Integer
        Dim strCommand As String
        Dim intCommand As Integer
        Dim strResult As String
        Dim intResult As Integer

        intCommand = Len(Command_Renamed)
        strCommand = CString(Command_Renamed)
        strResult = Space(131072)
        intResult = 0

        RetVal = modSMSLib.MESMS_HLP_ListPBSources(strCommand, strResult, intResult)

        Result = NonCString(strResult)
        cbResult = Len(Result)
        ListPhonebookSources = RetVal
    End Function

    ''' <summary>
    ''' Unlike the phonebook calls, this is an ME_SMS_ wrapper. It needs the handle from Initialize
    ''' and gets only the 8192-character buffer.
    ''' </summary>
    Public Function DeleteMessage(ByVal Command_Renamed As String, ByVal cbCommand As Integer, ByRef Result As String, ByRef cbResult As Integer) As Integer

        Dim RetVal As Integer, lngResult As Integer
        Dim strCommand As String
        Dim intCommand As Integer
        Dim strResult As String
        Dim intResult As Integer

        intCommand = Len(Command_Renamed)
        strCommand = CString(Command_Renamed)
        strResult = Space(8192)
        intResult = 0
        lngResult = hConnection

        ' Any handle value the call writes into lngResult is discarded, so hConnection stays as it
        ' was.
        RetVal = modSMSLib.ME_SMS_DeleteMessage(lngResult, strCommand, intCommand, strResult, intResult)

        Result = NonCString(strResult)
        cbResult = Len(Result)
        DeleteMessage = RetVal
    End Function

    ''' <summary>
    ''' Reads through the session handle into the 8192-character buffer. A reply longer than that
    ''' buffer has no larger fallback here.
    ''' </summary>
    Public Function ReadMessage(ByVal Command_Renamed As String, ByVal cbCommand As Integer, ByRef Result As String, ByRef cbResult As Integer) As Integer

        Dim RetVal As Integer, lngResult As Integer
        Dim strCommand As String
        Dim intCommand As Integer
        Dim strResult As String
        Dim intResult As Integer

        intCommand = Len(Command_Renamed)
        strCommand = CString(Command_Renamed)
        strResult = Space(8192)
        intResult = 0
        lngResult = hConnection

        ' RetVal and the converted buffer are returned separately, so a caller must check RetVal
        ' before trusting Result.
        RetVal = modSMSLib.ME_SMS_ReadMessage(lngResult, strCommand, intCommand, strResult, intResult)

        Result = NonCString(strResult)
        cbResult = Len(Result)
        ReadMessage = RetVal
    End Function

    ''' <summary>
    ''' Passes the stored handle with the command and returns the library's code unchanged.
    ''' </summary>
    Public Function SetDeviceMemory(ByVal Command_Renamed As String, ByVal cbCommand As Integer, ByRef Result As String, ByRef cbResult As Integer) As Integer

        Dim RetVal As Integer, lngResult As Integer
        Dim strCommand As String
        Dim intCommand As Integer
        Dim strResult As String
        Dim intResult As Integer

        intCommand = Len(Command_Renamed)
        strCommand = CString(Command_Renamed)
        strResult = Space(8192)
        intResult = 0
        lngResult = hConnection

        RetVal = modSMSLib.ME_SMS_SetMemory(lngResult, strCommand, intCommand, strResult, intResult)

        Result = NonCString(strResult)
        cbResult = Len(Result)
        SetDeviceMemory = RetVal
    End Function

    ''' <summary>
    ''' Reads no session handle, so it can run before Initialize has opened a session.
    ''' </summary>
    Public Function ListDevices(ByVal Command_Renamed As String, ByVal cbCommand As Integer, ByRef Result As String, ByRef cbResult As Integer) As Integer

        Dim RetVal As Integer
        Dim strCommand As String
        Dim intCommand As Integer
        Dim strResult As String
        Dim intResult As Integer

        intCommand = Len(Command_Renamed)
        strCommand = CString(Command_Renamed)
        strResult = Space(131072)
        intResult = 0

        ' The handler covers only the native call. A failure there, such as the library not
        ' loading, shows a message instead of reaching the caller.
        On Error GoTo ListDeviceError

        ' Only this call runs under the local error handler set above.
        RetVal = modSMSLib.MESMS_HLP_ListDevices(strCommand, strResult, intResult)

        ' Error trapping is switched off before NonCString, so a failure after the call still
        ' reaches the caller.
        On Error GoTo 0
        Result = NonCString(strResult)
        cbResult = Len(Result)
        ' Exit Function stops the normal path before it falls into the handler label below.
        ListDevices = RetVal
        Exit Function
' Reached only when the native call raises an error. The caller sees no exception, only the values
' set below.
ListDeviceError:
        ' MsgBox is modal, so the function does not return until the dialog is dismissed.
        MsgBox("Error occurred accessing device. Err: " & Err.Number & " [" & Err.Description & "]", MsgBoxStyle.Critical)
        ' With Option Strict Off, Result becomes the text "0". The return value is 0 because
        ' RetVal was never assigned on this path.
        Result = 0
        ' On this path cbResult is never assigned, so it keeps whatever value the caller passed
        ' in.
        ListDevices = RetVal
    End Function
End Class
