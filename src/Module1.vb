Module Module1

	' Bookmarks: row 0 holds the URL, row 1 the name. Slot i matches item i of Form1's ListBox1.
	Public BookmarkArr(1, 255) As String
	' The number of bookmarks.
	Public EoFIndex As Byte

End Module
