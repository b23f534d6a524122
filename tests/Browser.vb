' Drives Form1 as the program joins it: shows it, pumps its message loop and writes the pages it loads.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module Browser

	Private Loads As Integer

	' Writes bookmark.txt, shows a Form1 and waits until its home page load has ended, unless told not to.
	Public Function Start(ByVal Bookmarks As String, Optional ByVal Waits As Boolean = True) As Form1
		Dim F As New Form1
		System.IO.File.WriteAllText(F.MakeBookmarkFileName(), Bookmarks)
		AddHandler F.AxWebBrowser1.DownloadComplete, AddressOf Counted
		If Waits Then
			Act(AddressOf F.Show)
		Else
			F.Show()
		End If
		Return F
	End Function

	' Runs the action and pumps the message loop until a load has ended.
	Public Sub Act(ByVal Action As Action)
		Loads = 0
		Action()
		Pump(Function() Loads > 0)
	End Sub

	Public Sub Pump(ByVal Done As Func(Of Boolean))
		Dim Watch As Stopwatch
		Watch = Stopwatch.StartNew()
		Do Until Done() OrElse Watch.ElapsedMilliseconds > 15000
			Application.DoEvents()
			Threading.Thread.Sleep(10)
		Loop
	End Sub

	' Writes a page into a new temporary file and returns its file: address.
	Public Function Page(ByVal Html As String, Optional ByVal Encoding As String = "shift_jis") As String
		Dim Path As String
		Path = System.IO.Path.GetTempFileName()
		System.IO.File.WriteAllBytes(Path, System.Text.Encoding.GetEncoding(Encoding).GetBytes(Html))
		Return New Uri(Path).AbsoluteUri
	End Function

	Private Sub Counted(ByVal sender As Object, ByVal e As EventArgs)
		Loads += 1
	End Sub

End Module
