// Replacement for WSE 2.0's WS-Security classes (Microsoft.Web.Services2.Security), which no
// registry serves: only the members that the WhereIs proxies call. Secure writes the header
// wsse:Security with each UsernameToken and, for each MessageSignature, an XML signature
// (HMAC-SHA1, keyed from the token's key) of the SOAP body as sent.
using System;
using System.Collections.Generic;
using System.Security.Cryptography;
using System.Security.Cryptography.Xml;
using System.Text;
using System.Xml;
using Microsoft.Web.Services2.Security.Tokens;

namespace Microsoft.Web.Services2.Security {
	/// <summary>
	/// Only IncludeSoapBody exists in this stub, while WSE's SignatureOptions also has flags for
	/// other message parts.
	/// </summary>
	public enum SignatureOptions {
		IncludeSoapBody,
	}

	public class MessageSignature {
		private readonly UsernameToken token;

		public MessageSignature(UsernameToken token) {
			this.token = token;
		}

		/// <summary>
		/// This stub never reads the field, so the SOAP body is signed whatever it holds, whereas
		/// in WSE the options choose which message parts the signature covers.
		/// </summary>
		public SignatureOptions SignatureOptions;

		internal XmlElement GetXml(XmlDocument envelope, string bodyId) {
			IdSignedXml signed = new IdSignedXml(envelope);
			signed.SignedInfo.CanonicalizationMethod = SignedXml.XmlDsigExcC14NTransformUrl;
			Reference reference = new Reference("#" + bodyId);
			reference.DigestMethod = SignedXml.XmlDsigSHA1Url;
			reference.AddTransform(new XmlDsigExcC14NTransform());
			signed.AddReference(reference);
			XmlElement tokenReference = envelope.CreateElement("wsse", "SecurityTokenReference", Security.WsseNamespace);
			XmlElement uri = envelope.CreateElement("wsse", "Reference", Security.WsseNamespace);
			uri.SetAttribute("URI", "#" + token.Id);
			tokenReference.AppendChild(uri);
			signed.KeyInfo.AddClause(new KeyInfoNode(tokenReference));
			using (HMACSHA1 key = new HMACSHA1(Encoding.UTF8.GetBytes(token.Key))) {
				signed.ComputeSignature(key);
			}
			return (XmlElement)envelope.ImportNode(signed.GetXml(), true);
		}

		// Finds the element that a reference names by its wsu:Id.
		private class IdSignedXml : SignedXml {
			public IdSignedXml(XmlDocument document) : base(document) {
			}

			public override XmlElement GetIdElement(XmlDocument document, string idValue) {
				foreach (XmlElement element in document.GetElementsByTagName("*")) {
					if (element.GetAttribute("Id", Security.WsuNamespace) == idValue) {
						return element;
					}
				}
				return base.GetIdElement(document, idValue);
			}
		}
	}

	public class Security {
		internal const string WsseNamespace = "http://docs.oasis-open.org/wss/2004/01/oasis-200401-wss-wssecurity-secext-1.0.xsd";
		internal const string WsuNamespace = "http://docs.oasis-open.org/wss/2004/01/oasis-200401-wss-wssecurity-utility-1.0.xsd";

		public readonly List<UsernameToken> Tokens = new List<UsernameToken>();

		/// <summary>
		/// This stub holds only signatures here, while WSE's collection also takes other security
		/// elements, such as encrypted data.
		/// </summary>
		public readonly List<MessageSignature> Elements = new List<MessageSignature>();

		internal void Secure(XmlDocument envelope) {
			XmlElement root = envelope.DocumentElement;
			string soap = root.NamespaceURI;
			XmlElement body = (XmlElement)root.GetElementsByTagName("Body", soap)[0];
			XmlElement header = (XmlElement)root.GetElementsByTagName("Header", soap)[0];
			if (header == null) {
				header = envelope.CreateElement(root.Prefix, "Header", soap);
				root.InsertBefore(header, body);
			}
			XmlElement security = envelope.CreateElement("wsse", "Security", WsseNamespace);
			XmlAttribute mustUnderstand = envelope.CreateAttribute(root.Prefix, "mustUnderstand", soap);
			mustUnderstand.Value = "1";
			security.Attributes.Append(mustUnderstand);
			header.AppendChild(security);
			foreach (UsernameToken token in Tokens) {
				security.AppendChild(token.GetXml(envelope));
			}
			if (Elements.Count == 0) {
				return;
			}
			string bodyId = "Id-" + Guid.NewGuid();
			XmlAttribute id = envelope.CreateAttribute("wsu", "Id", WsuNamespace);
			id.Value = bodyId;
			body.Attributes.Append(id);
			foreach (MessageSignature signature in Elements) {
				security.AppendChild(signature.GetXml(envelope, bodyId));
			}
		}
	}
}
