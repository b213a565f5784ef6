Option Strict Off
Option Explicit On

''' <summary>
''' Edits the rule condition that matches the SPF result of a message. The SPF result is kept the
''' same way as the DKIM result ("0" Fail, "1" Pass, "2" Indeterminate, see CriteriaReputationEnum),
''' so the loading, saving and return codes of frmCriteriaDKIMMatch are used unchanged and only the
''' wording differs.
''' </summary>
Friend Class frmCriteriaSPFMatch
    Inherits frmCriteriaDKIMMatch

End Class
