' Stand-in for the mail server's administration library (CylaTia.Administration): modGlobal and the
' library's enumerations of configuration values.
Namespace CylaTia.Administration

    Public Module modGlobal

        ''' <summary>
        ''' A three-state flag of record fields; ebUnSet matches any value in a search.
        ''' </summary>
        Public Enum EBoolean
            ebUnSet = -1
            ebFalse = 0
            ebTrue = 1
        End Enum

        ''' <summary>
        ''' Results of record calls: 1 success, 0 failure.
        ''' </summary>
        Public Enum ResultCode
            FAILURE = 0
            SUCCESS = 1
        End Enum

    End Module

    ''' <summary>
    ''' How mailbox sizes are shown ("Mailbox display method" of the Administration key).
    ''' </summary>
    Public Enum DisplaySetting
        ActualSize = 0
        SemiSizer = 1
        NoSize = 2
    End Enum

    ''' <summary>
    ''' WebMail file store: off, on for everyone, or chosen per user.
    ''' </summary>
    Public Enum FilestoreOption
        Disabled = 0
        Enabled = 1
        EnabledPerUser = 2
    End Enum

    ''' <summary>
    ''' WebMail folder sharing: off, on for everyone, or chosen per user.
    ''' </summary>
    Public Enum SharingOption
        Disabled = 0
        Enabled = 1
        EnabledPerUser = 2
    End Enum

    ''' <summary>
    ''' WebMail spell checking: off, on for everyone, or chosen per user.
    ''' </summary>
    Public Enum SpellcheckOption
        Disabled = 0
        Enabled = 1
        EnabledPerUser = 2
    End Enum

    ''' <summary>
    ''' Whether WebMail users may change public folders: no, yes, or chosen per user.
    ''' </summary>
    Public Enum PublicFolderPermitted
        No = 0
        Yes = 1
        YesPerUser = 2
    End Enum

    ''' <summary>
    ''' What the SMTP connector does with a message whose links are on a URI blacklist
    ''' ("URI SBL Mode").
    ''' </summary>
    Public Enum URLHANDLINGACTION
        URL_HANDLING_DO_NOTHING = 0
        URL_HANDLING_LOG_SPAM = 1
        URL_HANDLING_REPLACE_LINK = 2
        URL_HANDLING_DROP_EMAIL = 3
    End Enum

    ''' <summary>
    ''' What the SMTP connector does with a connection listed on a DNS blacklist
    ''' ("RDNS Handling Mode").
    ''' </summary>
    Public Enum RDNSHANDLINGACTION
        RDNS_HANDLING_DO_NOTHING = 0
        RDNS_HANDLING_DROP_EMAIL = 1
    End Enum

End Namespace
