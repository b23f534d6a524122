' Stand-in for Internet Explorer's WebBrowser control, which needs Windows and COM.
Namespace AxSHDocVw

	Public Class DWebBrowserEvents2_DocumentCompleteEvent
	End Class

End Namespace
