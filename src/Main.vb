' Runs a COM object's disk-space task and appends any failure to an error log found through the
' registry.
Imports System.IO
Imports Microsoft.Win32
Public Class Main

	<STAThread()> Public Shared Sub Main()
		Try
			Dim o As Object = CreateObject("NorleVio.Hex.SystemFunctions", "")
			Try
				o.DiskSpaceTask()
			Finally
				' Runs even if the task throws, releasing the object before logging.
				o.Close()
			End Try
		Catch e As Exception
			WriteError(e)
		End Try
	End Sub

	Protected Shared Sub WriteError(ByVal E As Exception)
		Dim Software As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE")
		Dim Vendor As RegistryKey = Software.OpenSubKey("PW New Media")
		Dim Product As RegistryKey = Vendor?.OpenSubKey("Helm Extensions")
		Dim wl As StreamWriter
		Try
			' Location must end with a path separator, since it is joined directly.
			Dim F As New FileInfo(Product.GetValue("Location") & "error.log")
			wl = F.AppendText
			wl.WriteLine(DateTime.Now)
			wl.WriteLine(E.ToString())
			wl.WriteLine()
			wl.Close()
		Catch eX As Exception
			' Surfaces the original exception text, not the logging failure.
			Throw New Exception(E.ToString)
		Finally
			wl?.Close()
			Product?.Close()
			Vendor?.Close()
			Software.Close()
		End Try
	End Sub

End Class
