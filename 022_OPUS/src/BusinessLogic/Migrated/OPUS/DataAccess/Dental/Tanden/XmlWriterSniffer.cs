// For the TandenServiceXmlWrapper* classes: an XmlWriter that passes every call on to the writer of the outgoing SOAP
// message and keeps a copy of the same XML, read back through Xml.
using System.Text;
using System.Xml;

namespace OPUS.BusinessLogic.Migrated.OPUS.DataAccess.Dental.Tanden
{
    /// <summary>
    /// Every write override calls the inner writer first and the copy second, so if the inner
    /// writer throws, the copy never receives that call and Xml holds only what the inner writer
    /// accepted before the failure.
    /// </summary>
    public class XmlWriterSniffer : XmlWriter
    {
        /// <summary>
        /// The writer that produces the real output; WriteState and LookupPrefix are answered from
        /// it alone, so callers never see the copy's own state.
        /// </summary>
        private readonly XmlWriter inner;
        /// <summary>
        /// Holds the copy's text and only grows, since nothing clears it, so Xml returns everything
        /// written since construction.
        /// </summary>
        private readonly StringBuilder buffer = new StringBuilder();
        private readonly XmlWriter copy;

        public XmlWriterSniffer(XmlWriter inner)
        {
            this.inner = inner;
            XmlWriterSettings settings = new XmlWriterSettings();
            // Auto lets the copy accept a fragment, such as body content written with no
            // WriteStartDocument before it, where Document conformance would throw on the first
            // element.
            settings.ConformanceLevel = ConformanceLevel.Auto;
            // With the declaration omitted, the captured text starts at the first node even when
            // WriteStartDocument is called.
            settings.OmitXmlDeclaration = true;
            this.copy = XmlWriter.Create(this.buffer, settings);
        }

        /// <summary>
        /// The XML written so far.
        /// </summary>
        public string Xml
        {
            get
            {
                // The copy buffers its output, so without this Flush the last nodes written could
                // be missing from the string; Flush does not close open elements, so a read in the
                // middle of a message returns unclosed markup.
                this.copy.Flush();
                return this.buffer.ToString();
            }
        }

        public override WriteState WriteState
        {
            get { return this.inner.WriteState; }
        }

        public override void WriteStartDocument()
        {
            this.inner.WriteStartDocument();
            this.copy.WriteStartDocument();
        }

        public override void WriteStartDocument(bool standalone)
        {
            this.inner.WriteStartDocument(standalone);
            this.copy.WriteStartDocument(standalone);
        }

        public override void WriteEndDocument()
        {
            this.inner.WriteEndDocument();
            this.copy.WriteEndDocument();
        }

        public override void WriteDocType(string name, string pubid, string sysid, string subset)
        {
            this.inner.WriteDocType(name, pubid, sysid, subset);
            this.copy.WriteDocType(name, pubid, sysid, subset);
        }

        /// <summary>
        /// Each writer resolves the prefix and namespace on its own, so the copy's namespace scopes
        /// match the inner writer's only because every call reaches both.
        /// </summary>
        public override void WriteStartElement(string prefix, string localName, string ns)
        {
            this.inner.WriteStartElement(prefix, localName, ns);
            this.copy.WriteStartElement(prefix, localName, ns);
        }

        public override void WriteEndElement()
        {
            this.inner.WriteEndElement();
            this.copy.WriteEndElement();
        }

        public override void WriteFullEndElement()
        {
            this.inner.WriteFullEndElement();
            this.copy.WriteFullEndElement();
        }

        public override void WriteStartAttribute(string prefix, string localName, string ns)
        {
            this.inner.WriteStartAttribute(prefix, localName, ns);
            this.copy.WriteStartAttribute(prefix, localName, ns);
        }

        public override void WriteEndAttribute()
        {
            this.inner.WriteEndAttribute();
            this.copy.WriteEndAttribute();
        }

        public override void WriteCData(string text)
        {
            this.inner.WriteCData(text);
            this.copy.WriteCData(text);
        }

        public override void WriteComment(string text)
        {
            this.inner.WriteComment(text);
            this.copy.WriteComment(text);
        }

        public override void WriteProcessingInstruction(string name, string text)
        {
            this.inner.WriteProcessingInstruction(name, text);
            this.copy.WriteProcessingInstruction(name, text);
        }

        public override void WriteEntityRef(string name)
        {
            this.inner.WriteEntityRef(name);
            this.copy.WriteEntityRef(name);
        }

        public override void WriteCharEntity(char ch)
        {
            this.inner.WriteCharEntity(ch);
            this.copy.WriteCharEntity(ch);
        }

        public override void WriteWhitespace(string ws)
        {
            this.inner.WriteWhitespace(ws);
            this.copy.WriteWhitespace(ws);
        }

        public override void WriteString(string text)
        {
            this.inner.WriteString(text);
            this.copy.WriteString(text);
        }

        public override void WriteSurrogateCharEntity(char lowChar, char highChar)
        {
            this.inner.WriteSurrogateCharEntity(lowChar, highChar);
            this.copy.WriteSurrogateCharEntity(lowChar, highChar);
        }

        /// <summary>
        /// The parameter named buffer hides the StringBuilder field inside this method and in
        /// WriteRaw and WriteBase64; there the field is reached only as this.buffer.
        /// </summary>
        public override void WriteChars(char[] buffer, int index, int count)
        {
            this.inner.WriteChars(buffer, index, count);
            this.copy.WriteChars(buffer, index, count);
        }

        public override void WriteRaw(char[] buffer, int index, int count)
        {
            this.inner.WriteRaw(buffer, index, count);
            this.copy.WriteRaw(buffer, index, count);
        }

        public override void WriteRaw(string data)
        {
            this.inner.WriteRaw(data);
            this.copy.WriteRaw(data);
        }

        /// <summary>
        /// Each writer encodes the same bytes to Base64 on its own, so both outputs carry the same
        /// text.
        /// </summary>
        public override void WriteBase64(byte[] buffer, int index, int count)
        {
            this.inner.WriteBase64(buffer, index, count);
            this.copy.WriteBase64(buffer, index, count);
        }

        public override void Flush()
        {
            this.inner.Flush();
            this.copy.Flush();
        }

        /// <summary>
        /// Only the inner writer is closed and the copy is just flushed, so Xml can still be read
        /// after Close and gives the full text.
        /// </summary>
        public override void Close()
        {
            this.inner.Close();
            this.copy.Flush();
        }

        public override string LookupPrefix(string ns)
        {
            return this.inner.LookupPrefix(ns);
        }
    }
}
