/*
 * Client SOAP proxy for an IP lookup service, together with the XML-serializable types carried in
 * its messages. Each operation on WhereIs has a blocking form and a Begin/End pair. Every form
 * passes the operation name and an argument array to the base protocol, which sends a
 * document/literal request; the result is read from element zero of the returned array. The public
 * DBVersionHeaderValue field is shared state: operations marked with SoapHeader send whatever it
 * holds at call time as a header.
 */
namespace WhereIsService {
using System.Diagnostics;
using System.Xml.Serialization;
using System;
using System.Web.Services.Protocols;
using System.Web.Services;
using Microsoft.Web.Services2;

/// <summary>
/// Proxy class whose binding attribute fixes the namespace URI that every request and response
/// element below is qualified with.
/// </summary>
[System.Diagnostics.DebuggerStepThroughAttribute()]
[System.ComponentModel.DesignerCategoryAttribute("code")]
[System.Web.Services.WebServiceBindingAttribute(Name="WhereIsSoap", Namespace="http://dravitix.com/webservices/WhereIs/1.0")]
public class WhereIs : Microsoft.Web.Services2.WebServicesClientProtocol {
    /// <summary>
    /// Read by the SoapHeader attributes by name; renaming this field without changing those
    /// attribute strings would break header handling for four operations.
    /// </summary>
    public DBVersionHeader DBVersionHeaderValue;
    
    /// <summary>
    /// Only a default endpoint; callers can assign Url before any call to target another server.
    /// </summary>
    public WhereIs() {
        this.Url = "http://webservices.dravitix.com/WhereIs/WhereIs.asmx";
    }

    [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://dravitix.com/webservices/WhereIs/1.0/LookupFlag", RequestNamespace="http://dravitix.com/webservices/WhereIs/1.0", ResponseNamespace="http://dravitix.com/webservices/WhereIs/1.0", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
    public string LookupFlag(FlagSize size, string countryCode) {
        // The array order must match the operation's parameter order: size first, then
        // countryCode.
        object[] results = this.Invoke("LookupFlag", new object[] {
                    size,
                    countryCode});
        return ((string)(results[0]));
    }
    
    /// New begin/end versions of the method you can use to invoke without blocking system thread
    public System.IAsyncResult BeginLookupFlag(FlagSize size, string countryCode, System.AsyncCallback callback, object asyncState) {
        return this.BeginInvoke("LookupFlag", new object[] {
                    size,
                    countryCode}, callback, asyncState);
    }
    
    /// <summary>
    /// Pass the IAsyncResult from BeginLookupFlag; EndInvoke waits for completion and rethrows any
    /// fault from the call.
    /// </summary>
    public string EndLookupFlag(System.IAsyncResult asyncResult) {
        object[] results = this.EndInvoke(asyncResult);
        return ((string)(results[0]));
    }
    
    /// <summary>
    /// Unlike LookupFlag, this operation sends the DBVersionHeaderValue header with its request.
    /// </summary>
    [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://dravitix.com/webservices/WhereIs/1.0/LookupCountry", RequestNamespace="http://dravitix.com/webservices/WhereIs/1.0", ResponseNamespace="http://dravitix.com/webservices/WhereIs/1.0", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
    [System.Web.Services.Protocols.SoapHeaderAttribute("DBVersionHeaderValue")]
    public string LookupCountry(string ip) {
        object[] results = this.Invoke("LookupCountry", new object[] {
                    ip});
        return ((string)(results[0]));
    }
    
    /// New begin/end versions of the method you can use to invoke without blocking system thread
    public System.IAsyncResult BeginLookupCountry(string ip, System.AsyncCallback callback, object asyncState) {
        return this.BeginInvoke("LookupCountry", new object[] {
                    ip}, callback, asyncState);
    }
    
    public string EndLookupCountry(System.IAsyncResult asyncResult) {
        object[] results = this.EndInvoke(asyncResult);
        return ((string)(results[0]));
    }
    
    /// <summary>
    /// Takes a batch of addresses in one request and sends the DBVersionHeaderValue header with it.
    /// </summary>
    [System.Web.Services.Protocols.SoapHeaderAttribute("DBVersionHeaderValue")]
    [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://dravitix.com/webservices/WhereIs/1.0/LookupCountries", RequestNamespace="http://dravitix.com/webservices/WhereIs/1.0", ResponseNamespace="http://dravitix.com/webservices/WhereIs/1.0", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
    public string[] LookupCountries(string[] ips) {
        object[] results = this.Invoke("LookupCountries", new object[] {
                    ips});
        // The cast assumes the response element deserialized to a string array; a null response
        // gives null rather than an empty array.
        return ((string[])(results[0]));
    }
    
    /// New begin/end versions of the method you can use to invoke without blocking system thread
    public System.IAsyncResult BeginLookupCountries(string[] ips, System.AsyncCallback callback, object asyncState) {
        return this.BeginInvoke("LookupCountries", new object[] {
                    ips}, callback, asyncState);
    }
    
    public string[] EndLookupCountries(System.IAsyncResult asyncResult) {
        object[] results = this.EndInvoke(asyncResult);
        return ((string[])(results[0]));
    }
    
    /// <summary>
    /// Returns a structured FullInfo record in place of a single string, and also sends the
    /// DBVersionHeaderValue header.
    /// </summary>
    [System.Web.Services.Protocols.SoapHeaderAttribute("DBVersionHeaderValue")]
    [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://dravitix.com/webservices/WhereIs/1.0/LookupFullInfo", RequestNamespace="http://dravitix.com/webservices/WhereIs/1.0", ResponseNamespace="http://dravitix.com/webservices/WhereIs/1.0", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
    public FullInfo LookupFullInfo(string ip) {
        object[] results = this.Invoke("LookupFullInfo", new object[] {
                    ip});
        return ((FullInfo)(results[0]));
    }
    
    /// New begin/end versions of the method you can use to invoke without blocking system thread
    public System.IAsyncResult BeginLookupFullInfo(string ip, System.AsyncCallback callback, object asyncState) {
        return this.BeginInvoke("LookupFullInfo", new object[] {
                    ip}, callback, asyncState);
    }
    
    public FullInfo EndLookupFullInfo(System.IAsyncResult asyncResult) {
        object[] results = this.EndInvoke(asyncResult);
        return ((FullInfo)(results[0]));
    }
    
    /// <summary>
    /// Sends no header and takes no arguments; the return attribute means no array item is written
    /// as a nil element.
    /// </summary>
    [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://dravitix.com/webservices/WhereIs/1.0/GetAvailableDBVersions", RequestNamespace="http://dravitix.com/webservices/WhereIs/1.0", ResponseNamespace="http://dravitix.com/webservices/WhereIs/1.0", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
    [return: System.Xml.Serialization.XmlArrayItemAttribute(IsNullable=false)]
    public DBVersion[] GetAvailableDBVersions() {
        object[] results = this.Invoke("GetAvailableDBVersions", new object[0]);
        return ((DBVersion[])(results[0]));
    }
    
    /// New begin/end versions of the method you can use to invoke without blocking system thread
    public System.IAsyncResult BeginGetAvailableDBVersions(System.AsyncCallback callback, object asyncState) {
        return this.BeginInvoke("GetAvailableDBVersions", new object[0], callback, asyncState);
    }
    
    public DBVersion[] EndGetAvailableDBVersions(System.IAsyncResult asyncResult) {
        object[] results = this.EndInvoke(asyncResult);
        return ((DBVersion[])(results[0]));
    }
    
    /// <summary>
    /// Takes no arguments and sends no header, so DBVersionHeaderValue has no effect on this call.
    /// </summary>
    [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://dravitix.com/webservices/WhereIs/1.0/GetAllCountryNameList", RequestNamespace="http://dravitix.com/webservices/WhereIs/1.0", ResponseNamespace="http://dravitix.com/webservices/WhereIs/1.0", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
    public Country[] GetAllCountryNameList() {
        object[] results = this.Invoke("GetAllCountryNameList", new object[0]);
        return ((Country[])(results[0]));
    }
    
    /// New begin/end versions of the method you can use to invoke without blocking system thread
    public System.IAsyncResult BeginGetAllCountryNameList(System.AsyncCallback callback, object asyncState) {
        return this.BeginInvoke("GetAllCountryNameList", new object[0], callback, asyncState);
    }
    
    public Country[] EndGetAllCountryNameList(System.IAsyncResult asyncResult) {
        object[] results = this.EndInvoke(asyncResult);
        return ((Country[])(results[0]));
    }
    
    /// <summary>
    /// Sends the DBVersionHeaderValue header along with the format and an integer previousVersion,
    /// in that order in the argument array.
    /// </summary>
    [System.Web.Services.Protocols.SoapHeaderAttribute("DBVersionHeaderValue")]
    [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://dravitix.com/webservices/WhereIs/1.0/GetAllRecords", RequestNamespace="http://dravitix.com/webservices/WhereIs/1.0", ResponseNamespace="http://dravitix.com/webservices/WhereIs/1.0", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
    public string GetAllRecords(DatabaseFormat format, int previousVersion) {
        object[] results = this.Invoke("GetAllRecords", new object[] {
                    format,
                    previousVersion});
        return ((string)(results[0]));
    }
    
    /// New begin/end versions of the method you can use to invoke without blocking system thread
    public System.IAsyncResult BeginGetAllRecords(DatabaseFormat format, int previousVersion, System.AsyncCallback callback, object asyncState) {
        return this.BeginInvoke("GetAllRecords", new object[] {
                    format,
                    previousVersion}, callback, asyncState);
    }
    
    public string EndGetAllRecords(System.IAsyncResult asyncResult) {
        object[] results = this.EndInvoke(asyncResult);
        return ((string)(results[0]));
    }
}

/// <summary>
/// Header type whose single value is attached to requests through WhereIs.DBVersionHeaderValue; its
/// XML root lives in the service namespace.
/// </summary>
[System.Xml.Serialization.XmlTypeAttribute(Namespace="http://dravitix.com/webservices/WhereIs/1.0")]
[System.Xml.Serialization.XmlRootAttribute(Namespace="http://dravitix.com/webservices/WhereIs/1.0", IsNullable=false)]
public class DBVersionHeader : System.Web.Services.Protocols.SoapHeader {
    public int verid;
}

/// <summary>
/// XmlSerializer writes enum member names, not the numbers, so the values below matter only inside
/// the process; for example, default(FlagSize) is Small_18x12, because its value is 0.
/// </summary>
[System.Xml.Serialization.XmlTypeAttribute(Namespace="http://dravitix.com/webservices/WhereIs/1.0")]
public enum FlagSize {
    Large_25x15 = 1,
    Small_18x12 = 0,
}

/// <summary>
/// Values are implicit: Binary is 0 and TabSeparated is 1, so default(DatabaseFormat) is Binary.
/// </summary>
[System.Xml.Serialization.XmlTypeAttribute(Namespace="http://dravitix.com/webservices/WhereIs/1.0")]
public enum DatabaseFormat {
    Binary,
    TabSeparated,
}

/// <summary>
/// Entry of the list returned by GetAllCountryNameList; all four fields are strings, Number
/// included.
/// </summary>
[System.Xml.Serialization.XmlTypeAttribute(Namespace="http://dravitix.com/webservices/WhereIs/1.0")]
public class Country {
    public string Code;
    public string Code3;
    public string Number;
    public string Name;
}

/// <summary>
/// Item of the array returned by GetAvailableDBVersions; public fields are mapped to XML elements
/// of the same names.
/// </summary>
[System.Xml.Serialization.XmlTypeAttribute(Namespace="http://dravitix.com/webservices/WhereIs/1.0")]
public class DBVersion {
    
    public int id;
    
    public System.DateTime downloadDate;
    
    public string info;
    
    public string md5hash;
}

/// <summary>
/// Result of LookupFullInfo; the double and int fields are value types, so an element missing from
/// the response leaves them at 0.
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
}
