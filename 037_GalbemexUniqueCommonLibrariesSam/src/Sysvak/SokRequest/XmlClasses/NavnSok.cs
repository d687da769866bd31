// Name search fields of the Sysvak search request and their operators, named by SokRequest and
// SysvakSokRequestHandler. Each holds the operator and the value searched for. The operator names stand in no
// file (the handler parses them by name from the caller's text and writes them as the element's text): the simplest
// set is given, exact match and starts-with for a name, the extended set adding contains; their numbers are the next
// free ones, 0 upwards.
using System;
using System.ComponentModel;
using System.Xml.Schema;
using System.Xml.Serialization;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokRequest.XmlClasses
{
    /// <summary>How a name (middle name, postal place) is matched.</summary>
    public enum SokOperator
    {
        Eksakt = 0,
        StarterMed = 1,
    }

    /// <summary>How a first or last name is matched: SokOperator's and a contains-search.</summary>
    public enum SokOperatorUtvidet
    {
        Eksakt = 0,
        StarterMed = 1,
        Inneholder = 2,
    }

    [Serializable]
    public class NavnSok
    {
        [XmlElement(ElementName = "SokOperator", Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public SokOperator __SokOperator;
        [XmlElement(ElementName = "SokVerdi", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __SokVerdi;

        [XmlIgnore]
        public SokOperator SokOperator { get { return __SokOperator; } set { __SokOperator = value; } }
    }

    [Serializable]
    public class UtvidetNavnSok
    {
        [XmlElement(ElementName = "SokOperator", Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public SokOperatorUtvidet __SokOperator;
        [XmlElement(ElementName = "SokVerdi", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __SokVerdi;

        [XmlIgnore]
        public SokOperatorUtvidet SokOperator { get { return __SokOperator; } set { __SokOperator = value; } }
    }
}
