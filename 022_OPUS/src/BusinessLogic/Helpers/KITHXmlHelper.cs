using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Xml;
using System.IO;
using System.Xml.Linq;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;

namespace OPUS.BusinessLogic.Helpers
{
    public static partial class KITHXmlHelper
    {
        /// <summary>
        /// Metod som konverterar en dialogmelding som är encodad med base64 till en xml struktur.
        /// </summary>
        /// <param name="messageBase64"></param>
        /// <returns></returns>
        public static XDocument ConvertBas64ToXml(string messageBase64)
        {
            try
            {
                byte[] message = Convert.FromBase64String(messageBase64);
                XDocument dialogMessage = XDocument.Parse(Encoding.UTF8.GetString(message));
                // Moves every element and attribute into the empty namespace and drops xmlns
                // declarations, so later lookups can use plain names such as "RefDoc" without an
                // XNamespace prefix.
                foreach (XElement e in dialogMessage.Root.DescendantsAndSelf())
                {
                    if (e.Name.Namespace != XNamespace.None)
                    {
                        e.Name = XNamespace.None.GetName(e.Name.LocalName);
                    }
                    if (e.Attributes().Where(a => a.IsNamespaceDeclaration || a.Name.Namespace != XNamespace.None).Any())
                    {
                        // Namespace declarations map to null, which ReplaceAttributes ignores.
                        // Prefixed attributes are rebuilt under their local name with the same
                        // value, and plain attributes are kept as they are.
                        e.ReplaceAttributes(e.Attributes().Select(a => a.IsNamespaceDeclaration ? null : a.Name.Namespace != XNamespace.None ? new XAttribute(XNamespace.None.GetName(a.Name.LocalName), a.Value) : a));
                    }
                }
                //Vi tar bort kommentarer i xml-dokumentet
                StringBuilder sb = new StringBuilder();
                StringReader reader = new StringReader(dialogMessage.ToString());
                string line = null;
                while ((line = reader.ReadLine()) != null)
                {
                    // Comments are removed by line, after reserialising, because
                    // XDocument.ToString indents the tree and puts each comment on its own line. A
                    // comment that shares a line with other markup is not matched and stays.
                    if (!line.TrimStart().StartsWith("<!--"))
                    {
                        sb.AppendLine(line);
                    }
                    else
                    {

                        if (line.TrimStart().StartsWith("<!--") && !line.TrimEnd().EndsWith("-->"))
                        {
                            // Skips every following line until one ends with "-->", so a comment
                            // spanning several lines is dropped whole. An unterminated comment
                            // makes ReadLine return null and the loop throws, which the catch
                            // below reports as a conversion failure.
                            while (!line.TrimEnd().EndsWith("-->"))
                            {
                                line = reader.ReadLine();
                            }
                        }
                    }
                }

                // The filtered text is parsed again, so the caller gets a fresh document without
                // the removed comment lines.
                return XDocument.Parse(sb.ToString());

            }
            catch (Exception caughtException)
            {
                // Any failure is rethrown as a plain Exception carrying only the inner message.
                // This includes invalid base64, malformed XML or a null input. The original type
                // and stack trace are lost.
                throw new Exception("Något gick fel vid konvertering av base64 meddelande. " + caughtException.Message);
            }
        }
        /// <summary>
        /// En hjälpmetod som tar fram värden på attributet från angiven XElement
        /// </summary>
        /// <param name="element">XMLElement som innehåller attribut</param>
        /// <param name="attributeName">Attribuetnamnet som ska tas fram</param>
        /// <returns>Attributets värde</returns>
        public static string AttributeHelperMethod(XElement element, string attributeName)
        {
            // Returns null both when the element is null and when the attribute is absent. Callers
            // cannot tell these two cases apart.
            XAttribute attribute = null;
            if (element != null)
            {
                attribute = element.Attribute(attributeName);
            }
            if (attribute != null)
                return attribute.Value;

            return null;
        }
        /// <summary>
        /// En hjälpmetod till stripxmlfromnamswspace metoden han behöver ha en standalone struktur för att sedan returnera den strukturen med det vanliga xml strukturen
        /// Denna funktion strippar bort attachements från dialogmeddeladet 
        /// </summary>
        /// <param name="xml"></param>
        /// <returns></returns>
        internal static string StripKITHXmlFromAttachements(string xml)
        {
            // The namespaces are stripped first so that the unqualified names in the query below
            // match.
            XDocument header = XDocument.Parse(StripKITHXmlFromNamespace(xml));

            // Removes every RefDoc whose MsgType has V="A", leaving only the non-attachment
            // documents. A RefDoc without MsgType, or a MsgType without V, throws a
            // NullReferenceException.
            header.Descendants("RefDoc").Where(xe => xe.Element("MsgType").Attribute("V").Value == "A").Remove();

            return header.ToString();
        }
        /// <summary>
        /// En hjälpmetod som tar bort namespaces på elementen för dialogmeldingen
        /// </summary>
        /// <param name="xml">Xml för dialogmelding som man vill ta bort namespace på</param>
        /// <returns>Teken för dialogmelding som innehåller namespaces</returns>
        public static string StripKITHXmlFromNamespace(string xml)
        {
            // This parse happens before the leading characters are trimmed, so input with text
            // before the first '<' throws here.
            XDocument dialogMessage = XDocument.Parse(xml);

            XDocument dialogToServer = null;

            int numberOfCharsToDelete = xml.IndexOf('<');
            StringBuilder sb = new StringBuilder(xml);

            if (numberOfCharsToDelete > 0)
            {
                sb.Remove(0, numberOfCharsToDelete);
            }
            dialogToServer = XDocument.Parse(sb.ToString());

            foreach (XElement e in dialogToServer.Root.DescendantsAndSelf())
            {
                if (e.Name.Namespace != XNamespace.None)
                {
                    e.Name = XNamespace.None.GetName(e.Name.LocalName);
                }
                if (e.Attributes().Where(a => a.IsNamespaceDeclaration || a.Name.Namespace != XNamespace.None).Any())
                {
                    e.ReplaceAttributes(e.Attributes().Select(a => a.IsNamespaceDeclaration ? null : a.Name.Namespace != XNamespace.None ? new XAttribute(XNamespace.None.GetName(a.Name.LocalName), a.Value) : a));
                }
            }
            //Vi tar bort kommentarer och rubriker i xml-dokumentet
            StringBuilder sb2 = new StringBuilder();
            StringReader reader = new StringReader(dialogToServer.ToString());
            string line = null;
            while ((line = reader.ReadLine()) != null)
            {
                // Besides comment lines, this drops any line that contains the text
                // "Dialogmelding". Such lines are treated as headings and removed, even when the
                // word appears inside element content or an attribute.
                if (!line.TrimStart().StartsWith("<!--") && !line.TrimStart().Contains("Dialogmelding"))
                {
                    sb2.AppendLine(line);
                }
            }

            // The result is built with AppendLine, so it ends with a newline and holds only the
            // kept lines, one per line.
            return sb2.ToString();
        }

        /// <summary>
        /// Hämta and fort namn, hanterar om personen har mer en ett mellannamn samt suffixe i efternamnet 
        /// </summary>
        /// <param name="names"></param>
        /// <returns></returns>
        private static string GetMiddleName(string[] names)
        {
            string m = "";

            for (int i = 1; i < names.Length - 1; i++)
            {
                m += names[i] + " ";
            }

            return m.Trim();
        }
    }
}
