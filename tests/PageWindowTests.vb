''' <summary>
''' Checks the text-size, print and new-window buttons, which reach the browser through ExecWB or
''' the NewWindow2 event. ExecWB throws until a page has loaded, so two of the tests click once
''' before the home page arrives and then wait on Document.
''' </summary>
Public Class PageWindowTests

	<Fact>
	Public Sub TextSizeSwitchesToFourThenThree()
		Dim F As Form1
		F = Start("", False)
		' Before the first page the level can't be read, and the click changes nothing.
		F.Button7.PerformClick()
		Pump(Function() F.AxWebBrowser1.Document IsNot Nothing)
		F.Button7.PerformClick()
		' The level starts at 2; the first click gives 4 and the next gives 3.
		Assert.Equal(4, F.GetFontSize(F.AxWebBrowser1))
		F.Button7.PerformClick()
		Assert.Equal(3, F.GetFontSize(F.AxWebBrowser1))
		F.Close()
	End Sub

	<Fact>
	Public Sub PrintOpensAPreviewOfThePage()
		Dim F As Form1
		Dim Preview As Form
		Dim Address As String
		Address = Page("<title>印刷</title>本文")
		F = Start("", False)
		' Before the first page there is nothing to preview.
		F.Button6.PerformClick()
		Pump(Function() F.AxWebBrowser1.Document IsNot Nothing)
		Act(Sub() F.AxWebBrowser1.Navigate2(Address))
		F.Button6.PerformClick()
		' The preview is opened with Show, so the newest open form is the one that was just
		' created.
		Preview = Application.OpenForms.Cast(Of Form)().Last()
		Assert.Equal("印刷", Preview.Text)
		Assert.Contains("本文", Preview.Controls(0).Text)
		Preview.Close()
		F.Close()
	End Sub

	<Fact>
	Public Sub WindowThatAPageOpensShowsInForm2()
		Dim F As Form1
		Dim Popup As Form2
		Dim First As String, Second As String
		Second = Page("<title>小窓</title>")
		' The window.open target is a bare file name; ShowPage resolves it against First's address
		' in the same temporary folder.
		First = Page("<script>window.open('" & System.IO.Path.GetFileName(Second) & "');</script>")
		F = Start("")
		Act(Sub() F.AxWebBrowser1.Navigate2(First))
		Popup = Application.OpenForms.OfType(Of Form2)().Single()
		' Form2's browser runs its own asynchronous load, so the test waits until LocationURL is
		' set.
		Pump(Function() Popup.AxWebBrowser1.LocationURL IsNot Nothing)
		Assert.Equal(Second, Popup.AxWebBrowser1.LocationURL)
		Assert.Contains("小窓", Popup.AxWebBrowser1.Text)
		Popup.Close()
		F.Close()
	End Sub

End Class
