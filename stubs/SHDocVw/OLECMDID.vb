' Stand-in for Internet Explorer's WebBrowser control, which needs Windows and COM.
' The commands that ExecWB carries out.
Namespace SHDocVw

	Public Enum OLECMDID
		OLECMDID_PRINTPREVIEW = 7
		OLECMDID_ZOOM = 19
	End Enum

End Namespace
