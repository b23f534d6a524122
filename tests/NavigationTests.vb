''' <summary>
''' Checks the Back, Forward, Refresh, Stop and encoding buttons against the browser's History and
''' its loads. Every step that starts a load goes through Act, so the next assertion sees the
''' finished page.
''' </summary>
Public Class NavigationTests

	<Fact>
	Public Sub BackAndForwardWalkTheHistory()
		Dim F As Form1
		Dim A As String, B As String, C As String
		A = Page("a")
		B = Page("b")
		C = Page("c")
		F = Start("")
		' Only the home page: back does nothing, and no load starts.
		F.Button2.PerformClick()
		' Any load would first put its address in the status bar, so the 完了 left over from the
		' home page shows that none began.
		Assert.Equal("完了", F.StatusBar1.Text)
		Act(Sub() F.AxWebBrowser1.Navigate2(A))
		Act(Sub() F.AxWebBrowser1.Navigate2(B))
		Act(Sub() F.AxWebBrowser1.Navigate2(C))
		' History holds home, A, B and C, so two steps back land on A at index 1.
		Act(AddressOf F.Button2.PerformClick)
		Act(AddressOf F.Button2.PerformClick)
		Assert.Equal(A, F.TextBox1.Text)
		Act(AddressOf F.Button3.PerformClick)
		Assert.Equal(B, F.TextBox1.Text)
		Act(AddressOf F.Button3.PerformClick)
		' At C nothing lies ahead; no load starts here, so the click is not wrapped in Act, and
		' the test expects it to return without error.
		F.Button3.PerformClick()
		Assert.Equal(C, F.TextBox1.Text)
		Assert.Equal("完了", F.StatusBar1.Text)
		F.Close()
	End Sub

	<Fact>
	Public Sub RefreshShowsThePageAsItIsNow()
		Dim F As Form1
		Dim Address As String
		Address = Page("old")
		F = Start("")
		Act(Sub() F.AxWebBrowser1.Navigate2(Address))
		' Rewrites the file behind the same address, so that Refresh2 has new content to load.
		System.IO.File.WriteAllText(New Uri(Address).LocalPath, "new")
		Act(AddressOf F.Button4.PerformClick)
		Assert.Equal("new", F.AxWebBrowser1.Text)
		Assert.Equal(Cursors.Default, F.Cursor)
		F.Close()
	End Sub

	<Fact>
	Public Sub StopEndsALoadThatNeverAnswers()
		Dim F As Form1
		Dim Address As String
		Dim Silent As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
		Silent.Start()
		Address = Page("前の頁")
		F = Start("")
		Act(Sub() F.AxWebBrowser1.Navigate2(Address))
		F.TextBox1.Text = "http://127.0.0.1:" & CType(Silent.LocalEndpoint, Net.IPEndPoint).Port & "/"
		' Nothing ever answers on the listener's port, so this load stays pending and the wait
		' cursor stays on.
		F.Button1.PerformClick()
		Assert.Equal(Cursors.WaitCursor, F.Cursor)
		Act(AddressOf F.Button5.PerformClick)
		Assert.Equal(Cursors.Default, F.Cursor)
		' A cancelled download raises only DownloadComplete and skips ShowPage, so the previous
		' text and LocationURL remain.
		Assert.Equal("前の頁", F.AxWebBrowser1.Text)
		Assert.Equal(Address, F.AxWebBrowser1.LocationURL)
		Silent.Stop()
		F.Close()
	End Sub

	<Fact>
	Public Sub GarbledTextSwitchesBetweenEucAndShiftJis()
		Dim F As Form1
		Dim Address As String
		' Written in EUC-JP but saying Shift_JIS, so it first shows garbled.
		Address = Page("<meta charset=""Shift_JIS"">日本語の本文", "euc-jp")
		F = Start("")
		Act(Sub() F.AxWebBrowser1.Navigate2(Address))
		Assert.DoesNotContain("日本語の本文", F.AxWebBrowser1.Text)
		' Each Button8 click switches the charset and reloads; the second click switches back to
		' Shift_JIS and garbles the text again.
		Act(AddressOf F.Button8.PerformClick)
		Assert.Contains("日本語の本文", F.AxWebBrowser1.Text)
		Act(AddressOf F.Button8.PerformClick)
		Assert.DoesNotContain("日本語の本文", F.AxWebBrowser1.Text)
		F.Close()
	End Sub

End Class
