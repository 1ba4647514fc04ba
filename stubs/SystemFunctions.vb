' Stand-in for the COM component NorleVio.Hex.SystemFunctions.
Public Class SystemFunctions

	Public Sub DiskSpaceTask()
		For Each D In IO.Directory.GetDirectories(".")
			Console.WriteLine(D & " " & New IO.DirectoryInfo(D).GetFiles("*", IO.SearchOption.AllDirectories).Sum(Function(F) F.Length))
		Next
	End Sub

	Public Sub Close()
	End Sub

End Class
