' Stand-in for Internet Explorer's WebBrowser control, which needs Windows and COM.
Namespace SHDocVw

	Public Enum OLECMDEXECOPT
		OLECMDEXECOPT_DONTPROMPTUSER = 2
	End Enum

End Namespace
