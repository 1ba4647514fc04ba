''' <summary>
''' Runs the inherited Main and WriteError in a fresh temporary folder, which the constructor makes
''' the process working directory for each test. The tests check the per-folder byte totals on the
''' console and that error.log contains the message.
''' </summary>
Public Class Tests
	Inherits NorleVio.HEX.DiskSpaceAnalyser.Main

	Sub New()
		Environment.CurrentDirectory = IO.Directory.CreateDirectory(IO.Path.GetTempPath & Guid.NewGuid.ToString).FullName
	End Sub

	<Xunit.Fact> Sub ReportsBytesUnderEachFolder()
		IO.Directory.CreateDirectory("a/b")
		IO.File.WriteAllText("a/b/f", "12345")
		Dim Out As New IO.StringWriter
		Console.SetOut(Out)
		Main()
		Xunit.Assert.Equal("./a 5", Out.ToString.Trim)
	End Sub

	<Xunit.Fact> Sub LogsErrorInWorkingFolder()
		WriteError(New Exception("boom"))
		Xunit.Assert.Contains("boom", IO.File.ReadAllText("error.log"))
	End Sub

End Class
