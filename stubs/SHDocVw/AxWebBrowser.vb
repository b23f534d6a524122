' Stand-in for Internet Explorer's WebBrowser control, which needs Windows and COM.
' It loads pages with WebClient and shows each one as text in a read-only TextBox.
Namespace AxSHDocVw

	Public Class AxWebBrowser
		Inherits TextBox
		Implements System.ComponentModel.ISupportInitialize

		Public Event NewWindow2(ByVal sender As Object, ByVal e As DWebBrowserEvents2_NewWindow2Event)
		Public Event DocumentComplete(ByVal sender As Object, ByVal e As DWebBrowserEvents2_DocumentCompleteEvent)
		Public Event NavigateComplete2(ByVal sender As Object, ByVal e As DWebBrowserEvents2_NavigateComplete2Event)
		Public Event DownloadComplete As EventHandler
		Public Event StatusTextChange(ByVal sender As Object, ByVal e As DWebBrowserEvents2_StatusTextChangeEvent)
		Public Event TitleChange(ByVal sender As Object, ByVal e As DWebBrowserEvents2_TitleChangeEvent)

		Public OcxState As AxHost.State
		Public RegisterAsBrowser As Boolean
		' Set through their backing fields (_LocationURL ...) when a load ends.
		Public ReadOnly Property LocationURL As String
		Public ReadOnly Property LocationName As String
		Public ReadOnly Property Document As WebBrowserDocument

		Private WithEvents Client As WebClient
		Private History As New List(Of String)
		Private HistoryIndex As Integer = -1
		' The load in progress: its address, its place in History, and whether it drops the addresses ahead.
		Private LoadAddress As String
		Private LoadIndex As Integer
		Private LoadAdds As Boolean
		' The text-size level, 0 to 4.
		Private Level As Integer = 2

		Public Sub New()
			Me.Multiline = True
			Me.ReadOnly = True
			Me.ScrollBars = System.Windows.Forms.ScrollBars.Both
			Me.Font = New Font(Me.Font.FontFamily, 8 + 2 * Level)
		End Sub

		' The control itself, as NewWindow2's ppDisp takes it.
		Public ReadOnly Property Application() As Object
			Get
				Return Me
			End Get
		End Property

		Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
		End Sub

		Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
		End Sub

		Public Sub Navigate2(ByVal URL As String)
			Dim Address As String
			Address = URL
			If Not Address.Contains("://") Then
				Address = "http://" & Address
			End If
			Load(Address, HistoryIndex + 1, True)
		End Sub

		' With no page in that direction GoBack and GoForward throw, as the real control does.
		Public Sub GoBack()
			If HistoryIndex < 1 Then
				Throw New InvalidOperationException("No page before this one.")
			End If
			Load(History(HistoryIndex - 1), HistoryIndex - 1, False)
		End Sub

		Public Sub GoForward()
			If HistoryIndex + 1 >= History.Count Then
				Throw New InvalidOperationException("No page after this one.")
			End If
			Load(History(HistoryIndex + 1), HistoryIndex + 1, False)
		End Sub

		' Loads the current page again, decoded in Document's charset; before the first page it does nothing.
		Public Sub Refresh2()
			If LocationURL Is Nothing Then Exit Sub
			Load(LocationURL, HistoryIndex, False)
		End Sub

		' Cancels a load in progress; the page shown before stays.
		Public Sub [Stop]()
			If Client IsNot Nothing AndAlso Client.IsBusy Then
				Client.CancelAsync()
			End If
		End Sub

		' OLECMDID_ZOOM takes a level from 0 to 4 in pvaIn, if it holds one, and gives the level in pvaOut.
		' OLECMDID_PRINTPREVIEW opens a window that shows the page, as no printer is at hand.
		' Before the first page there is no document to take a command, and ExecWB throws, as the real control does.
		Public Sub ExecWB(ByVal cmdID As SHDocVw.OLECMDID, ByVal cmdexecopt As SHDocVw.OLECMDEXECOPT, Optional ByRef pvaIn As Object = Nothing, Optional ByRef pvaOut As Object = Nothing)
			Dim Preview As Form
			Dim Sheet As TextBox
			If Document Is Nothing Then
				Throw New InvalidOperationException("No page has loaded yet.")
			End If
			If cmdID = SHDocVw.OLECMDID.OLECMDID_ZOOM Then
				If TypeOf pvaIn Is Integer AndAlso CInt(pvaIn) >= 0 AndAlso CInt(pvaIn) <= 4 Then
					Level = CInt(pvaIn)
					Me.Font = New Font(Me.Font.FontFamily, 8 + 2 * Level)
				End If
				pvaOut = Level
			Else
				Preview = New Form
				Sheet = New TextBox
				Sheet.Multiline = True
				Sheet.ReadOnly = True
				Sheet.Dock = DockStyle.Fill
				Sheet.Text = Text
				Preview.Text = LocationName
				Preview.Controls.Add(Sheet)
				Preview.Show()
			End If
		End Sub

		' Loads asynchronously, so that the window stays live; ShowPage runs when the load ends.
		Private Sub Load(ByVal Address As String, ByVal Index As Integer, ByVal Adds As Boolean)
			LoadAddress = Address
			LoadIndex = Index
			LoadAdds = Adds
			RaiseEvent StatusTextChange(Me, New DWebBrowserEvents2_StatusTextChangeEvent(Address))
			Client = New WebClient
			Try
				Client.DownloadDataAsync(New Uri(Address))
			Catch Failure As UriFormatException
				ShowPage(Nothing, Failure)
			End Try
		End Sub

		Private Sub Client_DownloadDataCompleted(ByVal sender As Object, ByVal e As DownloadDataCompletedEventArgs) Handles Client.DownloadDataCompleted
			If e.Cancelled Then
				RaiseEvent DownloadComplete(Me, EventArgs.Empty)
			ElseIf e.Error Is Nothing Then
				ShowPage(e.Result, Nothing)
			Else
				ShowPage(Nothing, e.Error)
			End If
		End Sub

		' Shows the page decoded in its charset, or the message of the failure that ended the load.
		Private Sub ShowPage(ByVal Page As Byte(), ByVal Failure As Exception)
			Dim Charset As Match
			Dim Title As Match
			Dim Reloading As Boolean
			Dim NewWindow As DWebBrowserEvents2_NewWindow2Event
			' A refresh keeps the page's place in History and its Document, with the charset set there.
			Reloading = (LoadIndex = HistoryIndex AndAlso Not LoadAdds)
			If LoadAdds Then
				History.RemoveRange(LoadIndex, History.Count - LoadIndex)
				History.Add(LoadAddress)
			End If
			HistoryIndex = LoadIndex
			_LocationURL = LoadAddress
			_LocationName = ""
			If Not Reloading Then
				_Document = New WebBrowserDocument
			End If
			If Failure Is Nothing AndAlso Not Reloading Then
				' A charset in a <meta> tag comes first, then the one in the HTTP header.
				Charset = Regex.Match(System.Text.Encoding.ASCII.GetString(Page), "<meta[^>]*charset\s*=\s*[""']?([\w-]+)", RegexOptions.IgnoreCase)
				If Not Charset.Success Then
					Charset = Regex.Match(CStr(Client.ResponseHeaders("Content-Type")), "charset=([\w-]+)", RegexOptions.IgnoreCase)
				End If
				If Charset.Success Then
					_Document.charset = Charset.Groups(1).Value
				End If
			End If
			If Failure Is Nothing Then
				Text = _Document.Encoding.GetString(Page)
				Title = Regex.Match(Text, "<title[^>]*>(.*?)</title>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
				If Title.Success Then
					_LocationName = WebUtility.HtmlDecode(Title.Groups(1).Value).Trim()
				End If
			Else
				Text = Failure.Message
			End If
			If Not Reloading Then
				RaiseEvent NavigateComplete2(Me, New DWebBrowserEvents2_NavigateComplete2Event)
			End If
			If LocationName <> "" Then
				RaiseEvent TitleChange(Me, New DWebBrowserEvents2_TitleChangeEvent(LocationName))
			End If
			If Not Reloading Then
				RaiseEvent DocumentComplete(Me, New DWebBrowserEvents2_DocumentCompleteEvent)
				RaiseEvent StatusTextChange(Me, New DWebBrowserEvents2_StatusTextChangeEvent("完了"))
			End If
			RaiseEvent DownloadComplete(Me, EventArgs.Empty)
			' Each window that the page opens goes to the browser that a NewWindow2 handler hands back.
			For Each Popup As Match In Regex.Matches(Text, "window\.open\(\s*['""]([^'""]+)['""]")
				NewWindow = New DWebBrowserEvents2_NewWindow2Event
				RaiseEvent NewWindow2(Me, NewWindow)
				If Not NewWindow.cancel AndAlso TypeOf NewWindow.ppDisp Is AxWebBrowser Then
					CType(NewWindow.ppDisp, AxWebBrowser).Navigate2(New Uri(New Uri(LocationURL), Popup.Groups(1).Value).AbsoluteUri)
				End If
			Next
		End Sub

	End Class

End Namespace
