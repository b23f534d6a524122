''' <summary>
''' Checks Form1's bookmark buttons and list against the shared BookmarkArr and EoFIndex, with URLs
''' in row 0 and names in row 1. Each test writes the bookmark file through Start, drives the form,
''' and then compares ListBox1 with the array. The pages are temporary files, so no load needs a
''' network.
''' </summary>
Public Class BookmarkTests

	<Fact>
	Public Sub AddSavesTitleOrElseUrl()
		Dim F As Form1
		Dim Titled As String, Untitled As String
		Titled = Page("<title>題名</title>")
		Untitled = Page("<p>no title</p>")
		F = Start("", False)
		' Before the first page there is nothing to add.
		F.Button9.PerformClick()
		' Start skipped waiting so that the click above ran before any Document existed; the wait
		' for the home page's load happens here instead.
		Pump(Function() F.AxWebBrowser1.Document IsNot Nothing)
		Act(Sub() F.AxWebBrowser1.Navigate2(Titled))
		F.Button9.PerformClick()
		Act(Sub() F.AxWebBrowser1.Navigate2(Untitled))
		F.Button9.PerformClick()
		' The titled page is listed by its title, and the untitled one by its address.
		Assert.Equal(New Object() {"題名", Untitled}, F.ListBox1.Items.Cast(Of Object)().ToArray())
		Assert.Equal(Titled, BookmarkArr(0, 0))
		Assert.Equal(Untitled, BookmarkArr(1, 1))
		Assert.Equal(2, CInt(EoFIndex))
		F.Close()
	End Sub

	<Fact>
	Public Sub DeleteRemovesTheSelectedEntryFromListAndRecords()
		Dim F As Form1
		' The file holds three lines of the form "url","name", each ending in CRLF.
		F = Start("""" & Page("a") & """,""A""" & vbCrLf & """" & Page("b") & """,""B""" & vbCrLf & """" & Page("c") & """,""C""" & vbCrLf)
		Act(Sub() F.ListBox1.SelectedIndex = 1)
		F.Button10.PerformClick()
		Assert.Equal(New Object() {"A", "C"}, F.ListBox1.Items.Cast(Of Object)().ToArray())
		' Deleting slot 1 moves the later record down, so the name row at column 1 now holds C.
		Assert.Equal("C", BookmarkArr(1, 1))
		Assert.Equal(Cursors.Default, F.Cursor)
		Assert.Equal(2, CInt(EoFIndex))
		F.Close()
	End Sub

	<Fact>
	Public Sub ClickOnEntryOpensItsPage()
		Dim F As Form1
		Dim Address As String
		Address = Page("<title>栞</title>")
		F = Start("""file:///a.html"",""A""" & vbCrLf & """" & Address & """,""栞""" & vbCrLf)
		Act(Sub() F.ListBox1.SelectedIndex = 1)
		Assert.Equal(Address, F.AxWebBrowser1.LocationURL)
		Assert.Equal("栞", F.Text)
		F.Close()
	End Sub

	<Fact>
	Public Sub ExitWritesBookmarksForTheNextStart()
		Dim F As Form1
		Dim Address As String
		Address = Page("<title>残す</title>")
		F = Start("")
		Act(Sub() F.AxWebBrowser1.Navigate2(Address))
		F.Button9.PerformClick()
		F.Button11.PerformClick()
		Assert.True(F.IsDisposed)
		' This fresh Form1 reads the file that Button11 wrote on exit, not the empty one that
		' Start wrote.
		F = New Form1
		F.Show()
		Assert.Equal(New Object() {"残す"}, F.ListBox1.Items.Cast(Of Object)().ToArray())
		Assert.Equal(Address, BookmarkArr(0, 0))
		F.Close()
	End Sub

End Class
