' Holds one contact's details as public string fields and fills them from a name/value collection
' keyed by form field names. SetFromCollection reads each field under a fixed key. Names, phones,
' addresses, company details, assistant, home page and messenger values are passed through
' ARPDev.TransferEncoding.EncodeMIMEHeader with the UTF-8 charset. E-mail addresses, note, publish
' and sensitivity values, birthday and photo name are copied unchanged. The object keeps no other
' state, so callers read the fields directly once the call returns.
Imports ARPDev.DAVLIB
Public Class ContactProperties
    Public sFirstName As String = Nothing
    Public sMiddleName As String = Nothing
    Public sLastName As String = Nothing
    Public sFullName As String = Nothing
    Public sTitle As String = Nothing
    Public sNickName As String = Nothing
    Public sEmail As String = Nothing
    Public sEmailWork As String = Nothing
    Public sEmailOther As String = Nothing
    Public sSuffixName As String = Nothing
    Public sPhoneW As String = Nothing
    Public sPhoneH As String = Nothing
    Public sPhoneM As String = Nothing
    Public sBusiness As String = Nothing
    Public sDepartment As String = Nothing
    Public sJobTitle As String = Nothing
    Public sNote As String = Nothing
    Public sPublish As String = Nothing
    Public sSensitivity As String = Nothing
    ''' <summary>
    ''' These ten address fields have no initialiser, but as String fields they still start as
    ''' Nothing, the same as the fields above and below.
    ''' </summary>
    Public sStreetAddress As String
    Public sPostalCode As String
    Public sLocality As String
    Public sCountry As String
    Public sProvince As String
    Public sHomeStreetAddress As String
    Public sHomePostalCode As String
    Public sHomeLocality As String
    Public sHomeCountry As String
    Public sHomeProvince As String
    Public sOtherStreetAddress As String = Nothing
    Public sOtherPostalCode As String = Nothing
    Public sOtherLocality As String = Nothing
    Public sOtherCountry As String = Nothing
    Public sOtherProvince As String = Nothing
    Public sAssistant As String = Nothing
    Public sHomePage As String = Nothing
    Public sPhoneF As String = Nothing
    Public sPhoneP As String = Nothing
    Public sIM As String = Nothing
    Public sBirthday As String = Nothing
    Public sPhotoFileName As String = Nothing


    ''' <summary>
    ''' Overwrites every field from oItems on each call, so nothing from an earlier call survives. A
    ''' key absent from the collection makes the NameValueCollection indexer return Nothing, and for
    ''' the unencoded fields that Nothing is stored as is. Always returns True, and although oItems
    ''' is passed ByRef it is never reassigned.
    ''' </summary>
    Public Function SetFromCollection(ByRef oItems As Specialized.NameValueCollection) As Boolean
        sFirstName = ARPDev.TransferEncoding.EncodeMIMEHeader(oItems("FirstName"), "UTF-8", False, False)
        sMiddleName = ARPDev.TransferEncoding.EncodeMIMEHeader(oItems("MiddleName"), "UTF-8", False, False)
        sLastName = ARPDev.TransferEncoding.EncodeMIMEHeader(oItems("LastName"), "UTF-8", False, False)
        sFullName = ARPDev.TransferEncoding.EncodeMIMEHeader(oItems("FullName"), "UTF-8", False, False)
        sTitle = ARPDev.TransferEncoding.EncodeMIMEHeader(oItems("Title"), "UTF-8", False, False)
        sNickName = ARPDev.TransferEncoding.EncodeMIMEHeader(oItems("NickName"), "UTF-8", False, False)
        ' The three e-mail addresses are stored exactly as submitted, without the header encoding
        ' applied to the name fields.
        sEmail = oItems("Email")
        sEmailWork = oItems("EmailWork")
        sEmailOther = oItems("EmailOther")
        ' The field is filled from the key "Suffix", not "SuffixName", so a form renaming that key
        ' must be matched here.
        sSuffixName = ARPDev.TransferEncoding.EncodeMIMEHeader(oItems("Suffix"), "UTF-8", False, False)
        sPhoneW = ARPDev.TransferEncoding.EncodeMIMEHeader(oItems("PhoneW"), "UTF-8", False, False)
        sPhoneH = ARPDev.TransferEncoding.EncodeMIMEHeader(oItems("PhoneH"), "UTF-8", False, False)
        sPhoneM = ARPDev.TransferEncoding.EncodeMIMEHeader(oItems("PhoneM"), "UTF-8", False, False)
        sBusiness = ARPDev.TransferEncoding.EncodeMIMEHeader(oItems("Business"), "UTF-8", False, False)
        sDepartment = ARPDev.TransferEncoding.EncodeMIMEHeader(oItems("Department"), "UTF-8", False, False)
        sJobTitle = ARPDev.TransferEncoding.EncodeMIMEHeader(oItems("JobTitle"), "UTF-8", False, False)
        ' Note, publish and sensitivity values skip encoding and keep whatever text or flag value
        ' the form sent.
        sNote = oItems("Note")
        sPublish = oItems("Publish")
        sSensitivity = oItems("Sensitivity")
        sStreetAddress = ARPDev.TransferEncoding.EncodeMIMEHeader(oItems("StreetAddress"), "UTF-8", False, False)
        sPostalCode = ARPDev.TransferEncoding.EncodeMIMEHeader(oItems("PostalCode"), "UTF-8", False, False)
        sLocality = ARPDev.TransferEncoding.EncodeMIMEHeader(oItems("Locality"), "UTF-8", False, False)
        sCountry = ARPDev.TransferEncoding.EncodeMIMEHeader(oItems("Country"), "UTF-8", False, False)
        sProvince = ARPDev.TransferEncoding.EncodeMIMEHeader(oItems("Province"), "UTF-8", False, False)
        sHomeStreetAddress = ARPDev.TransferEncoding.EncodeMIMEHeader(oItems("HomeStreetAddress"), "UTF-8", False, False)
        sHomePostalCode = ARPDev.TransferEncoding.EncodeMIMEHeader(oItems("HomePostalCode"), "UTF-8", False, False)
        sHomeLocality = ARPDev.TransferEncoding.EncodeMIMEHeader(oItems("HomeLocality"), "UTF-8", False, False)
        sHomeCountry = ARPDev.TransferEncoding.EncodeMIMEHeader(oItems("HomeCountry"), "UTF-8", False, False)
        sHomeProvince = ARPDev.TransferEncoding.EncodeMIMEHeader(oItems("HomeProvince"), "UTF-8", False, False)
        sOtherStreetAddress = ARPDev.TransferEncoding.EncodeMIMEHeader(oItems("OtherStreetAddress"), "UTF-8", False, False)
        sOtherPostalCode = ARPDev.TransferEncoding.EncodeMIMEHeader(oItems("OtherPostalCode"), "UTF-8", False, False)
        sOtherLocality = ARPDev.TransferEncoding.EncodeMIMEHeader(oItems("OtherLocality"), "UTF-8", False, False)
        sOtherCountry = ARPDev.TransferEncoding.EncodeMIMEHeader(oItems("OtherCountry"), "UTF-8", False, False)
        sOtherProvince = ARPDev.TransferEncoding.EncodeMIMEHeader(oItems("OtherProvince"), "UTF-8", False, False)
        sAssistant = ARPDev.TransferEncoding.EncodeMIMEHeader(oItems("Assistant"), "UTF-8", False, False)
        sHomePage = ARPDev.TransferEncoding.EncodeMIMEHeader(oItems("HomePage"), "UTF-8", False, False)
        sPhoneF = ARPDev.TransferEncoding.EncodeMIMEHeader(oItems("PhoneF"), "UTF-8", False, False)
        sPhoneP = ARPDev.TransferEncoding.EncodeMIMEHeader(oItems("PhoneP"), "UTF-8", False, False)
        ' The messenger field is filled from the key "MSMessenger", not from a key named "IM".
        sIM = ARPDev.TransferEncoding.EncodeMIMEHeader(oItems("MSMessenger"), "UTF-8", False, False)
        ' The birthday and the photo file name (key "Photo") are kept unencoded, so any date or
        ' path format passes through untouched.
        sBirthday = oItems("Birthday")
        sPhotoFileName = oItems("Photo")

        Return True
    End Function

End Class
