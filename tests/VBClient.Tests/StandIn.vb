' Starts the WhereIs stand-in on a free loopback port and points this process's web requests at it,
' as http_proxy does for the programs.
Public Class StandIn
	Implements IDisposable

	Private ReadOnly server As Process

	Public Sub New()
		Dim free As New TcpListener(IPAddress.Loopback, 0)
		free.Start()
		Dim port As Integer = CType(free.LocalEndpoint, IPEndPoint).Port
		free.Stop()
		Dim start As New ProcessStartInfo("mono", "WhereIsServer.exe " & port)
		start.WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory
		start.UseShellExecute = False
		server = Process.Start(start)
		Dim tries As Integer = 0
		Do
			Try
				Dim probe As New TcpClient("127.0.0.1", port)
				probe.Close()
				Exit Do
			Catch ex As SocketException When tries < 300
				tries += 1
				Thread.Sleep(100)
			End Try
		Loop
		WebRequest.DefaultWebProxy = New WebProxy("127.0.0.1", port)
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		server.Kill()
	End Sub
End Class

<CollectionDefinition("StandIn")>
Public Class StandInCollection
	Implements ICollectionFixture(Of StandIn)
End Class
