' Stand-in for Internet Explorer's WebBrowser control, which needs Windows and COM.
' The loaded page's document, as AxWebBrowser.Document gives it.
Namespace AxSHDocVw

	Public Class WebBrowserDocument
		' Shift_JIS until the page names its charset.
		Friend Encoding As System.Text.Encoding = System.Text.Encoding.GetEncoding("shift_jis")

		' Takes a name such as "EUC-JP" and reads as the lower-case web name, such as "euc-jp".
		Public Property charset() As String
			Get
				Return Encoding.WebName
			End Get
			Set(ByVal Value As String)
				Encoding = System.Text.Encoding.GetEncoding(Value)
			End Set
		End Property
	End Class

End Namespace
