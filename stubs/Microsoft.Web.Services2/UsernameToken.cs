// Replacement for WSE 2.0's UsernameToken (Microsoft.Web.Services2.Security.Tokens), which no
// registry serves: only the members that the WhereIs proxies call. Each request gets the user
// name, a fresh nonce and the creation time; with PasswordOption.SendNone the key is never written.
using System;
using System.Security.Cryptography;
using System.Xml;

namespace Microsoft.Web.Services2.Security.Tokens {
	public enum PasswordOption {
		SendNone,
	}

	public class UsernameToken {
		internal readonly string Id = "SecurityToken-" + Guid.NewGuid();
		internal readonly string Key;
		private readonly string userName;

		public UsernameToken(string userName, string password, PasswordOption passwordOption) {
			this.userName = userName;
			Key = password;
		}

		internal XmlElement GetXml(XmlDocument envelope) {
			XmlElement token = envelope.CreateElement("wsse", "UsernameToken", Security.WsseNamespace);
			XmlAttribute id = envelope.CreateAttribute("wsu", "Id", Security.WsuNamespace);
			id.Value = Id;
			token.Attributes.Append(id);
			byte[] nonce = new byte[16];
			using (RandomNumberGenerator random = RandomNumberGenerator.Create()) {
				random.GetBytes(nonce);
			}
			Append(token, "wsse", "Username", Security.WsseNamespace, userName);
			Append(token, "wsse", "Nonce", Security.WsseNamespace, Convert.ToBase64String(nonce));
			Append(token, "wsu", "Created", Security.WsuNamespace, XmlConvert.ToString(DateTime.UtcNow, XmlDateTimeSerializationMode.Utc));
			return token;
		}

		private static void Append(XmlElement parent, string prefix, string name, string ns, string text) {
			XmlElement element = parent.OwnerDocument.CreateElement(prefix, name, ns);
			element.InnerText = text;
			parent.AppendChild(element);
		}
	}
}
