' Stand-in for Internet Explorer's WebBrowser control, which needs Windows and COM.
Namespace AxSHDocVw

	Public Class DWebBrowserEvents2_NewWindow2Event
		' The handler hands back the browser that shows the new window, or cancels it.
		Public ppDisp As Object
		Public cancel As Boolean
	End Class

End Namespace
