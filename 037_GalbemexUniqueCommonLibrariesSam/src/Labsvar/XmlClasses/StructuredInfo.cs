/*
 * Maps a StructuredInfo element with a coded Type followed by five lists of typed entries:
 * TextInfo, IntegerInfo, PhysicalInfo, CodedInfo and BooleanInfo elements. Each list is written as
 * repeated elements directly under StructuredInfo, with no wrapper, and a list that is null or
 * empty writes nothing.
 */
using System;
using System.Xml.Serialization;
using System.ComponentModel;
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar.XmlClasses {



    [Serializable, XmlRoot(ElementName="StructuredInfo", IsNullable=false)]
    public class StructuredInfo {
        [XmlElement(typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS), ElementName="Type", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __Type;
        /// <summary>
        /// On reading, elements of each kind are gathered into the matching collection; when no
        /// element of a kind appears its collection may stay null, so check for null before
        /// iterating.
        /// </summary>
        [XmlElement(typeof(TextInfo), ElementName="TextInfo", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TextInfoCollection __TextInfoCollection;
        [XmlElement(typeof(IntegerInfo), ElementName="IntegerInfo", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public IntegerInfoCollection __IntegerInfoCollection;
        [XmlElement(typeof(PhysicalInfo), ElementName="PhysicalInfo", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public PhysicalInfoCollection __PhysicalInfoCollection;
        [XmlElement(typeof(CodedInfo), ElementName="CodedInfo", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CodedInfoCollection __CodedInfoCollection;
        [XmlElement(typeof(BooleanInfo), ElementName="BooleanInfo", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public BooleanInfoCollection __BooleanInfoCollection;


	    public StructuredInfo () {
	    }
	}
}
