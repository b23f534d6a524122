' Stand-in for Internet Explorer's WebBrowser control, which needs Windows and COM.
Namespace AxSHDocVw

	Public Class DWebBrowserEvents2_NavigateComplete2Event
	End Class

End Namespace
