// Stand-in for Microsoft.Web.Services2.SoapEnvelope (Web Services Enhancements 2.0, not served by
// any registry): a SOAP 1.1 envelope as an XmlDocument, with only the members the event stream
// (004_ValtaZa OtsSoapEvent) calls: the constructor, Body and GetBodyObject.
using System;
using System.Xml;
using System.Xml.Serialization;

namespace Microsoft.Web.Services2
{
    public class SoapEnvelope : XmlDocument
    {
        public const string Namespace = "http://schemas.xmlsoap.org/soap/envelope/";

        /// <summary>An empty envelope holding an empty Body.</summary>
        public SoapEnvelope()
        {
            XmlElement envelope = CreateElement("soap", "Envelope", Namespace);
            AppendChild(envelope);
            envelope.AppendChild(CreateElement("soap", "Body", Namespace));
        }

        /// <summary>The Body element of the envelope as it is now loaded, or null.</summary>
        public XmlElement Body
        {
            get
            {
                if (DocumentElement == null) return null;
                foreach (XmlNode node in DocumentElement.ChildNodes)
                    if (node is XmlElement && node.LocalName == "Body") return (XmlElement)node;
                return null;
            }
        }

        /// <summary>Deserializes the first element of the Body as the type, in the namespace.</summary>
        public object GetBodyObject(Type bodyType, string defaultNamespace)
        {
            XmlNode first = Body.FirstChild;
            while (first != null && !(first is XmlElement)) first = first.NextSibling;
            if (first == null) return null;
            return new XmlSerializer(bodyType, defaultNamespace).Deserialize(new XmlNodeReader(first));
        }
    }
}
