''' <summary>
''' Checks how Form1 starts, how it sends addresses to the browser, and how it mirrors the browser's
''' events in its title bar and status bar. Each test builds the form through Start, which writes
''' the bookmark file first.
''' </summary>
Public Class Form1Tests

	<Fact>
	Public Sub StartFillsBookmarksAndRequestsHomePage()
		Dim F As Form1
		' Two bookmarks give EoFIndex 2, and the second URL lands in column 1 of row 0.
		F = Start("""file:///a.html"",""A""" & vbCrLf & """file:///b.html"",""B""" & vbCrLf)
		Assert.Equal(New Object() {"A", "B"}, F.ListBox1.Items.Cast(Of Object)().ToArray())
		Assert.Equal(2, CInt(EoFIndex))
		Assert.Equal("file:///b.html", BookmarkArr(0, 1))
		' The home page fails with no network: the browser shows the error and the cursor comes back.
		Assert.Equal("http://www.yahoo.co.jp/", F.TextBox1.Text)
		Assert.NotEqual("", F.AxWebBrowser1.Text)
		Assert.Equal(Cursors.Default, F.Cursor)
		F.Close()
	End Sub

	<Fact>
	Public Sub AddressGoesFromButtonAndEnter()
		Dim F As Form1
		Dim First As String, Second As String
		First = Page("<html><head><title>一頁</title></head><body>本文</body></html>")
		Second = Page("<html><head><title>二頁</title></head></html>")
		F = Start("")
		' The address is typed in full-width characters; the test expects the box to hold the
		' narrow form after the click.
		F.TextBox1.Text = StrConv(First, VbStrConv.Wide)
		Act(AddressOf F.Button1.PerformClick)
		Assert.Equal(First, F.TextBox1.Text)
		Assert.Equal("一頁", F.Text)
		Assert.Contains("本文", F.AxWebBrowser1.Text)
		Assert.Equal(Cursors.Default, F.Cursor)
		F.TextBox1.Text = Second
		' Calls the protected OnKeyDown through reflection, so that TextBox1 gets a Return key as
		' if it were typed.
		Act(Sub() GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F.TextBox1, New Object() {New KeyEventArgs(Keys.Return)}))
		Assert.Equal("二頁", F.Text)
		F.Close()
	End Sub

	<Fact>
	Public Sub StatusBarAndTitleFollowTheBrowser()
		Dim F As Form1
		Dim Address As String
		Address = Page("<title>状態</title>")
		F = Start("")
		' This step is not wrapped in Act, because Load raises StatusTextChange before the
		' download starts and the address must already show.
		F.AxWebBrowser1.Navigate2(Address)
		Assert.Equal(Address, F.StatusBar1.Text)
		' TitleChange and the 完了 status are raised in the same ShowPage call, so once the title
		' arrives both have been applied.
		Pump(Function() F.Text = "状態")
		Assert.Equal("状態", F.Text)
		Assert.Equal("完了", F.StatusBar1.Text)
		F.Close()
	End Sub

	<Fact>
	Public Sub OtherCodeReachesForm1AndAppendsToTheList()
		Dim F As Form1
		F = Start("""file:///a.html"",""A""" & vbCrLf)
		Assert.Same(F, Form1.Form1Instance)
		Form1.Form1Instance.ListBoxItemsInsert = "外から"
		Assert.Equal(New Object() {"A", "外から"}, F.ListBox1.Items.Cast(Of Object)().ToArray())
		' The test expects EoFIndex to stay 1: appending through ListBoxItemsInsert changes the
		' list but not the count.
		Assert.Equal(1, CInt(EoFIndex))
		F.Close()
	End Sub

End Class
