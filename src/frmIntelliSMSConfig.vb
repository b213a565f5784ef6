Option Strict Off
Option Explicit On

''' <summary>
''' Account details for the IntelliSMS SMS gateway, opened from ppgSMSGeneral when "IntelliSMS" is the
''' chosen gateway: the 24X form's fields, kept under Connectors\SMS\Devices\IntelliSMS.
''' </summary>
Friend Class frmIntelliSMSConfig
	Inherits frm24XSMSConfig

	Protected Overrides ReadOnly Property Gateway As String
		Get
			Return "IntelliSMS"
		End Get
	End Property
End Class
