/*
 * Turns a message object into XML and back, checks XML against a schema set, and renders previews
 * through an embedded XSLT. Subclasses supply the root object, schema set, target namespace,
 * schema location and XSLT name. Serialization uses these to build a stream whose root carries an
 * xsi:schemaLocation, and validates it on request. Deserialization can validate first, then reads
 * the root element's namespace to choose a type through Namespaces.GetNamespaceRoot, deserializes,
 * and converts the result to the requested type. The stream is rewound to position 0 between these
 * steps because validation, namespace detection and deserialization each read the same stream from
 * the start.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Reflection;
using System.Text;
using System.Xml;
using System.Xml.Schema;
using System.Xml.Serialization;
using System.Xml.Xsl;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages
{
    public abstract class MessageHandler : CommonHandler
    {
        /// <summary>
        /// Set only through SetMyOrganizationIdents and null until then; nothing in this class
        /// reads it.
        /// </summary>
        protected List<OrganizationIdent> MyOrganizationIdents { get; set; } = null;

        /// <summary>
        /// These prefixes go into the serializer namespaces before xsd and xsi. An override
        /// replaces the default kith prefix, so it must add that prefix again if it is still
        /// wanted; null is accepted by the four-argument SerializeMessage.
        /// </summary>
        protected virtual List<KeyValuePair<string, string>> ExtraNamespaces()
        {
            return new List<KeyValuePair<string, string>>() { new KeyValuePair<string, string>("kith", "http://www.kith.no/xmlstds") };
        }

        /// <summary>
        /// Calls the abstract member on another handler instance, so one subclass can read the XSLT
        /// name of a different handler.
        /// </summary>
        protected string GetXsltResourceName(MessageHandler mh)
        {
            return mh.XsltResourceName();
        }

        /// <summary>
        /// Null or empty makes Preview return an empty string and PreviewStream return an empty
        /// stream, without loading any resource.
        /// </summary>
        protected abstract string XsltResourceName();

        /// <summary>
        /// The object serialized by SerializeMessage(bool) and by the preview fallback; its runtime
        /// type, not its declared type, drives the XmlSerializer.
        /// </summary>
        protected abstract object RootNode { get; }

        /// <summary>
        /// Used for schema validation and also as the lookup that decides whether the first
        /// namespace met in a document is known.
        /// </summary>
        protected abstract XmlSchemaSet SchemaSet { get; }
        /// <summary>
        /// Serves as the serializer's default namespace in SerializeMessage(bool) and as the first
        /// token of the schemaLocation value; SchemaLocation is the second token.
        /// </summary>
        protected abstract string SerializeToNamespace { get; }
        protected abstract string SchemaLocation { get; }

        /// <summary>
        /// Passed to XmlWriterKith for both the first serialization pass and the rewrite after
        /// schemaLocation is added.
        /// </summary>
        protected virtual Encoding XmlEncoding
        {
            get { return Encoding.UTF8; }
        }

        /// <summary>
        /// Calls are dropped unless DEBUG is defined where the caller is compiled. The stream is
        /// rewound before loading and again afterwards, so the caller can keep reading it.
        /// </summary>
        [Conditional("DEBUG")]
        public static void WriteXmlToConsole(Stream stream)
        {
            stream.Seek(0, SeekOrigin.Begin);
            var xmldoc = new XmlDocument();
            xmldoc.Load(stream);
            Console.WriteLine(xmldoc.OuterXml);
            stream.Seek(0, SeekOrigin.Begin);
        }

        [Conditional("DEBUG")]
        public static void WriteXmlToFile(MemoryStream stream, string filename)
        {
            // A relative name is placed under an "out" folder in the current working directory,
            // and the folder is created if missing; a rooted path is used as given.
            // FileMode.Create overwrites an existing file.
            if  (!Path.IsPathRooted(filename))
            {
                if (!Directory.Exists("out"))
                {
                    Directory.CreateDirectory("out");
                }
                filename = Path.Combine("out", filename);
            }
            stream.Seek(0, SeekOrigin.Begin);
            var fs = new FileStream(filename, FileMode.Create, FileAccess.Write);
            // MemoryStream.WriteTo copies the whole buffer whatever the current position, so the
            // seek above only affects what later readers see.
            stream.WriteTo(fs);
            fs.Close();
            stream.Seek(0, SeekOrigin.Begin);
        }

        /// <summary>
        /// The stream must be seekable because Length, Seek and Position are used. Any exception
        /// that is not a FatalMessageHandlingException, including the type mismatch below, reaches
        /// the caller as a SchemaValidationFailedException carrying the original text.
        /// </summary>
        protected T DeserializeMessage<T>(Stream xmlStream, bool verifySchema, bool useSpecificType = false) where T : class, IConvertToType
        {
            try
            {
                if (xmlStream == null)
                {
                    throw new SchemaValidationFailedException("Input stream was null");
                }

                if (xmlStream.Length == 0)
                {
                    throw new SchemaValidationFailedException("Input stream was empty");
                }

                if (verifySchema)
                {
                    VerifySchema(xmlStream);
                }

                string ns = GetMessageNamespace(xmlStream);

                Type type;
                // Example: a root without a namespace, or useSpecificType set, deserializes as T;
                // otherwise the type registered for the root namespace is used, and it may differ
                // from T.
                if (string.IsNullOrEmpty(ns) || useSpecificType)
                {
                    type = typeof (T);
                }
                else
                {
                    type = Namespaces.GetNamespaceRoot(ns);
                }

                // GetMessageNamespace has already reset Position, but deserialization must start
                // at the document start whatever happened before.
                xmlStream.Seek(0, SeekOrigin.Begin);

                XmlReader reader = XmlReader.Create(xmlStream);
                var xmlSerializer = new XmlSerializer(type);
                var deserializedObj = xmlSerializer.Deserialize(reader);

                // Rewinds so the caller can read the received XML again, for example to keep it as
                // the original message.
                xmlStream.Position = 0;
                // When the namespace maps to a type that is not a T, the cast fails and the
                // mismatch exception names the namespace, the expected type and the actual type.
                if (deserializedObj is T)
                {
                    T retObj = (deserializedObj as T).ConvertToType<T>();
                    return retObj;
                }
                throw new InvalidMessageTypeDeserializedException(ns, typeof(T), deserializedObj.GetType());
            }
            catch (Exception e)
            {
                if (e is FatalMessageHandlingException)
                    throw;

                throw new SchemaValidationFailedException("Failed to deserialize message: " + e);
            }
        }

        /// <summary>
        /// Uses the reader from GetMessageElement only for its NamespaceURI. When no element is
        /// found the null reader makes the access throw, and that is reported as a
        /// FatalAndNegativeAppRecException with code T01. The finally block rewinds the stream on
        /// every path.
        /// </summary>
        public static string GetMessageNamespace(Stream xmlStream)
        {
            XmlReader n1El = GetMessageElement(xmlStream);
            try
            {
                return n1El.NamespaceURI;
            }
            catch (Exception e)
            {
                throw new FatalAndNegativeAppRecException(string.Format("Caught exception while trying to get the namespace from an xml: {0}", e), "T01");
            }
            finally
            {
                xmlStream.Position = 0;
            }
        }

        /// <summary>
        /// Gets the first element of an xmlStream
        /// </summary>
        /// <param name="xmlStream"></param>
        /// <returns></returns>
        public static XmlReader GetMessageElement(Stream xmlStream)
        {
            // Validation is off and the resolver is null, so only the raw element structure is
            // read and external references are not fetched.
            XmlReaderSettings settings = new XmlReaderSettings();
            settings.ValidationType = ValidationType.None;
            settings.ProhibitDtd = false;
            settings.XmlResolver = null;

            //Make sure that we start at position 0
            xmlStream.Position = 0;
            try
            {
                //Load reader
                XmlReader reader = XmlReader.Create(xmlStream, settings);
                //Find the root node
                while (reader.NodeType != XmlNodeType.Element)
                {
                    // MoveToContent skips the declaration, comments and whitespace to reach the
                    // first content node; the EOF check ends the loop for input with no element.
                    // The returned reader is left on the root element.
                    if (reader.EOF)
                    { break; }
                    reader.MoveToContent();
                }
                if (reader.NodeType == XmlNodeType.Element)
                {
                    return reader;
                }
            }
            catch (Exception e)
            {
                throw new FatalAndNegativeAppRecException(string.Format("Caught exception while trying to get the first element from an xml: {0}", e), "T01");
            }

            //No root node found (strange)
            return null;
        }

        /// <summary>
        /// Validates by default, so an invalid RootNode raises SchemaValidationFailedException
        /// instead of returning a stream.
        /// </summary>
        public MemoryStream SerializeMessage()
        {
            return SerializeMessage(true);
        }

        public virtual MemoryStream SerializeMessage(bool verifySchema)
        {
            // The result is rewound before VerifySchema reads it, and rewound again below before
            // the caller gets it.
            MemoryStream document = SerializeMessage(RootNode, SerializeToNamespace, ExtraNamespaces(), XmlEncoding);
            if (verifySchema)
            {
                VerifySchema(document);
            }
            document.Position = 0;
            return document;
        }


        // MsgHeadHandler re-serializes its envelope with the handler's own extra namespaces and encoding.
        public MemoryStream SerializeMessage(object msgObj, string defaultNamepace)
        {
            return SerializeMessage(msgObj, defaultNamepace, ExtraNamespaces(), XmlEncoding);
        }

        /// <summary>
        /// Works in two passes. The serializer writes to a first stream, which is loaded into an
        /// XmlDocument; a schemaLocation attribute is added to the root, and the document is saved
        /// to a fresh stream in the same encoding. Example: SerializeToNamespace "urn:m" and
        /// SchemaLocation "m.xsd" give xsi:schemaLocation="urn:m m.xsd".
        /// </summary>
        public MemoryStream SerializeMessage(object msgObj, string defaultNamepace, List<KeyValuePair<string, string>> extraNamespaces, Encoding enc)
        {
            XmlSerializer serializer;

            // Without a default namespace, the type's own XML attributes decide the element
            // namespaces.
            if (string.IsNullOrEmpty(defaultNamepace))
            {
                serializer = new XmlSerializer(msgObj.GetType());
            }
            else
            {
                serializer = new XmlSerializer(msgObj.GetType(), defaultNamepace);
            }

            //dump message to memstream
            MemoryStream document = new MemoryStream();

            //for Ipost 3.1 we have to write the namespace declaration in the root element.
            XmlWriterKith writer = new XmlWriterKith(document, enc);
            var ns = new XmlSerializerNamespaces();
            if (extraNamespaces != null)
            {
                foreach (var keyValuePair in extraNamespaces)
                {
                    ns.Add(keyValuePair.Key, keyValuePair.Value);
                }
            }
            // Added after the caller's prefixes, so xsd and xsi are declared on every message
            // produced here.
            ns.Add("xsd", "http://www.w3.org/2001/XMLSchema.xsd");
            ns.Add("xsi", "http://www.w3.org/2001/XMLSchema-instance");
            serializer.Serialize(writer, msgObj, ns);

            writer.Flush();
            document.Seek(0, SeekOrigin.Begin);

            //load message from memstream
            XmlDocument xDocument = new XmlDocument();
            xDocument.Load(document);

            //alter the schemalocation attribute to work whith registert namespaces
            XmlAttribute schemaLocation = xDocument.CreateAttribute("schemaLocation", "http://www.w3.org/2001/XMLSchema-instance");
            // Always takes this handler's SerializeToNamespace, even when a different
            // defaultNamepace was passed to this overload.
            schemaLocation.Value = SerializeToNamespace + " " + SchemaLocation; //use the registered xsd
            xDocument.DocumentElement.SetAttributeNode(schemaLocation);

            //write the document with the new attributes
            document = new MemoryStream();
            writer = new XmlWriterKith(document, enc);
            xDocument.Save(writer);

            document.Seek(0, SeekOrigin.Begin);

            return document;
        }

        protected virtual void VerifySchema(Stream xmlStream)
        {
            VerifySchemaBase(xmlStream);
        }

        /// <summary>
        /// Reads the whole stream with schema validation, so validation errors surface as
        /// exceptions and are rewrapped as SchemaValidationFailedException with line and position.
        /// Only the first namespace-qualified node is checked against SchemaSet. A document whose
        /// nodes all lack a namespace fails unless some element is named MAMESSAGE, in any letter
        /// case.
        /// </summary>
        protected void VerifySchemaBase(Stream xmlStream)
        {
            XmlReaderSettings settings = new XmlReaderSettings();
            settings.ValidationType = ValidationType.Schema;
            settings.ValidationFlags = XmlSchemaValidationFlags.ProcessInlineSchema;
            settings.ProhibitDtd = false;
            settings.XmlResolver = null;

            settings.Schemas = SchemaSet;
            settings.IgnoreWhitespace = true;
            // Imports and includes inside the schemas are resolved through XmlResourceResolver.
            settings.Schemas.XmlResolver = new XmlResourceResolver();
            xmlStream.Seek(0, SeekOrigin.Begin);
            bool nsUriExists = false;
            bool isOldIpost = false;
            XmlReader reader = XmlReader.Create(xmlStream, settings);
            try
            {
                while (reader.Read())
                {
                    if (!nsUriExists && !String.IsNullOrEmpty(reader.NamespaceURI))
                    {
                        if (SchemaSet.Contains(reader.NamespaceURI))
                        {
                            nsUriExists = true;
                        }
                        else
                        {
                            throw new SchemaValidationFailedException("Unknown schema uri: " + reader.NamespaceURI + ", unable to deserialize.");
                        }
                    }
                    if (reader.Name.ToUpper() == "MAMESSAGE")
                    {
                        //Old ipost xml, unable to validate.
                        isOldIpost = true;
                    }
                }

                if (!nsUriExists && !isOldIpost)
                {
                    throw new SchemaValidationFailedException("Message had no namespace uri");
                }
            }
            catch (XmlSchemaValidationException e)
            {
                throw new SchemaValidationFailedException(e.Message + ", Line number: " + e.LineNumber + ", Line position: " + e.LinePosition);
            }
            catch (XmlException e)
            {
                throw new SchemaValidationFailedException(e.ToString());
            }

            // Reached only when validation succeeds; after an exception the position is left
            // wherever reading stopped.
            xmlStream.Seek(0, SeekOrigin.Begin);
        }

        /// <summary>
        /// Method to get a stream containing the original/received message
        /// </summary>
        /// <returns>returns null if not defined.</returns>
        public virtual Stream GetOriginalMessageStream()
        {
            // The base has no received message, so previews fall back to serializing RootNode.
            return null;
        }

        /// <summary>
        /// Returns a preview of the message,
        /// </summary>
        /// <returns></returns>
        public virtual string Preview()
        {
            string xsltFile = XsltResourceName();

            if (String.IsNullOrEmpty(xsltFile))
            {
                return "";
            }
            //Load the passed XSLT file into the transform. The XSLT file is loaded from an embedded resource
            XslCompiledTransform myXslTrans = new XslCompiledTransform();
            XmlReaderSettings settings = new XmlReaderSettings();
            settings.ProhibitDtd = false;
            // Enables the XSLT document() function and embedded script in the stylesheet.
            XsltSettings xsltSettings = new XsltSettings(true, true);
            // The stylesheet comes from the embedded resources of the concrete handler's assembly.
            myXslTrans.Load(XmlReader.Create(GetXsltResource(xsltFile), settings), xsltSettings, new XmlResourceResolver());


            // An original stream is read from its current position and is not rewound here; the
            // fallback stream starts at 0.
            Stream xmlmsg = GetOriginalMessageStream() ?? SerializeMessage(RootNode, SerializeToNamespace, ExtraNamespaces(), XmlEncoding);

            //Execute the transform and output the results to a string.
            StringBuilder stRet = new StringBuilder();
            // Takes its output settings from the stylesheet, so xsl:output decides the method and
            // indentation of the returned string.
            XmlWriter w = XmlWriter.Create(new StringWriter(stRet), myXslTrans.OutputSettings);

            if (w == null)
            {
                throw new Exception("XmlWriter.Create returned null...");
            }

            myXslTrans.Transform(XmlReader.Create(xmlmsg), null, w, new XmlResourceResolver());
            return stRet.ToString();
        }

        /// <summary>
        /// Return the a memorystream containing the xml transformed by the xslt resource
        /// </summary>
        /// <returns></returns>
        public virtual MemoryStream PreviewStream()
        {
            // Returns an empty stream instead of an empty string when no XSLT is named; otherwise
            // it uses the same source choice as Preview and delegates to XsltTransform.
            string xsltFile = XsltResourceName();

            if (String.IsNullOrEmpty(xsltFile))
            {
                return new MemoryStream();
            }

            Stream xsltStream = GetXsltResource(xsltFile);

            Stream xmlmsg = GetOriginalMessageStream() ?? SerializeMessage(RootNode, SerializeToNamespace, ExtraNamespaces(), XmlEncoding);

            return XsltTransform(xsltStream, xmlmsg);
        }
        /// <summary>
        /// Loads the stylesheet with the same settings as Preview, transforms the message into a
        /// new MemoryStream and rewinds it before returning.
        /// </summary>
        public static MemoryStream XsltTransform(Stream xsltStream, Stream msgStream)
        {
            //Load the passed XSLT stream into the transform.
            XslCompiledTransform myXslTrans = new XslCompiledTransform();
            XmlReaderSettings settings = new XmlReaderSettings();
            settings.ProhibitDtd = false;
            XsltSettings xsltSettings = new XsltSettings(true, true);
            myXslTrans.Load(XmlReader.Create(xsltStream, settings), xsltSettings, new XmlResourceResolver());

            //Execute the transform and output the results to a Stream.
            MemoryStream stRet = new MemoryStream();

            XmlWriter w = XmlWriter.Create(stRet, myXslTrans.OutputSettings);

            if (w == null)
            {
                throw new Exception("XmlWriter.Create returned null...");
            }
            myXslTrans.Transform(XmlReader.Create(msgStream), null, w, new XmlResourceResolver());

            stRet.Seek(0, SeekOrigin.Begin);
            return stRet;
        }

        /// <summary>
        /// Takes the first manifest resource whose name ends with the given text, in the order
        /// GetManifestResourceNames returns them. A suffix such as "IPost30.xslt" therefore matches
        /// a fully qualified resource name. Throws a plain Exception when nothing matches.
        /// </summary>
        public static Stream GetXsltResource(Assembly fromAssembly, string xsltResourceName)
        {
            var resources = fromAssembly.GetManifestResourceNames();

            string name = null;
            foreach (var resourceName in resources)
            {
                if( resourceName.EndsWith(xsltResourceName) && name==null)  // ex. "MessageTools_v1.Messages.IPost30.xslt".
                    name = resourceName;
            }

            if(name!=null)
                return fromAssembly.GetManifestResourceStream(name);
            else
                throw new Exception(String.Format("Could not find xslt resource with name: {0}", xsltResourceName));
        }

        public Stream GetXsltResource(string xsltResourceName)
        {
            // GetType() yields the runtime subclass, so resources are searched in the derived
            // handler's assembly rather than this base class's.
            return GetXsltResource(GetType().Assembly, xsltResourceName);
        }
        
        public void SetMyOrganizationIdents(List<OrganizationIdent> idents)
        {
            // Stores the caller's list reference, replacing any earlier one.
            MyOrganizationIdents = idents;
        }
    }
}
