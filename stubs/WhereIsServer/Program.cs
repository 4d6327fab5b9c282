// Stand-in for the WhereIs web service, which can't be reached from here: a small SOAP 1.1
// document/literal server on a loopback port, answering .../WhereIs/WhereIs.asmx for any host name
// (clients reach it through http_proxy). Sign-in is a plain stand-in: any user and key are
// accepted, but a request without the WS-Security user name and body signature is refused.
using System;
using System.IO;
using System.Net;
using System.Security.Cryptography;
using System.Security.Cryptography.Xml;
using System.Text;
using System.Threading;
using System.Xml;

namespace WhereIsServer {
	internal class Program {
		internal const string Soap = "http://schemas.xmlsoap.org/soap/envelope/";
		internal const string Service = "http://dravitix.com/webservices/WhereIs/1.0";
		private const string Wsse = "http://docs.oasis-open.org/wss/2004/01/oasis-200401-wss-wssecurity-secext-1.0.xsd";

		private static Lookups lookups;

		private static void Main(string[] args) {
			int port = int.Parse(args[0]);
			lookups = new Lookups(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "databases"));
			HttpListener listener = new HttpListener();
			listener.Prefixes.Add("http://*:" + port + "/");
			listener.Start();
			Console.WriteLine("WhereIs stand-in listening on port " + port);
			while (true) {
				HttpListenerContext context = listener.GetContext();
				ThreadPool.QueueUserWorkItem(delegate { Handle(context); });
			}
		}

		private static void Handle(HttpListenerContext context) {
			HttpListenerResponse response = context.Response;
			try {
				// Links handed out point at the host the client asked for, so they come back here.
				string site = "http://" + context.Request.UserHostName + "/WhereIs/";
				string path = context.Request.Url.AbsolutePath;
				if (context.Request.HttpMethod == "POST") {
					Answer(context.Request.InputStream, response, site);
				}
				else if (path.StartsWith("/WhereIs/flags/")) {
					lookups.WriteFlag(path.Substring("/WhereIs/flags/".Length), response);
				}
				else if (path.StartsWith("/WhereIs/records/")) {
					lookups.WriteRecords(path.Substring("/WhereIs/records/".Length), response);
				}
				else {
					response.StatusCode = 404;
				}
				response.Close();
			}
			catch (Exception ex) {
				// a link that names nothing here, or a client that went away
				Console.WriteLine(ex.Message);
				response.Abort();
			}
		}

		private static void Answer(Stream input, HttpListenerResponse response, string site) {
			XmlDocument request = new XmlDocument();
			request.PreserveWhitespace = true;
			request.Load(input);
			XmlNamespaceManager ns = new XmlNamespaceManager(request.NameTable);
			ns.AddNamespace("soap", Soap);
			ns.AddNamespace("wsse", Wsse);
			ns.AddNamespace("ds", SignedXml.XmlDsigNamespaceUrl);
			ns.AddNamespace("w", Service);
			MemoryStream output;
			try {
				output = Envelope(delegate(XmlWriter writer) {
					XmlElement body = (XmlElement)request.SelectSingleNode("/soap:Envelope/soap:Body", ns);
					XmlElement call = FirstElement(body);
					XmlNode user = request.SelectSingleNode("/soap:Envelope/soap:Header/wsse:Security/wsse:UsernameToken/wsse:Username", ns);
					XmlNode digest = request.SelectSingleNode("/soap:Envelope/soap:Header/wsse:Security/ds:Signature/ds:SignedInfo/ds:Reference/ds:DigestValue", ns);
					if (user == null || user.InnerText.Length == 0 || digest == null || digest.InnerText != BodyDigest(body)) {
						throw new Fault("The request carries no WS-Security user name and body signature");
					}
					Console.WriteLine(user.InnerText + " " + call.LocalName);
					XmlNode verid = request.SelectSingleNode("/soap:Envelope/soap:Header/w:DBVersionHeader/w:verid", ns);
					Database database = lookups.Select(verid == null ? (int?)null : int.Parse(verid.InnerText));
					writer.WriteStartElement(call.LocalName + "Response", Service);
					writer.WriteStartElement(call.LocalName + "Result");
					lookups.Call(call, database, site, writer);
				});
			}
			catch (Fault fault) {
				output = Envelope(delegate(XmlWriter writer) {
					writer.WriteStartElement("soap", "Fault", Soap);
					writer.WriteElementString("faultcode", "soap:Client");
					writer.WriteElementString("faultstring", fault.Message);
				});
				response.StatusCode = 500;
			}
			response.ContentType = "text/xml; charset=utf-8";
			response.OutputStream.Write(output.GetBuffer(), 0, (int)output.Length);
		}

		// A SOAP envelope whose body holds what write writes; open elements are closed at the end.
		private static MemoryStream Envelope(Action<XmlWriter> write) {
			MemoryStream output = new MemoryStream();
			XmlWriter writer = XmlWriter.Create(output, new XmlWriterSettings { Encoding = new UTF8Encoding(false) });
			writer.WriteStartElement("soap", "Envelope", Soap);
			writer.WriteStartElement("soap", "Body", Soap);
			write(writer);
			writer.WriteEndDocument();
			writer.Close();
			return output;
		}

		internal static XmlElement FirstElement(XmlNode parent) {
			foreach (XmlNode node in parent.ChildNodes) {
				if (node is XmlElement) {
					return (XmlElement)node;
				}
			}
			throw new Fault("The SOAP body holds no call");
		}

		// SHA-1 of the body in exclusive canonical form, as the signature's reference names it.
		private static string BodyDigest(XmlElement body) {
			XmlDocument copy = new XmlDocument();
			copy.PreserveWhitespace = true;
			copy.AppendChild(copy.ImportNode(body, true));
			XmlDsigExcC14NTransform transform = new XmlDsigExcC14NTransform();
			transform.LoadInput(copy);
			using (SHA1 sha1 = SHA1.Create()) {
				return Convert.ToBase64String(sha1.ComputeHash((Stream)transform.GetOutput(typeof(Stream))));
			}
		}
	}

	internal class Fault : Exception {
		public Fault(string message) : base(message) {
		}
	}
}
