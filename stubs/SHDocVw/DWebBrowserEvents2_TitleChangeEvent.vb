' Stand-in for Internet Explorer's WebBrowser control, which needs Windows and COM.
Namespace AxSHDocVw

	Public Class DWebBrowserEvents2_TitleChangeEvent
		Public text As String

		Public Sub New(ByVal text As String)
			Me.text = text
		End Sub
	End Class

End Namespace
