#Region " Imports "

Imports System.Runtime.InteropServices

#End Region

''' <summary>
''' Native entry points from MESMSLIB.DLL. The ME_SMS_ calls take a command string with its
''' length and a caller-allocated result string whose capacity goes in cbResult, which is ByRef
''' so the callee can update it.
''' </summary>
Module modSMSLib

    ''' <summary>
    ''' With no charset modifier, a VB Declare marshals strings as Ansi, like the rest.
    ''' hConnection is ByRef here and in ME_SMS_Close so the callee can write the handle. The
    ''' other calls take it by value.
    ''' </summary>
    Public Declare Function ME_SMS_Init Lib "MESMSLIB.DLL" (ByRef hConnection As Integer, ByVal Command_Renamed As String, ByVal cbCommand As Integer, ByVal Result As String, ByRef cbResult As Integer) As Integer
    ' This function connects to the device

    Public Declare Ansi Function ME_SMS_Close Lib "MESMSLIB.DLL" (ByRef hConnection As Integer, ByVal Command_Renamed As String, ByVal cbCommand As Integer, ByVal Result As String, ByRef cbResult As Integer) As Integer
    ' Closes the connection to the device

    Public Declare Ansi Function ME_SMS_SendMessage Lib "MESMSLIB.DLL" (ByVal hConnection As Integer, ByVal Command_Renamed As String, ByVal cbCommand As Integer, ByVal Result As String, ByRef cbResult As Integer) As Integer
    ' Sends an SMS message

    Public Declare Ansi Function ME_SMS_SetMessageFormat Lib "MESMSLIB.DLL" (ByVal hConnection As Integer, ByVal Command_Renamed As String, ByVal cbCommand As Integer, ByVal Result As String, ByRef cbResult As Integer) As Integer
    ' Sets the message format

    Public Declare Ansi Function ME_SMS_GetDeviceDetails Lib "MESMSLIB.DLL" (ByVal hConnection As Integer, ByVal Command_Renamed As String, ByVal cbCommand As Integer, ByVal Result As String, ByRef cbResult As Integer) As Integer
    ' Obtains information about the device.

    Public Declare Ansi Function ME_SMS_ListMessages Lib "MESMSLIB.DLL" (ByVal hConnection As Integer, ByVal Command_Renamed As String, ByVal cbCommand As Integer, ByVal Result As String, ByRef cbResult As Integer) As Integer
    ' Requests a list of messages that are stored in the SMS Device

    Public Declare Ansi Function ME_SMS_DeleteMessage Lib "MESMSLIB.DLL" (ByVal hConnection As Integer, ByVal Command_Renamed As String, ByVal cbCommand As Integer, ByVal Result As String, ByRef cbResult As Integer) As Integer
    ' Deletes a message from SMS memory

    Public Declare Ansi Function ME_SMS_ReadMessage Lib "MESMSLIB.DLL" (ByVal hConnection As Integer, ByVal Command_Renamed As String, ByVal cbCommand As Integer, ByVal Result As String, ByRef cbResult As Integer) As Integer
    ' Reads a message from SMS memory

    Public Declare Ansi Function ME_SMS_SetMemory Lib "MESMSLIB.DLL" (ByVal hConnection As Integer, ByVal Command_Renamed As String, ByVal cbCommand As Integer, ByVal Result As String, ByRef cbResult As Integer) As Integer
    ' Stores a message in a memory location within the SMS device

    '****************************************************************************
    '
    ' Kernel Interface functions
    '
    '****************************************************************************

    Public Declare Ansi Function MESMS_HLP_ListMessages Lib "MESMSLIB.DLL" (ByVal XMLOptionList As String, ByVal szXMLMessageList As String, ByRef BufferLen As Integer) As Integer
    ' Lists the messages as XML

    '****************************************************************************
    '
    ' Message Functions....
    '
    '****************************************************************************
    Public Declare Ansi Function MESMS_HLP_GetMessageBody Lib "MESMSLIB.DLL" (ByVal XMLOptionList As String, ByVal szXMLMessage As String, ByVal szBody As String, ByRef BufferLen As Integer) As Integer
    ' This function extracts the message body for an XML message
    Public Declare Ansi Function MESMS_HLP_BeginListener Lib "MESMSLIB.DLL" (ByVal XMLOptionList As String) As Integer
    ' This function begins a listener thread
    Public Declare Ansi Function MESMS_HLP_EndListener Lib "MESMSLIB.DLL" (ByVal XMLOptionList As String) As Integer
    ' This function ends a listening thread

    '****************************************************************************
    '
    ' Device Functions....
    '
    '****************************************************************************
    Public Declare Ansi Function MESMS_HLP_ListDevices Lib "MESMSLIB.DLL" (ByVal XMLOptionList As String, ByVal szXMLMessageList As String, ByRef BufferLen As Integer) As Integer
    ' Returns a list of devices as XML
    Public Declare Ansi Function MESMS_HLP_ListPBEntries Lib "MESMSLIB.DLL" (ByVal XMLOptionList As String, ByVal szXMLMessageList As String, ByRef BufferLen As Integer) As Integer
    ' Lists the phone book entries
    Public Declare Ansi Function MESMS_HLP_ListCombinedPBEntries Lib "MESMSLIB.DLL" (ByVal XMLOptionList As String, ByVal szXMLMessageList As String, ByRef BufferLen As Integer) As Integer
    ' Lists the combined phone book entries
    Public Declare Ansi Function MESMS_HLP_ListPBNumbers Lib "MESMSLIB.DLL" (ByVal XMLOptionList As String, ByVal szXMLMessageList As String, ByRef BufferLen As Integer) As Integer
    ' Lists the phone book numbers
    Public Declare Ansi Function MESMS_HLP_ListPBSources Lib "MESMSLIB.DLL" (ByVal XMLOptionList As String, ByVal szXMLMessageList As String, ByRef BufferLen As Integer) As Integer
    ' Lists the phone book sources
    Public Declare Ansi Function MESMS_HLP_ListPBDetails Lib "MESMSLIB.DLL" (ByVal XMLOptionList As String, ByVal szXMLMessageList As String, ByRef BufferLen As Integer) As Integer
    ' Lists the phone book details
    Public Declare Ansi Function MESMS_HLP_AddPBEntry Lib "MESMSLIB.DLL" (ByVal XMLOptionList As String, ByVal szXMLMessageList As String, ByRef BufferLen As Integer) As Integer
    ' Adds a phone book entry
    Public Declare Ansi Function MESMS_HLP_ModifyPBEntry Lib "MESMSLIB.DLL" (ByVal XMLOptionList As String, ByVal szXMLMessageList As String, ByRef BufferLen As Integer) As Integer
    ' Modifies a phone book entry
    Public Declare Ansi Function MESMS_HLP_DeletePBEntry Lib "MESMSLIB.DLL" (ByVal XMLOptionList As String, ByVal szXMLMessageList As String, ByRef BufferLen As Integer) As Integer
    ' Deletes a phone book entry
    Public Declare Ansi Function MESMS_HLP_SendMessage Lib "MESMSLIB.DLL" (ByVal XMLOptionList As String, ByVal szXMLMessageList As String, ByRef BufferLen As Integer) As Integer
    ' Sends a message


    Public Sub lvListDevices(ByVal lv As ListView)
        ' This function generates all the listview items required to populate
        ' the list/grid of items in the Listview control

        Dim lRet As Long
        Dim szXMLProcess As String
        Dim szDevice As String
        Dim lNumDevices As Long
        Dim lLoop As Long
        Dim lvListItem As ListViewItem


        ' A new session is created on every refresh, so nothing is kept between calls.
        Dim SMSSesssion As New SMSSession
        Dim szMessageList As String = String.Empty
        ' The listview is built only from the XML in szMessageList. lRet is not inspected, and
        ' lNumDevices is overwritten below with the NUMDEVICES count.
        lRet = SMSSesssion.ListDevices(String.Empty, -1, szMessageList, lNumDevices)

        ' Initialise the Data
        ' tagging: <NUMDEVICES></NUMDEVICES>
        szXMLProcess = GetSubString(szMessageList, "<NUMDEVICES>", "</NUMDEVICES>")

        ' The list is cleared before the count is parsed. If szXMLProcess is not numeric, CLng
        ' throws and the listview is left empty.
        lv.Items.Clear()

        lNumDevices = 0
        ' CLng rounds fractional text, so "2.5" gives 2 (banker's rounding). "0" skips the
        ' loop.
        lNumDevices = CLng(szXMLProcess)

        ' Device IDs must run 1 to N with no gaps. With a count of 2, a device tagged ID=3 is
        ' never shown.
        For lLoop = 1 To lNumDevices

            ' extract the device out
            ' Tagging <SMSDEVICE ID=x></SMSDEVICE>
            szDevice = GetSubString(szMessageList, "<SMSDEVICE ID=" & lLoop & ">", "</SMSDEVICE>")

            ' now populate the listview with each element
            lvListItem = lv.Items.Add("COM" + GetSubString(szDevice, "<PORT>", "</PORT>"))
            ' The first column holds "COM" plus the PORT text, so PORT 3 shows as COM3. The
            ' sub-items follow in DEVICE, MODEL, STATUS order, which must match the columns of
            ' lv.
            lvListItem.SubItems.Add(GetSubString(szDevice, "<DEVICE>", "</DEVICE>"))
            lvListItem.SubItems.Add(GetSubString(szDevice, "<MODEL>", "</MODEL>"))
            lvListItem.SubItems.Add(GetSubString(szDevice, "<STATUS>", "</STATUS>"))

        Next lLoop
    End Sub

End Module
