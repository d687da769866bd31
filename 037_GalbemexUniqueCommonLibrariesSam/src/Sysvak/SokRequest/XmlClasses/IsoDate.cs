/*
 * XML-serialization shape for a date kept as separate gYear, gMonth and gDay elements, each stored
 * as its raw string, so a year alone, or a year and month, can be carried. ConvertToDateTime
 * builds a DateTime only when all three parts are present.
 */
using System;
using System.CodeDom.Compiler;
using System.ComponentModel;
using System.Xml;
using System.Xml.Serialization;


namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokRequest.XmlClasses
{
    /// <remarks/>
    [SerializableAttribute()]
    [XmlTypeAttribute(TypeName="IsoDate")]
    [EditorBrowsable(EditorBrowsableState.Advanced)]
    public class IsoDate {
        /// <summary>
        /// The year string as the handler writes it, for example "2008". With IsNullable false, a
        /// null field is left out of the XML.
        /// </summary>
        [XmlElementAttribute(ElementName="YYYY", IsNullable = false, DataType="gYear", Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __YYYY;

        [XmlElementAttribute(ElementName="MM", IsNullable = false, DataType="gMonth", Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __MM;

        [XmlElementAttribute(ElementName="DD", IsNullable = false, DataType="gDay", Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __DD;

        /// <remarks>
        /// Notice that this can't be representet as an DateTime or even a partial DateTime,
        /// because the XsdDateTime object requires that all entries in the type are given.
        /// </remarks>
        public DateTime? ConvertToDateTime()
        {
            // Returns null unless all three strings are non-empty, so partial dates never produce
            // a DateTime.
            if (!string.IsNullOrEmpty(__YYYY) &&
                !string.IsNullOrEmpty(__MM) &&
                !string.IsNullOrEmpty(__DD))
            {
                int year;
                int month;
                int day;

                DateTime dtObj = new();

                // Leading dashes are trimmed so that "--03" and "---05" read as 3 and 5.
                if (int.TryParse(__YYYY, out year) &&
                    int.TryParse(__MM.TrimStart('-'), out month) &&
                    int.TryParse(__DD.TrimStart('-'), out day))
                {
                    dtObj = new DateTime(year, month, day);
                }
                return dtObj;
            }
            else
            {
                return null;
            }
        }
    }
}
