/*
 * Wraps a SOAP geolocation service in a client proxy. The constructors reject missing credentials,
 * store them, set the endpoint and then call Init, which attaches a WSE username token and a body
 * signature to the proxy's request context. Each remote operation has a blocking method and a
 * Begin/End pair, and each passes its arguments in order to Invoke or BeginInvoke under the
 * operation name, then casts the first reply element to the declared type. LookupFlagImage chains
 * LookupFlag with a plain HTTP download. The classes after the proxy are the XML-serialized shapes
 * that the operations and the version header send and receive.
 */
#pragma warning disable 1591

namespace Jalbevo.WebServices.WhereIs {
    using System.Diagnostics;
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System;
    using Microsoft.Web.Services2;
    using Microsoft.Web.Services2.Security;
    using Microsoft.Web.Services2.Security.Tokens;
    using System.Drawing;
    using System.Net;
    using System.ComponentModel;
    
    
    /// <summary>
    /// WebServiceBinding names the binding and namespace that the SoapDocumentMethod attributes
    /// below belong to. The WSE base class is what turns the token and signature placed in
    /// RequestSoapContext into security headers on outgoing messages.
    /// </summary>
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="WhereIsSoap", Namespace="http://dravitix.com/webservices/WhereIs/1.0")]
    public class WhereIsProxy : Microsoft.Web.Services2.WebServicesClientProtocol {
        
        /// <summary>
        /// Read only by Init, so it has to be assigned before Init runs.
        /// </summary>
        private string _userName;
        
        /// <summary>
        /// Used as the token's password and so as the key material for the signature; Init never
        /// sends it as text.
        /// </summary>
        private string _accessKey;
        
        /// <summary>
        /// The three lookups marked with SoapHeaderAttribute naming this field send its single
        /// verid value as a SOAP header. LookupFlag, GetAvailableDBVersions and
        /// GetAllCountryNameList never send it.
        /// </summary>
        public DBVersionHeader DBVersionHeaderValue;
        
        public WhereIsProxy (string userName, string accessKey)
        {
        	// Both an empty string and null throw ArgumentNullException, so callers see the same
        	// exception type for either case.
        	if (userName == string.Empty || userName == null ) {
        		throw new ArgumentNullException("userName");
			}
        	if (accessKey == string.Empty || accessKey == null ) {
        		throw new ArgumentNullException("accessKey");
			}
			
			_userName = userName;
			_accessKey = accessKey;			
			// Default endpoint; use the three-argument constructor to point the proxy elsewhere.
			this.Url = "http://webservices.dravitix.com/WhereIs/WhereIs.asmx";
			// Init must come last because it builds the token from the two fields assigned just
			// above.
			Init();			
		}
		
        public WhereIsProxy (string userName, string accessKey, string url)
        {
        	if (userName == string.Empty || userName == null ) {
        		throw new ArgumentNullException("userName");
			}
        	if (accessKey == string.Empty || accessKey == null ) {
        		throw new ArgumentNullException("accessKey");
			}
			// The url is checked only for null or empty, so a malformed address fails later, when
			// a call is made.
			if (url == string.Empty || url == null ) {
        		throw new ArgumentNullException("url");
			}
			
			_userName = userName;
			_accessKey = accessKey;			
			this.Url = url;
			Init();			
		}		
		
		internal void Init()
		{
			// SendNone keeps the access key out of the message. Only the user name travels, and
			// the key acts as the shared secret behind the signature.
			UsernameToken token = new UsernameToken(_userName, _accessKey, PasswordOption.SendNone);
			this.RequestSoapContext.Security.Tokens.Add(token);
			// Signing with the token's key lets the receiver check that the signed parts were not
			// altered.
			MessageSignature sig = new MessageSignature(token);
			// This is an assignment, not an OR, so the signed parts become the SOAP body flag
			// alone.
			sig.SignatureOptions =  SignatureOptions.IncludeSoapBody;
			this.RequestSoapContext.Security.Elements.Add(sig);
		}
        
        /// <summary>
        /// The name given to Invoke must match this method's name, because the protocol reads the
        /// SOAP action and namespaces from this attribute through that name. LookupFlagImage treats
        /// the returned string as an absolute URI.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://dravitix.com/webservices/WhereIs/1.0/LookupFlag", RequestNamespace="http://dravitix.com/webservices/WhereIs/1.0", ResponseNamespace="http://dravitix.com/webservices/WhereIs/1.0", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string LookupFlag(FlagSize size, string countryCode) {
            if (countryCode == string.Empty || countryCode == null ) {
                throw new System.ArgumentNullException("countryCode");
            }
            object[] results = this.Invoke("LookupFlag", new object[] {
                        size,
                        countryCode});
            return ((string)(results[0]));
        }
        
        /// <summary>
        /// The argument is checked here, before anything is sent, so a bad code throws at Begin
        /// rather than later at End.
        /// </summary>
        public System.IAsyncResult BeginLookupFlag(FlagSize size, string countryCode, System.AsyncCallback callback, object asyncState) {
            if (countryCode == string.Empty || countryCode == null ) {
                throw new System.ArgumentNullException("countryCode");
            }
            return this.BeginInvoke("LookupFlag", new object[] {
                        size,
                        countryCode}, callback, asyncState);
        }
        
        /// <summary>
        /// Pass the IAsyncResult from BeginLookupFlag; a failed call surfaces its exception here.
        /// </summary>
        public string EndLookupFlag(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((string)(results[0]));
        }
        
        /// <summary>
        /// Makes two round trips: a SOAP call for the location, then a GET of that location.
        /// </summary>
        public System.Drawing.Image LookupFlagImage(FlagSize size, string countryCode) {
            if (countryCode == string.Empty || countryCode == null ) {
                throw new System.ArgumentNullException("countryCode");
            }
            // The Uri constructor throws UriFormatException if the reply is not an absolute URI.
            Uri uri = new Uri(LookupFlag(size, countryCode));
            // WebRequest.Create chooses the request type from the URI scheme, so an http reply
            // gives an HTTP request.
            WebRequest req = System.Net.WebRequest.Create(uri);
            // The response body must be an image format that GDI+ can decode, or FromStream
            // throws. The image keeps its own copy of the body, so the response can be closed.
            using (WebResponse resp = req.GetResponse())
            using (System.IO.Stream body = resp.GetResponseStream()) {
                // The whole body is read into memory before decoding, so the size of the flag file
                // sets the memory used.
                System.IO.MemoryStream copy = new System.IO.MemoryStream();
                body.CopyTo(copy);
                return System.Drawing.Image.FromStream(copy);
            }
        }
              
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://dravitix.com/webservices/WhereIs/1.0/LookupCountry", RequestNamespace="http://dravitix.com/webservices/WhereIs/1.0", ResponseNamespace="http://dravitix.com/webservices/WhereIs/1.0", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.Protocols.SoapHeaderAttribute("DBVersionHeaderValue")]
        public string LookupCountry(string ip) {
            
            // A null or empty address throws here, before any network traffic.
            if (ip == string.Empty || ip == null ) {
                throw new System.ArgumentNullException("ip");
            }
            
            object[] results = this.Invoke("LookupCountry", new object[] {
                        ip});
            return ((string)(results[0]));
        }
        
        public System.IAsyncResult BeginLookupCountry(string ip, System.AsyncCallback callback, object asyncState) {
            if (ip == string.Empty || ip == null ) {
                throw new System.ArgumentNullException("ip");
            }
            return this.BeginInvoke("LookupCountry", new object[] {
                        ip}, callback, asyncState);
        }
        
        public string EndLookupCountry(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((string)(results[0]));
        }
              
        [System.Web.Services.Protocols.SoapHeaderAttribute("DBVersionHeaderValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://dravitix.com/webservices/WhereIs/1.0/LookupCountries", RequestNamespace="http://dravitix.com/webservices/WhereIs/1.0", ResponseNamespace="http://dravitix.com/webservices/WhereIs/1.0", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string[] LookupCountries(string[] ips) {
            // A null array and a null or empty element throw different parameter names, "ips" and
            // "ip". An empty array passes and is sent as is.
            if (ips == null) {
                throw new System.ArgumentNullException("ips");
            }
            // Stops at the first bad element, so a batch with one bad entry sends nothing.
            for (int i = 0; i < ips.Length; i++) {
            if (ips[i] == string.Empty || ips[i] == null ) {
                throw new System.ArgumentNullException("ip");
            }
            }

            object[] results = this.Invoke("LookupCountries", new object[] {
                        ips});
            return ((string[])(results[0]));
        }
        
        /// <summary>
        /// The same checks run here as in LookupCountries, so invalid input fails synchronously.
        /// </summary>
        public System.IAsyncResult BeginLookupCountries(string[] ips, System.AsyncCallback callback, object asyncState) {
            if (ips == null) {
                throw new System.ArgumentNullException("ips");
            }
            for (int i = 0; i < ips.Length; i++) {
            if (ips[i] == string.Empty || ips[i] == null ) {
                throw new System.ArgumentNullException("ip");
            }
            }            
            return this.BeginInvoke("LookupCountries", new object[] {
                        ips}, callback, asyncState);
        }
        
        public string[] EndLookupCountries(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((string[])(results[0]));
        }

        /// <summary>
        /// The reply deserializes into FullInfo. Fields whose elements are absent keep their
        /// defaults of null or 0.
        /// </summary>
        [System.Web.Services.Protocols.SoapHeaderAttribute("DBVersionHeaderValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://dravitix.com/webservices/WhereIs/1.0/LookupFullInfo", RequestNamespace="http://dravitix.com/webservices/WhereIs/1.0", ResponseNamespace="http://dravitix.com/webservices/WhereIs/1.0", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public FullInfo LookupFullInfo(string ip) {
            
            if (ip == string.Empty || ip == null ) {
                throw new System.ArgumentNullException("ip");
            }
            
            object[] results = this.Invoke("LookupFullInfo", new object[] {
                        ip});
            return ((FullInfo)(results[0]));
        }
        
        public System.IAsyncResult BeginLookupFullInfo(string ip, System.AsyncCallback callback, object asyncState) {
            if (ip == string.Empty || ip == null ) {
                throw new System.ArgumentNullException("ip");
            }

            return this.BeginInvoke("LookupFullInfo", new object[] {
                        ip}, callback, asyncState);
        }
        
        public FullInfo EndLookupFullInfo(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((FullInfo)(results[0]));
        }               
        /// <summary>
        /// IsNullable=false on the array items means null entries are not written as nil elements.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://dravitix.com/webservices/WhereIs/1.0/GetAvailableDBVersions", RequestNamespace="http://dravitix.com/webservices/WhereIs/1.0", ResponseNamespace="http://dravitix.com/webservices/WhereIs/1.0", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlArrayItemAttribute(IsNullable=false)]
        public DBVersion[] GetAvailableDBVersions() {
            // The operation takes no parameters, but Invoke still needs an array, hence the empty
            // one.
            object[] results = this.Invoke("GetAvailableDBVersions", new object[0]);
            return ((DBVersion[])(results[0]));
        }
        
        public System.IAsyncResult BeginGetAvailableDBVersions(System.AsyncCallback callback, object asyncState) {
            // As in the synchronous form, the empty array stands for no parameters.
            return this.BeginInvoke("GetAvailableDBVersions", new object[0], callback, asyncState);
        }
        
        public DBVersion[] EndGetAvailableDBVersions(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((DBVersion[])(results[0]));
        }
        
        /// <summary>
        /// Returns the whole country list in one reply; no filter argument exists.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://dravitix.com/webservices/WhereIs/1.0/GetAllCountryNameList", RequestNamespace="http://dravitix.com/webservices/WhereIs/1.0", ResponseNamespace="http://dravitix.com/webservices/WhereIs/1.0", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public Country[] GetAllCountryNameList() {
            object[] results = this.Invoke("GetAllCountryNameList", new object[0]);
            return ((Country[])(results[0]));
        }
        
        public System.IAsyncResult BeginGetAllCountryNameList(System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("GetAllCountryNameList", new object[0], callback, asyncState);
        }
        
        public Country[] EndGetAllCountryNameList(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((Country[])(results[0]));
        }
    }
    
    /// <summary>
    /// XmlSerializer writes enum members by name, so renaming one changes the value sent on the
    /// wire.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://dravitix.com/webservices/WhereIs/1.0")]
    public enum FlagSize {
        
        Small_18x12,
        
        Large_25x15,
    }
    
    /// <summary>
    /// XmlSerializer maps the public fields to elements by name, so renaming a field breaks
    /// deserialization.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://dravitix.com/webservices/WhereIs/1.0")]
    public class DBVersion {
        
        public int id;
        
        public System.DateTime downloadDate;
        
        public string info;
        
        /// <summary>
        /// Carried as a string exactly as the service sends it; nothing here computes or checks it.
        /// </summary>
        public string md5hash;
    }
    
    /// <summary>
    /// Shape of each element of GetAllCountryNameList's result, mapped by field name like
    /// DBVersion.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://dravitix.com/webservices/WhereIs/1.0")]
    public class Country {

        public string Code;

        public string Code3;

        public string Number;

        public string Name;
    }
    
    /// <summary>
    /// Reply shape of LookupFullInfo. Missing numeric elements leave the double and int fields at
    /// 0, which a caller cannot tell apart from a real zero.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://dravitix.com/webservices/WhereIs/1.0")]
    public class FullInfo {
        
        public string countryCode;
        
        public string countryCode3;
        
        public string countryName;
        
        public string regionCode;
        
        public string regionName;
        
        public string city;
        
        public string postalCode;
        
        public double latitude;
        
        public double longitude;
        
        public int dmaCode;
        
        public int areaCode;
    }
    
    /// <summary>
    /// Deriving from SoapHeader is what lets SoapHeaderAttribute bind DBVersionHeaderValue. XmlRoot
    /// puts the header element in the service namespace.
    /// </summary>
    [System.Xml.Serialization.XmlRootAttribute(Namespace="http://dravitix.com/webservices/WhereIs/1.0", IsNullable=false)]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://dravitix.com/webservices/WhereIs/1.0")]
    public class DBVersionHeader : System.Web.Services.Protocols.SoapHeader {
        
        /// <summary>
        /// The only value in the header. An unset instance still sends 0.
        /// </summary>
        public int verid;
    }
}
#pragma warning restore 1591
