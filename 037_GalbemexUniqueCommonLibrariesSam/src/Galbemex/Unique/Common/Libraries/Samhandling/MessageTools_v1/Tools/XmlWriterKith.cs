/*
 * Wraps an inner XmlWriter, created on the given stream with the given encoding and no
 * indentation, and forwards every call to it except WriteString. WriteString escapes the text
 * itself and passes the result to the inner writer's WriteRaw. As a result, control characters
 * come out as numeric character references, and quotes are escaped only inside attribute values.
 * The WriteState that decides quote escaping is read from the inner writer, so it follows whatever
 * the inner writer currently has open.
 */
using System;
using System.Linq;
using System.Text;
using System.Xml;


namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools
{
    public class XmlWriterKith : XmlWriter
    {
        /// <summary>
        /// Receives every call; this class keeps no output state of its own.
        /// </summary>
        private readonly XmlWriter _internal;

        public XmlWriterKith(System.IO.Stream output, System.Text.Encoding enc)
        {
            XmlWriterSettings xws = new XmlWriterSettings();
            xws.Encoding = enc;
            xws.Indent = false;

            // XmlWriterSettings leaves CloseOutput false by default, so closing this writer does
            // not close the caller's stream.
            _internal = XmlWriter.Create(output, xws);
        }

        public override void WriteStartDocument()
        {
            _internal.WriteStartDocument();
        }

        public override void WriteStartDocument(bool standalone)
        {
            _internal.WriteStartDocument(standalone);
        }

        public override void WriteEndDocument()
        {
            _internal.WriteEndDocument();
        }

        public override void WriteDocType(string name, string pubid, string sysid, string subset)
        {
            _internal.WriteDocType(name, pubid, sysid, subset);
        }

        public override void WriteStartElement(string prefix, string localName, string ns)
        {
            _internal.WriteStartElement(prefix, localName, ns);
        }

        public override void WriteEndElement()
        {
            _internal.WriteEndElement();
        }

        public override void WriteFullEndElement()
        {
            _internal.WriteFullEndElement();
        }

        public override void WriteStartAttribute(string prefix, string localName, string ns)
        {
            _internal.WriteStartAttribute(prefix, localName, ns);
        }
        public override void WriteEndAttribute()
        {
            _internal.WriteEndAttribute();
        }

        public override void WriteCData(string text)
        {
            _internal.WriteCData(text);
        }

        public override void WriteComment(string text)
        {
            _internal.WriteComment(text);
        }

        public override void WriteProcessingInstruction(string name, string text)
        {
            _internal.WriteProcessingInstruction(name, text);
        }

        public override void WriteEntityRef(string name)
        {
            _internal.WriteEntityRef(name);
        }

        public override void WriteCharEntity(char ch)
        {
            _internal.WriteCharEntity(ch);
        }

        public override void WriteWhitespace(string ws)
        {
            _internal.WriteWhitespace(ws);
        }

        //  This is the method that we are overriding here...
        //  we encode the text ourselves using WriteRaw

        public override void WriteString(string text)
        {
            StringBuilder builder = new StringBuilder();

            // Each UTF-16 char is handled on its own; the two halves of a surrogate pair both fall
            // to the default case and pass through unchanged.
            foreach (char c in text)
            {
                // Control characters below 31, except tab, become numeric references. For example,
                // '\n' becomes "&#10;" and '\r' becomes "&#13;".
                if (c < 31 && c != 9)
                {
                    builder.Append("&#" + (int)c + ";");
                }
                else
                {
                    // Tab and characters from code 31 upward reach this switch; only the five
                    // markup-significant characters are replaced.
                    switch (c)
                    {
                        case '&':
                            builder.Append("&amp;");
                            break;
                        case '<':
                            builder.Append("&lt;");
                            break;
                        case '>':
                            builder.Append("&gt;");
                            break;
                        case '"':
                            // Quotes depend on where the text goes: in element content, a "b"
                            // stays as is, while inside an attribute value the same text becomes a
                            // &quot;b&quot;.
                            if (WriteState == WriteState.Attribute)
                            {
                                builder.Append("&quot;");
                            }
                            else
                            {
                                builder.Append(c);
                            }
                            break;
                        case '\'':
                            if (WriteState == WriteState.Attribute)
                            {
                                builder.Append("&apos;");
                            }
                            else
                            {
                                builder.Append(c);
                            }
                            break;
                        // Tab, code 31 and every higher character not matched above are copied
                        // unchanged.
                        default:
                            builder.Append(c);
                            break;
                    }
                }
            }
            // Written raw so the inner writer does not escape a second time, which would turn
            // "&amp;" into "&amp;amp;". The text must not be null, since the loop dereferences it.
            _internal.WriteRaw(builder.ToString());
        }

        public override void WriteSurrogateCharEntity(char lowChar, char highChar)
        {
            _internal.WriteSurrogateCharEntity(lowChar, highChar);
        }

        /// <summary>
        /// Text written through WriteChars skips the custom escaping and is escaped by the inner
        /// writer's own rules instead.
        /// </summary>
        public override void WriteChars(char[] buffer, int index, int count)
        {
            _internal.WriteChars(buffer, index, count);
        }

        public override void WriteRaw(char[] buffer, int index, int count)
        {
            _internal.WriteRaw(buffer, index, count);
        }

        /// <summary>
        /// Raw text goes to the inner writer without any escaping.
        /// </summary>
        public override void WriteRaw(string data)
        {
            _internal.WriteRaw(data);
        }

        public override void WriteBase64(byte[] buffer, int index, int count)
        {
            _internal.WriteBase64(buffer, index, count);
        }

        /// <summary>
        /// Closes the inner writer, which flushes pending output.
        /// </summary>
        public override void Close()
        {
            _internal.Close();
        }

        public override void Flush()
        {
            _internal.Flush();
        }

        public override string LookupPrefix(string ns)
        {
            return _internal.LookupPrefix(ns);
        }

        /// <summary>
        /// Read from the inner writer, so WriteString sees Attribute while an attribute opened
        /// through WriteStartAttribute is being written.
        /// </summary>
        public override System.Xml.WriteState WriteState
        {
            get
            {
                return _internal.WriteState;
            }
        }

    }
}
