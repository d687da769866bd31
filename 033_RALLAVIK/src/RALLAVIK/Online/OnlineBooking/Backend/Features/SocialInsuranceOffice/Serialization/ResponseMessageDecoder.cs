/*
 * Turns stored binary response messages into typed response objects. Decode<T> first asks the
 * concrete decoder whether T fits the message type. It then deserializes the bytes with a
 * restricting type binder and serializes the resulting object back to XML. Finally it hands that
 * XML string to the subclass's string Decode. Version 2 mapping objects get an element-index
 * correction before serialization. The error decoder reads request metadata and the error list
 * from the XML.
 */
using Rallavik.Online.OnlineBooking.SocialInsuranceOffice;
using Rallavik.Online.OnlineBooking.SocialInsuranceOffice.Responses;
using RALLAVIK.DataAccess.Dental.TandenV2;
using System;
using System.IO;
using System.Runtime.Serialization.Formatters;
using System.Runtime.Serialization.Formatters.Binary;
using System.Xml.Linq;
using System.Xml.Serialization;

namespace Rallavik.Online.OnlineBooking.Backend.Features.SocialInsuranceOffice.Serialization {
    public abstract class ResponseMessageDecoder {
        /// <summary>
        /// This is the namespace in XName string form. Adding a local name such as "error" gives
        /// the expanded element name used in lookups.
        /// </summary>
        protected const string SIONameSpace = "{http://fk.se/SHS/xsd/tanden}";

        public abstract ISIOApiResponseMessage Decode(string xmlMessage);
        protected abstract bool IsValid(Type type, SIOResponseMessage message);

        public T Decode<T>(SIOResponseMessage message) where T : class, ISIOApiResponseMessage {
            if (!IsValid(typeof(T), message)) {
                throw new ArgumentException("The supplied message must match the generic type argument in Decoders.");
            }

            var formatter = new BinaryFormatter {
                Binder = new SIOSerializationBinder(),
                AssemblyFormat = FormatterAssemblyStyle.Simple
            };

            using (var ms = new MemoryStream(message.Message)) {
                var xmlMessage = GetXmlMessage(formatter.Deserialize(ms), message.ReceivedTime);
                // The cast throws InvalidCastException if the subclass returns a type other than
                // T.
                return (T)Decode(xmlMessage);
            }
        }

        private string GetXmlMessage(object toSerialize, DateTime received) {
            var v2 = toSerialize as GetMessageResponseType;
            if (v2 != null) {
                FixVersion2Deserialize(ref v2, received);
                return Deserialize(v2);
            }

            return Deserialize(toSerialize);
        }

        private string Deserialize(object toSerialize) {
            var xmlSerializer = new XmlSerializer(toSerialize.GetType());

            using (var sw = new StringWriter()) {
                xmlSerializer.Serialize(sw, toSerialize);
                return sw.ToString();
            }
        }

        [Obsolete(
            "Remove this code when SeFKResponseMessage.XMLMessage uses XML data instead of SIO API mapping files as binary"
        )]
        private void FixVersion2Deserialize(ref GetMessageResponseType v2Mapping, DateTime received) {
            // For messages received before the cutoff date, choice indices of 8 and above are
            // moved up by one. Lower indices and later messages are left unchanged.
            if (received < new DateTime(2011, 5, 11) && (int)v2Mapping.ItemElementName >= 8) {
                v2Mapping.ItemElementName = (ItemChoiceType6)((int)v2Mapping.ItemElementName + 1);
            }
        }

        protected void SetResponseMessageFields(ISIOApiResponseMessage result, XElement xml) {
            // Both attributes are required. A missing one makes Value throw, and a request-id that
            // is not a GUID makes Guid.Parse throw.
            result.RequestId = Guid.Parse(xml.Attribute("request-id").Value);
            result.OrganizationNumber = xml.Attribute("organization-number").Value;
        }
    }

    public class SIOSerializationBinder : System.Runtime.Serialization.SerializationBinder {
        public override Type BindToType(string assemblyName, string typeName) {
            var executingAssembly = System.Reflection.Assembly.GetAssembly(GetType());
            // The type name is resolved against this binder's own assembly first, then by name
            // alone. The assembly name sent in the stream is ignored.
            var type = Type.GetType(typeName + ", " + executingAssembly.FullName) ?? Type.GetType(typeName);
            if (type == null || !IsPermittedType(type, executingAssembly)) {
                throw new System.Runtime.Serialization.SerializationException("Type '" + typeName + "' is not permitted in SIO response messages.");
            }
            return type;
        }

        /// <summary>
        /// Arrays are judged by their element type. Generic types need a Nullable&lt;&gt; or
        /// same-assembly definition and permitted arguments, so int?[] passes while
        /// List&lt;string&gt; fails. Other types pass if they come from this assembly or are
        /// primitives, enums, string, decimal, DateTime, TimeSpan or Guid.
        /// </summary>
        private static bool IsPermittedType(Type type, System.Reflection.Assembly executingAssembly) {
            if (type.IsArray) {
                return IsPermittedType(type.GetElementType(), executingAssembly);
            }
            if (type.IsGenericType) {
                var definition = type.GetGenericTypeDefinition();
                if (definition != typeof(Nullable<>) && definition.Assembly != executingAssembly) {
                    return false;
                }
                foreach (var argument in type.GetGenericArguments()) {
                    if (!IsPermittedType(argument, executingAssembly)) {
                        return false;
                    }
                }
                return true;
            }
            if (type.Assembly == executingAssembly) {
                return true;
            }
            return type.IsPrimitive
                || type.IsEnum
                || type == typeof(string)
                || type == typeof(decimal)
                || type == typeof(DateTime)
                || type == typeof(TimeSpan)
                || type == typeof(Guid);
        }
    }

    public class SynchronousErrorMessageDecoder : ResponseMessageDecoder {
        public override ISIOApiResponseMessage Decode(string xmlMessage) {
            var result = new ErrorResponse();
            using (var sr = new StringReader(xmlMessage))
            {
                var xml = XElement.Load(sr);

                SetResponseMessageFields(result, xml);

                // error-text and error-code must exist on each error and the code must be an
                // integer, otherwise this throws. error-details is optional and may be null.
                foreach (var node in xml.Elements(SIONameSpace + "error"))
                {

                    var error = new SIOError()
                    {
                        Message = node.Element(SIONameSpace + "error-text").Value,
                        Details = node.Element(SIONameSpace + "error-details")?.Value,
                        Code = int.Parse(node.Element(SIONameSpace + "error-code").Value)
                    };
                    result.Errors.Add(error);
                }
            }
            return result;
        }

        protected override bool IsValid(Type type, SIOResponseMessage message) {
            // Both conditions must hold. An ErrorResponse request for a non-error message fails,
            // and so does any other type for an error message.
            return
                type == typeof(ErrorResponse)
                && message.Type == SIOResponseMessageType.Error;
        }
    }


}
