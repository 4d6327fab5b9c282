/*
 * Starts the WhereIs server as a child process on a free loopback port, waits until it accepts
 * connections, and routes this process's web requests through it. xUnit shares one instance across
 * every class in the StandIn collection, then disposes it, which kills the server.
 */
using System;
using System.Diagnostics;
using System.Net;
using System.Net.Sockets;
using System.Threading;
using System.Windows.Forms;
using Xunit;

namespace Clients.Tests {
	// Starts the WhereIs stand-in on a free loopback port and points this process's web requests
	// at it, as http_proxy does for the programs.
	public class StandIn : IDisposable {
		public readonly int Port;
		private readonly Process server;

		public StandIn() {
			// Binding port 0 lets the system choose a free port, which is read and released for
			// the server.
			TcpListener free = new TcpListener(IPAddress.Loopback, 0);
			free.Start();
			Port = ((IPEndPoint)free.LocalEndpoint).Port;
			free.Stop();
			ProcessStartInfo start = new ProcessStartInfo("mono", "WhereIsServer.exe " + Port);
			start.WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory;
			start.UseShellExecute = false;
			server = Process.Start(start);
			// Polls every 100 ms, and the last SocketException is rethrown after 301 failed
			// attempts, about 30 seconds.
			for (int i = 0; ; i++) {
				try {
					new TcpClient("127.0.0.1", Port).Close();
					break;
				}
				catch (SocketException) {
					if (i == 300) {
						throw;
					}
					Thread.Sleep(100);
				}
			}
			WebRequest.DefaultWebProxy = new WebProxy("127.0.0.1", Port);
		}

		public void Dispose() {
			server.Kill();
		}

		public static T Find<T>(Form form, string name) where T : Control {
			return (T)form.Controls.Find(name, true)[0];
		}
	}

	[CollectionDefinition("StandIn")]
	public class StandInCollection : ICollectionFixture<StandIn> {
	}
}
