''' <summary>
''' A small web browser window built around a hosted browser control, with an address box,
''' navigation buttons, zoom and charset toggles, and a bookmark list. On load it lays out the
''' controls, reads URL and title pairs from a text file beside the executable into the shared
''' BookmarkArr (row 0 URL, row 1 title) and the list box, then opens a start page. Navigation and
''' title events keep Url and HtmlName current so the add button can store them. EoFIndex counts
''' stored entries and must match the list box, because list indexes are used directly as array
''' columns. On closing, the first EoFIndex entries are written back to the same file.
''' </summary>
Public Class Form1

	Public Sub New()
		MyBase.New()

		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()

	End Sub

	''' <summary>
	''' Set from the browser after each completed navigation, and empty until the first one, which
	''' the add-bookmark handler checks.
	''' </summary>
	Dim Url As String
	''' <summary>
	''' Updated both on navigation complete and on title change, so whichever event came last wins.
	''' </summary>
	Dim HtmlName As String
	''' <summary>
	''' Assigned in Form1_Load, so it holds Nothing until the form has loaded.
	''' </summary>
	Shared Property Form1Instance() As Form1
		Get
			Return _form1Instance
		End Get
		Set(ByVal Value As Form1)
			_form1Instance = Value
		End Set
	End Property
	Private Shared _form1Instance As Form1


	Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
		' The wait cursor is reset by the NavigateComplete2 or DownloadComplete handlers.
		Me.Cursor = Cursors.WaitCursor
		Dim StrUrl As String
		' StrConv with Narrow turns full-width characters typed into the box, such as "ｈｔｔｐ", into
		' half-width before navigating.
		StrUrl = StrConv(TextBox1.Text, VbStrConv.Narrow)

		AxWebBrowser1.Navigate2(StrUrl)

	End Sub


	Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
		'戻る
		Try
			' Any error, such as having no earlier page, is ignored.
			AxWebBrowser1.GoBack()
		Catch
		End Try
	End Sub

	Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
		'進む
		Try
			AxWebBrowser1.GoForward()
		Catch
		End Try
	End Sub

	Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
		'更新
		Me.Cursor = Cursors.WaitCursor
		AxWebBrowser1.Refresh2()
	End Sub

	Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
		'中止
		AxWebBrowser1.Stop()
	End Sub

	Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
		' Before any page has loaded there is nothing to preview, and the call fails.
		Try
			AxWebBrowser1.ExecWB(SHDocVw.OLECMDID.OLECMDID_PRINTPREVIEW, SHDocVw.OLECMDEXECOPT.OLECMDEXECOPT_DONTPROMPTUSER)
		Catch
		End Try
	End Sub

	Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


		AxWebBrowser1.Left = 0
		' The browser fills the left side and leaves 250 pixels at the right for the 240-wide list
		' box, both starting 10 pixels below the address box; for an 800-wide form, the browser is
		' 550 wide and the list starts at x = 560.
		AxWebBrowser1.Top = TextBox1.Top + TextBox1.Height + 10
		AxWebBrowser1.Width = Me.Width - 250
		AxWebBrowser1.Height = Me.Height - AxWebBrowser1.Top - 55

		ListBox1.Left = Me.Width - 240
		ListBox1.Top = TextBox1.Top + TextBox1.Height + 10
		ListBox1.Width = 240
		ListBox1.Height = Me.Height - AxWebBrowser1.Top - 50

		Form1Instance = Me

		Dim BookmarkFile As String
		Dim CStrUrl As String, CStrName As String
		Dim BCAddress As Byte

		BookmarkFile = MakeBookmarkFileName()

		If System.IO.File.Exists(BookmarkFile) Then
			FileOpen(1, BookmarkFile, OpenMode.Input)
			Do Until EOF(1)
				Input(1, CStrUrl)
				Input(1, CStrName)
				' Each record is two fields in the format WriteLine produces on closing, URL
				' first, then title; BCAddress counts the records and becomes EoFIndex.
				BookmarkArr(0, BCAddress) = CStrUrl
				BookmarkArr(1, BCAddress) = CStrName
				ListBox1.Items.Add(CStrName)
				BCAddress += 1
			Loop
			FileClose(1)
			EoFIndex = BCAddress	'グローバル変数に入れる
		Else
			EoFIndex = 0
		End If

		TextBox1.Text = "http://www.yahoo.co.jp/"
		AxWebBrowser1.Navigate2(TextBox1.Text)

		Me.Cursor = Cursors.WaitCursor

	End Sub

	Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
		Dim Fontsize As Integer
		' Switches between zoom levels 4 and 3. Any level other than 4 becomes 4.
		' While the level can't be read (-1), for example before any page has loaded, nothing changes.
		Fontsize = GetFontSize(AxWebBrowser1)
		If Fontsize < 0 Then Exit Sub
		If Fontsize = 4 Then
			Fontsize = 3
		Else
			Fontsize = 4
		End If
		SetFontSize(AxWebBrowser1, Fontsize)
	End Sub

	Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
		Dim StrUrl As String
		If e.KeyCode = Keys.Return Then
			Me.Cursor = Cursors.WaitCursor
			StrUrl = StrConv(TextBox1.Text, VbStrConv.Narrow)
			AxWebBrowser1.Navigate2(StrUrl)
		End If
	End Sub

	''' <summary>
	''' Used by Button7 to decide the next zoom level.
	''' </summary>
	Public Function GetFontSize(ByVal ctrl As AxSHDocVw.AxWebBrowser) As Integer
		Dim pvaIn As New Object, pvaOut As New Object

		Try
			' pvaIn is left empty, so the call returns the current level in pvaOut without changing it.
			' Any failure returns -1.
			ctrl.ExecWB( _
				SHDocVw.OLECMDID.OLECMDID_ZOOM, _
				SHDocVw.OLECMDEXECOPT.OLECMDEXECOPT_DONTPROMPTUSER, pvaIn, pvaOut)
			Return CType(pvaOut, Integer)
		Catch
			Return -1
		End Try

	End Function

	Public Sub SetFontSize(ByVal ctrl As AxSHDocVw.AxWebBrowser, ByVal fontSize As Integer)
		' Boxing the level into pvaIn makes the zoom command set it instead of reading it; with no
		' Try here, failures reach the caller.
		Dim size As Object = fontSize
		Dim pvaOut As Object = New Object
		' 0～4の5段階指定。
		' 0が最小、4が最大。
		ctrl.ExecWB( _
			SHDocVw.OLECMDID.OLECMDID_ZOOM, _
			SHDocVw.OLECMDEXECOPT.OLECMDEXECOPT_DONTPROMPTUSER, size, pvaOut)
	End Sub

	''' <summary>
	''' Adds a separator only when StartupPath lacks one, so "C:\App" becomes "C:\App\bookmark.txt".
	''' </summary>
	Public Function MakeBookmarkFileName() As String
		Dim BookmarkFileName As String
		BookmarkFileName = Application.StartupPath()
		If Not (BookmarkFileName.EndsWith("\")) Then
			BookmarkFileName = BookmarkFileName & "\"
		End If
		MakeBookmarkFileName = BookmarkFileName & "bookmark.txt"
	End Function

	''' <summary>
	''' Handing the new form's browser back through ppDisp makes a page's new window open inside a
	''' fresh Form2 rather than a separate browser.
	''' </summary>
	Private Sub AxWebBrowser1_NewWindow2(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_NewWindow2Event) Handles AxWebBrowser1.NewWindow2
		Dim NewClass As New Form2		'クラス使用を宣言
		NewClass.AxWebBrowser1.RegisterAsBrowser = True
		e.ppDisp = NewClass.AxWebBrowser1.Application
		NewClass.Show()
	End Sub

	Private Sub AxWebBrowser1_DocumentComplete(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_DocumentCompleteEvent) Handles AxWebBrowser1.DocumentComplete
	End Sub

	Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
		' Before any page has loaded there is nothing to add.
		If Url = "" Then Exit Sub
		' An untitled page falls back to its URL as the list text.
		If HtmlName = "" Then
			HtmlName = Url
		End If
		' Appending at column EoFIndex in both the array and the list keeps the array column and
		' the list index equal.
		BookmarkArr(0, EoFIndex) = Url
		BookmarkArr(1, EoFIndex) = HtmlName
		ListBox1.Items.Insert(EoFIndex, HtmlName)
		EoFIndex += 1
	End Sub

	Private Sub AxWebBrowser1_NavigateComplete2(ByVal sender As System.Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_NavigateComplete2Event) Handles AxWebBrowser1.NavigateComplete2
		Dim awb As AxSHDocVw.AxWebBrowser
		awb = CType(sender, AxSHDocVw.AxWebBrowser)

		Url = awb.LocationURL
		HtmlName = awb.LocationName

		TextBox1.Text = Url
		Me.Text = HtmlName
		Me.Cursor = Cursors.Default

		'アドレスバーにURLセット

	End Sub

	Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
		Dim i As Byte

		If ListBox1.SelectedItem = Nothing Then
			MsgBox("削除するお気に入りが選択されていません。")
		Else
			' Shifts each later entry one column left over the removed one, then shrinks the
			' count; with four entries and index 1 selected, columns 2 and 3 move to 1 and 2, and
			' EoFIndex drops from 4 to 3.
			i = CType(ListBox1.SelectedIndex, Byte)
			Do Until i = EoFIndex
				BookmarkArr(0, i) = BookmarkArr(0, i + 1)
				BookmarkArr(1, i) = BookmarkArr(1, i + 1)
				i += 1
			Loop
			EoFIndex -= 1
			' Removed last, while SelectedIndex still points at the deleted item.
			ListBox1.Items.RemoveAt(ListBox1.SelectedIndex)
		End If
	End Sub

	Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
		Me.Close()
	End Sub

	Private Sub Form1_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		Dim BookmarkFile As String
		Dim BCAddress As Byte = 0

		BookmarkFile = MakeBookmarkFileName()

		' Output mode overwrites the file; with no entries it writes an empty file, which the next
		' load reads as zero bookmarks.
		FileOpen(1, BookmarkFile, OpenMode.Output)
		Do Until BCAddress = EoFIndex		'Address = EOFIndexになるまでループ
			WriteLine(1, BookmarkArr(0, BCAddress), BookmarkArr(1, BCAddress))
			BCAddress += 1
		Loop
		FileClose(1)
	End Sub

	Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
		Dim ListIndex As Integer

		ListIndex = ListBox1.SelectedIndex
		' A cleared selection reports -1 and navigates nowhere.
		If ListIndex < 0 Then Exit Sub
		Me.Cursor = Cursors.WaitCursor
		' The list index is used directly as the array column.
		AxWebBrowser1.Navigate2(BookmarkArr(0, ListIndex))

	End Sub

	Private Sub Button8_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
		Dim docCharset As String
		Try
			' A page reported as "euc-jp" is re-read as "SHIFT-JIS", any other page as "EUC-JP",
			' and Refresh2 reloads it with the new setting; any error, such as having no document,
			' is ignored.
			docCharset = CStr(AxWebBrowser1.Document.charset)
			If docCharset = "euc-jp" Then
				AxWebBrowser1.Document.charset = "SHIFT-JIS"
				AxWebBrowser1.Refresh2()
			Else
				AxWebBrowser1.Document.charset = "EUC-JP"
				AxWebBrowser1.Refresh2()
			End If
		Catch
			Exit Sub
		End Try
	End Sub

	Private Sub AxWebBrowser1_DownloadComplete(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxWebBrowser1.DownloadComplete
		' Clears the wait cursor set by the navigation handlers.
		Me.Cursor = Cursors.Default
	End Sub

	Private Sub AxWebBrowser1_StatusTextChange(ByVal sender As System.Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_StatusTextChangeEvent) Handles AxWebBrowser1.StatusTextChange
		StatusBar1.Text = e.text
	End Sub

	Private Sub AxWebBrowser1_TitleChange(ByVal sender As System.Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_TitleChangeEvent) Handles AxWebBrowser1.TitleChange
		' The title feeds both the caption and the name used by the next bookmark add.
		Me.HtmlName = e.text
		Me.Text = Me.HtmlName
	End Sub

	''' <summary>
	''' Setting this inserts the given text into the list at position EoFIndex, without touching
	''' BookmarkArr or EoFIndex.
	''' </summary>
	Public Property ListBoxItemsInsert() As String
		Get
			Return "-1"
		End Get
		Set(ByVal Value As String)

			Me.ListBox1.Items.Insert(EoFIndex, Value)
		End Set
	End Property

End Class
