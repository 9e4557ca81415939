// The directory-search (IcsUda) SOAP proxy that UdaServiceWrapper wraps; absent from the first commit,
// written from the wrapper classes, which reach its types by name and its fields by reflection.
// Document/literal: each operation sends its request element and receives its response element.
namespace JalteVio.UdaService4 {
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using JalteVio.UdaServiceWrapper;

    [System.Web.Services.WebServiceBindingAttribute(Name="IcsUdaServiceSoap", Namespace=IcsUdaService.Ns)]
    public partial class IcsUdaService : SoapHttpClientProtocol {

        /// <summary>
        /// Ns is the binding namespace, the XML type namespace and the start of each SOAPAction, so
        /// the action for searchByFullName is urn:IcsUda/searchByFullName, and changing Ns changes
        /// every request element and action header.
        /// </summary>
        internal const string Ns = "urn:IcsUda";

        public IcsUdaService() {
            // The constructor only sets this default address, and Invoke posts to whatever Url
            // holds at call time, so reaching another server needs Url assigned before the first
            // call.
            this.Url = "http://localhost/services/Ics/7.0/IcsUda";
        }

        /// <summary>
        /// Bare style makes the request object itself the body element, named
        /// searchByFullNameRequest in Ns, rather than a wrapper named after the method; the two
        /// operations below follow the same pattern.
        /// </summary>
        [SoapDocumentMethod(Ns + "/searchByFullName", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Bare)]
        [return: XmlElement("searchByFullNameResponse", Namespace=Ns)]
        public searchByFullNameResponse searchByFullName([XmlElement("searchByFullNameRequest", Namespace=Ns)] searchByFullNameRequest request) {
            // Element 0 is the deserialized response element, and a reply of another type makes
            // the cast throw InvalidCastException; a SOAP fault is thrown from Invoke before the
            // cast is reached.
            return (searchByFullNameResponse)this.Invoke("searchByFullName", new object[] { request })[0];
        }

        [SoapDocumentMethod(Ns + "/getNextResults", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Bare)]
        [return: XmlElement("getNextResultsResponse", Namespace=Ns)]
        public getNextResultsResponse getNextResults([XmlElement("getNextResultsRequest", Namespace=Ns)] getNextResultsRequest request) {
            // The request carries only fwSessionId and searchId, so which search it continues
            // rests entirely on those two strings.
            return (getNextResultsResponse)this.Invoke("getNextResults", new object[] { request })[0];
        }

        [SoapDocumentMethod(Ns + "/stopSearch", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Bare)]
        [return: XmlElement("stopSearchResponse", Namespace=Ns)]
        public stopSearchResponse stopSearch([XmlElement("stopSearchRequest", Namespace=Ns)] stopSearchRequest request) {
            // The response carries stopped in addition to the resultCode and comment inherited
            // from Result.
            return (stopSearchResponse)this.Invoke("stopSearch", new object[] { request })[0];
        }
    }

    [XmlType(Namespace=IcsUdaService.Ns)]
    public partial class searchByFullNameRequest {
        private string fwSessionIdField;
        private string[] directoriesField;
        private string fullNameField;
        /// <summary>
        /// A null array leaves its element out of the request, while an empty array writes an empty
        /// wrapper element.
        /// </summary>
        private Attribute[] attributesField;
        private Attribute[] mandatoryAttributesField;
        private string searchIdField;

        public string fwSessionId { get { return fwSessionIdField; } set { fwSessionIdField = value; } }
        [XmlArrayItem("directory")]
        public string[] directories { get { return directoriesField; } set { directoriesField = value; } }
        public string fullName { get { return fullNameField; } set { fullNameField = value; } }
        [XmlArrayItem("attribute")]
        public Attribute[] attributes { get { return attributesField; } set { attributesField = value; } }
        [XmlArrayItem("attribute")]
        public Attribute[] mandatoryAttributes { get { return mandatoryAttributesField; } set { mandatoryAttributesField = value; } }
        public string searchId { get { return searchIdField; } set { searchIdField = value; } }
    }

    [XmlType(Namespace=IcsUdaService.Ns)]
    public partial class getNextResultsRequest {
        private string fwSessionIdField;
        private string searchIdField;

        public string fwSessionId { get { return fwSessionIdField; } set { fwSessionIdField = value; } }
        public string searchId { get { return searchIdField; } set { searchIdField = value; } }
    }

    [XmlType(Namespace=IcsUdaService.Ns)]
    public partial class stopSearchRequest {
        private string fwSessionIdField;
        private string searchIdField;

        public string fwSessionId { get { return fwSessionIdField; } set { fwSessionIdField = value; } }
        public string searchId { get { return searchIdField; } set { searchIdField = value; } }
    }

    /// <summary>
    /// The outcome every response carries. UdaServiceWrapper.Result reaches these as public fields.
    /// </summary>
    [XmlType(Namespace=IcsUdaService.Ns)]
    [XmlInclude(typeof(searchByFullNameResponse)), XmlInclude(typeof(getNextResultsResponse)), XmlInclude(typeof(stopSearchResponse))]
    public partial class Result {
        /// <summary>
        /// These public fields carry the Field suffix, but XmlElement keeps the wire names
        /// resultCode and comment, so renaming the fields leaves the XML unchanged.
        /// </summary>
        [XmlElement("resultCode")]
        public ResultCode resultCodeField;
        [XmlElement("comment")]
        public string commentField;
    }

    [XmlType(Namespace=IcsUdaService.Ns)]
    public partial class searchByFullNameResponse : Result {
    }

    [XmlType(Namespace=IcsUdaService.Ns)]
    public partial class getNextResultsResponse : Result {
        /// <summary>
        /// This SearchResultCode is separate from the ResultCode every Result carries, so one
        /// response holds two codes.
        /// </summary>
        private SearchResultCode statusField;
        private SearchResult[] resultsField;

        public SearchResultCode status { get { return statusField; } set { statusField = value; } }
        /// <summary>
        /// Each item comes from a result element inside results; when the results element is
        /// absent, the array stays null rather than empty.
        /// </summary>
        [XmlArrayItem("result")]
        public SearchResult[] results { get { return resultsField; } set { resultsField = value; } }
    }

    [XmlType(Namespace=IcsUdaService.Ns)]
    public partial class stopSearchResponse : Result {
        private bool stoppedField;

        /// <summary>
        /// A reply without a stopped element deserializes as false, the bool default.
        /// </summary>
        public bool stopped { get { return stoppedField; } set { stoppedField = value; } }
    }

    [XmlType(Namespace=IcsUdaService.Ns)]
    public partial class SearchResult {
        private string directorySourceField;
        private AttributeValue[] valuesField;

        public string directorySource { get { return directorySourceField; } set { directorySourceField = value; } }
        /// <summary>
        /// One SearchResult holds several AttributeValue items, and each of them has its own values
        /// array of strings, so one attribute may carry more than one value.
        /// </summary>
        [XmlArrayItem("value")]
        public AttributeValue[] values { get { return valuesField; } set { valuesField = value; } }
    }

    [XmlType(Namespace=IcsUdaService.Ns)]
    public partial class AttributeValue {
        private Attribute attributeField;
        private string[] valuesField;

        public Attribute attribute { get { return attributeField; } set { attributeField = value; } }
        [XmlArrayItem("value")]
        public string[] values { get { return valuesField; } set { valuesField = value; } }
    }
}
