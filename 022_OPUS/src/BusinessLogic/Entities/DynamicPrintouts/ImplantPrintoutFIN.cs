/*
 * Holds the answers of one implant printout form (a treatment date, per-tooth text, checkbox flags
 * and free-text fields) and converts them to and from XML. ToXml writes every property as a child
 * of a single Root element, and the string constructor reads the same names back, so both must
 * change together when a field is added or renamed. Booleans travel as true/false text and strings
 * as element text, while the two dates are written in different formats. The parameterless
 * constructor leaves every property at its default.
 */
using System;
using System.Xml.Linq;

namespace OPUS.BusinessLogic.Entities.DynamicPrintouts
{
   /// <summary>
   /// A plain data holder: the properties have no validation, and all behaviour lives in the XML
   /// constructor and ToXml.
   /// </summary>
   public class ImplantPrintoutFIN
    {
       /// <summary>
       /// ToXml hands this DateTime straight to XElement, which writes it through XmlConvert in
       /// round-trip form; DateTime.Parse in the constructor accepts that form.
       /// </summary>
       public DateTime TreatmentDate { get; set; }
       /// <summary>
       /// The 28 tooth fields run 11–17, 21–27, 31–37 and 41–47, each stored under an element with
       /// the same name as the property.
       /// </summary>
       public string Tooth11 { get; set; }
       public string Tooth12 { get; set; }
       public string Tooth13 { get; set; }
       public string Tooth14 { get; set; }
       public string Tooth15 { get; set; }
       public string Tooth16 { get; set; }
       public string Tooth17 { get; set; }
       public string Tooth21 { get; set; }
       public string Tooth22 { get; set; }
       public string Tooth23 { get; set; }
       public string Tooth24 { get; set; }
       public string Tooth25 { get; set; }
       public string Tooth26 { get; set; }
       public string Tooth27 { get; set; }
       public string Tooth31 { get; set; }
       public string Tooth32 { get; set; }
       public string Tooth33 { get; set; }
       public string Tooth34 { get; set; }
       public string Tooth35 { get; set; }
       public string Tooth36 { get; set; }
       public string Tooth37 { get; set; }
       public string Tooth41 { get; set; }
       public string Tooth42 { get; set; }
       public string Tooth43 { get; set; }
       public string Tooth44 { get; set; }
       public string Tooth45 { get; set; }
       public string Tooth46 { get; set; }
       public string Tooth47 { get; set; }

       public string MktgNameText { get; set; }
       /// <summary>
       /// MktgNameOnePhase and MktgNameTwoPhase are stored independently; nothing here stops both
       /// from being true or both false.
       /// </summary>
       public bool MktgNameOnePhase { get; set; }
       public bool MktgNameTwoPhase { get; set; }

       public bool ImplantReasonProsProblem { get; set; }
       public bool ImplantReasonMissingTeeth { get; set; }
       public bool ImplantReasonNoOfTeeth { get; set; }
       public bool ImplantReasonLostTeeth { get; set; }
       public bool ImplantReasonOther { get; set; }
       /// <summary>
       /// Each "Other" text is stored independently of its matching flag, so text can survive while
       /// the flag is false.
       /// </summary>
       public string ImplantReasonOtherText { get; set; }

       public bool ProsTreatBoneOrImplantFix { get; set; }
       public bool ProsTreatDetachable { get; set; }

       /// <summary>
       /// MicrobialMedYes and MicrobialMedNo are separate flags with no rule tying them together.
       /// </summary>
       public bool MicrobialMedYes { get; set; }
       public bool MicrobialMedNo { get; set; }
       /// <summary>
       /// Serialized under the element name MicrobialMedication, the one property whose element
       /// name differs from its own.
       /// </summary>
       public string MicrobialMed { get; set; }

       public bool CompInfection { get; set; }
       public bool CompInsatisfactoryPos { get; set; }
       public bool CompNerveDamage { get; set; }
       public bool CompOther { get; set; }
       public string CompOtherText { get; set; }

       public bool GenInfoGenDisease { get; set; }
       public bool GenInfoTherapy { get; set; }
       public bool GenInfoRegSmoking { get; set; }

       public bool BkgdMethodBoneTp { get; set; }
       public bool BkgdMethodBoneRpl { get; set; }
       public bool BkgdMethodMembrane { get; set; }

       public string BkgdMethodMktgName1 { get; set; }
       public string BkgdMethodMktgName2 { get; set; }

       public string ImplantRemovedWhen { get; set; }
       /// <summary>
       /// Unlike TreatmentDate, this date is written with ToShortDateString, so its text depends on
       /// the current culture; if never set it is DateTime.MinValue and is still written and read
       /// back.
       /// </summary>
       public DateTime ImplantRemovedDate { get; set; }

       public bool ImplantRemovalDetaching { get; set; }
       public bool ImplantRemovalInfection { get; set; }
       public bool ImplantRemovalExtTrauma { get; set; }
       public bool ImplantRemovalFalsePos { get; set; }
       public bool ImplantRemovalFracture { get; set; }
       public bool ImplantRemovalOther { get; set; }
       public string ImplantRemovalOtherText { get; set; }

       /// <summary>
       /// Both notes fields are free text; the month is not parsed or range-checked.
       /// </summary>
       public string NotesMonth { get; set; }
       public string NotesText { get; set; }

       /// <summary>
       /// Leaves strings null, flags false and both dates at DateTime.MinValue; ToXml on such an
       /// object writes empty elements for the null strings.
       /// </summary>
       public ImplantPrintoutFIN()
       {
       }

       /// <summary>
       /// Expects text shaped like ToXml output: a Root element holding every child named below.
       /// Malformed XML makes XDocument.Parse throw XmlException; a missing child makes Element
       /// return null and .Value then throws NullReferenceException; text that bool.Parse or
       /// DateTime.Parse cannot read throws FormatException, so no partly filled object is
       /// returned.
       /// </summary>
       public ImplantPrintoutFIN(string xml)
       {
           // Every field below looks up doc.Element("Root") again and then its child by name, so
           // the order of elements in the text does not matter.
           XDocument doc = XDocument.Parse(xml);

           // toX is true, and each boolean guard below assigns it to its property before testing,
           // so those guards always pass.
           bool toX = true;

           // ToShortDateString never returns null, so this guard always passes and TreatmentDate
           // is always parsed from the document.
           if (TreatmentDate.ToShortDateString() != null)
               TreatmentDate = DateTime.Parse(doc.Element("Root").Element("TreatmentDate").Value);
           // The flag is first set to true by the guard and then overwritten with the parsed
           // element; bool.Parse ignores case, so the lowercase true/false that ToXml writes reads
           // back correctly.
           if (MktgNameOnePhase =toX) MktgNameOnePhase = bool.Parse(doc.Element("Root").Element("MktgNameOnePhase").Value);
           if (MktgNameTwoPhase=toX) MktgNameTwoPhase = bool.Parse(doc.Element("Root").Element("MktgNameTwoPhase").Value);
           // On a new object each string property is null, and null differs from string.Empty, so
           // every string guard passes and the element text is copied; an element that ToXml wrote
           // from a null string comes back as an empty string, not null.
           if (MktgNameText != string.Empty) MktgNameText = doc.Element("Root").Element("MktgNameText").Value;
           // The 28 tooth lines copy raw text with no parsing, so any content, including an empty
           // string, is accepted.
           if (Tooth11 != string.Empty) Tooth11 = doc.Element("Root").Element("Tooth11").Value;
           if (Tooth12 != string.Empty) Tooth12 = doc.Element("Root").Element("Tooth12").Value;
           if (Tooth13 != string.Empty) Tooth13 = doc.Element("Root").Element("Tooth13").Value;
           if (Tooth14 != string.Empty) Tooth14 = doc.Element("Root").Element("Tooth14").Value;
           if (Tooth15 != string.Empty) Tooth15 = doc.Element("Root").Element("Tooth15").Value;
           if (Tooth16 != string.Empty) Tooth16 = doc.Element("Root").Element("Tooth16").Value;
           if (Tooth17 != string.Empty) Tooth17 = doc.Element("Root").Element("Tooth17").Value;
           if (Tooth21 != string.Empty) Tooth21 = doc.Element("Root").Element("Tooth21").Value;
           if (Tooth22 != string.Empty) Tooth22 = doc.Element("Root").Element("Tooth22").Value;
           if (Tooth23 != string.Empty) Tooth23 = doc.Element("Root").Element("Tooth23").Value;
           if (Tooth24 != string.Empty) Tooth24 = doc.Element("Root").Element("Tooth24").Value;
           if (Tooth25 != string.Empty) Tooth25 = doc.Element("Root").Element("Tooth25").Value;
           if (Tooth26 != string.Empty) Tooth26 = doc.Element("Root").Element("Tooth26").Value;
           if (Tooth27 != string.Empty) Tooth27 = doc.Element("Root").Element("Tooth27").Value;
           if (Tooth31 != string.Empty) Tooth31 = doc.Element("Root").Element("Tooth31").Value;
           if (Tooth32 != string.Empty) Tooth32 = doc.Element("Root").Element("Tooth32").Value;
           if (Tooth33 != string.Empty) Tooth33 = doc.Element("Root").Element("Tooth33").Value;
           if (Tooth34 != string.Empty) Tooth34 = doc.Element("Root").Element("Tooth34").Value;
           if (Tooth35 != string.Empty) Tooth35 = doc.Element("Root").Element("Tooth35").Value;
           if (Tooth36 != string.Empty) Tooth36 = doc.Element("Root").Element("Tooth36").Value;
           if (Tooth37 != string.Empty) Tooth37 = doc.Element("Root").Element("Tooth37").Value;
           if (Tooth41 != string.Empty) Tooth41 = doc.Element("Root").Element("Tooth41").Value;
           if (Tooth42 != string.Empty) Tooth42 = doc.Element("Root").Element("Tooth42").Value;
           if (Tooth43 != string.Empty) Tooth43 = doc.Element("Root").Element("Tooth43").Value;
           if (Tooth44 != string.Empty) Tooth44 = doc.Element("Root").Element("Tooth44").Value;
           if (Tooth45 != string.Empty) Tooth45 = doc.Element("Root").Element("Tooth45").Value;
           if (Tooth46 != string.Empty) Tooth46 = doc.Element("Root").Element("Tooth46").Value;
           if (Tooth47 != string.Empty) Tooth47 = doc.Element("Root").Element("Tooth47").Value;
           // The reason flags are read one by one with no check between them, so any combination
           // of true values is kept as stored.
           if (ImplantReasonProsProblem =toX) ImplantReasonProsProblem = bool.Parse(doc.Element("Root").Element("ImplantReasonProsProblem").Value);
           if (ImplantReasonMissingTeeth=toX) ImplantReasonMissingTeeth = bool.Parse(doc.Element("Root").Element("ImplantReasonMissingTeeth").Value);
           if (ImplantReasonNoOfTeeth=toX) ImplantReasonNoOfTeeth = bool.Parse(doc.Element("Root").Element("ImplantReasonNoOfTeeth").Value);
           if (ImplantReasonLostTeeth=toX) ImplantReasonLostTeeth = bool.Parse(doc.Element("Root").Element("ImplantReasonLostTeeth").Value);
           if (ImplantReasonOther=toX) ImplantReasonOther = bool.Parse(doc.Element("Root").Element("ImplantReasonOther").Value);
           // Read even when ImplantReasonOther is false, mirroring ToXml, which always writes this
           // text.
           if (ImplantReasonOtherText != string.Empty) ImplantReasonOtherText = doc.Element("Root").Element("ImplantReasonOtherText").Value;
           if (ProsTreatBoneOrImplantFix=toX) ProsTreatBoneOrImplantFix = bool.Parse(doc.Element("Root").Element("ProsTreatBoneOrImplantFix").Value);
           if (ProsTreatDetachable=toX) ProsTreatDetachable = bool.Parse(doc.Element("Root").Element("ProsTreatDetachable").Value);
           if (MicrobialMedYes=toX) MicrobialMedYes = bool.Parse(doc.Element("Root").Element("MicrobialMedYes").Value);
           if (MicrobialMedNo=toX) MicrobialMedNo = bool.Parse(doc.Element("Root").Element("MicrobialMedNo").Value);
           // Reads MicrobialMedication, the element name ToXml uses for MicrobialMed; renaming
           // either side alone breaks the round trip.
           if (MicrobialMed != string.Empty) MicrobialMed = doc.Element("Root").Element("MicrobialMedication").Value;
           if (CompInfection=toX) CompInfection = bool.Parse(doc.Element("Root").Element("CompInfection").Value);
           if (CompInsatisfactoryPos=toX) CompInsatisfactoryPos = bool.Parse(doc.Element("Root").Element("CompInsatisfactoryPos").Value);
           if (CompNerveDamage=toX) CompNerveDamage = bool.Parse(doc.Element("Root").Element("CompNerveDamage").Value);
           if (CompOther=toX) CompOther = bool.Parse(doc.Element("Root").Element("CompOther").Value);
           // Like the other free-text fields, this one is taken verbatim from the element's text,
           // including surrounding whitespace.
           if (CompOtherText != string.Empty) CompOtherText = doc.Element("Root").Element("CompOtherText").Value;
           if (GenInfoGenDisease=toX) GenInfoGenDisease = bool.Parse(doc.Element("Root").Element("GenInfoGenDisease").Value);
           if (GenInfoTherapy=toX) GenInfoTherapy = bool.Parse(doc.Element("Root").Element("GenInfoTherapy").Value);
           if (GenInfoRegSmoking=toX) GenInfoRegSmoking = bool.Parse(doc.Element("Root").Element("GenInfoRegSmoking").Value);
           if (BkgdMethodBoneTp=toX) BkgdMethodBoneTp = bool.Parse(doc.Element("Root").Element("BkgdMethodBoneTp").Value);
           if (BkgdMethodBoneRpl=toX) BkgdMethodBoneRpl = bool.Parse(doc.Element("Root").Element("BkgdMethodBoneRpl").Value);
           if (BkgdMethodMembrane=toX) BkgdMethodMembrane = bool.Parse(doc.Element("Root").Element("BkgdMethodMembrane").Value);
           // The two background method names are plain strings with no link to the three method
           // flags above.
           if (BkgdMethodMktgName1 != string.Empty) BkgdMethodMktgName1 = doc.Element("Root").Element("BkgdMethodMktgName1").Value;
           if (BkgdMethodMktgName2 != string.Empty) BkgdMethodMktgName2 = doc.Element("Root").Element("BkgdMethodMktgName2").Value;
           if (ImplantRemovedWhen != string.Empty) ImplantRemovedWhen = doc.Element("Root").Element("ImplantRemovedWhen").Value;
           // The text ToXml wrote with ToShortDateString is read with DateTime.Parse under the
           // current culture, so a document written under one culture may fail with
           // FormatException or read as a different day under another.
           if (ImplantRemovedDate.ToShortDateString() != null) ImplantRemovedDate = DateTime.Parse(doc.Element("Root").Element("ImplantRemovedDate").Value);
           if (ImplantRemovalDetaching=toX) ImplantRemovalDetaching = bool.Parse(doc.Element("Root").Element("ImplantRemovalDetaching").Value);
           if (ImplantRemovalInfection=toX) ImplantRemovalInfection = bool.Parse(doc.Element("Root").Element("ImplantRemovalInfection").Value);
           if (ImplantRemovalExtTrauma=toX) ImplantRemovalExtTrauma = bool.Parse(doc.Element("Root").Element("ImplantRemovalExtTrauma").Value);
           if (ImplantRemovalFalsePos=toX) ImplantRemovalFalsePos = bool.Parse(doc.Element("Root").Element("ImplantRemovalFalsePos").Value);
           if (ImplantRemovalFracture=toX) ImplantRemovalFracture = bool.Parse(doc.Element("Root").Element("ImplantRemovalFracture").Value);
           if (ImplantRemovalOther=toX) ImplantRemovalOther = bool.Parse(doc.Element("Root").Element("ImplantRemovalOther").Value);
           // Copied whether or not ImplantRemovalOther is true, the same as the other "Other"
           // texts.
           if (ImplantRemovalOtherText != string.Empty) ImplantRemovalOtherText = doc.Element("Root").Element("ImplantRemovalOtherText").Value;
           if (NotesText != string.Empty) NotesText = doc.Element("Root").Element("NotesText").Value;
           // NotesMonth is kept as text exactly as stored; no month number or name is checked.
           if (NotesMonth != string.Empty) NotesMonth = doc.Element("Root").Element("NotesMonth").Value; 
       }

       /// <summary>
       /// Builds the whole document in one nested constructor call: a leading comment, then Root
       /// with one child per property. XElement converts bool and DateTime content through
       /// XmlConvert, giving lowercase true/false and a round-trip date, and a null string becomes
       /// an empty element.
       /// </summary>
       public string ToXml()
       {


           // The comment node sits before Root and is skipped by the string constructor, which
           // goes straight to doc.Element("Root").
           XDocument xDoc = new XDocument(
               new XComment("Implant register"),
               new XElement("Root",
                   new XElement("TreatmentDate", TreatmentDate),
                   new XElement("Tooth11", Tooth11),
                   new XElement("Tooth12", Tooth12),
                   new XElement("Tooth13", Tooth13),
                   new XElement("Tooth14", Tooth14),
                   new XElement("Tooth15", Tooth15),
                   new XElement("Tooth16", Tooth16),
                   new XElement("Tooth17", Tooth17),
                   new XElement("Tooth21", Tooth21),
                   new XElement("Tooth22", Tooth22),
                   new XElement("Tooth23", Tooth23),
                   new XElement("Tooth24", Tooth24),
                   new XElement("Tooth25", Tooth25),
                   new XElement("Tooth26", Tooth26),
                   new XElement("Tooth27", Tooth27),
                   new XElement("Tooth31", Tooth31),
                   new XElement("Tooth32", Tooth32),
                   new XElement("Tooth33", Tooth33),
                   new XElement("Tooth34", Tooth34),
                   new XElement("Tooth35", Tooth35),
                   new XElement("Tooth36", Tooth36),
                   new XElement("Tooth37", Tooth37),
                   new XElement("Tooth41", Tooth41),
                   new XElement("Tooth42", Tooth42),
                   new XElement("Tooth43", Tooth43),
                   new XElement("Tooth44", Tooth44),
                   new XElement("Tooth45", Tooth45),
                   new XElement("Tooth46", Tooth46),
                   new XElement("Tooth47", Tooth47),
                   
                   new XElement("MktgNameText", MktgNameText),
                   new XElement("MktgNameOnePhase", MktgNameOnePhase),
                   new XElement("MktgNameTwoPhase", MktgNameTwoPhase),

                   new XElement("ImplantReasonProsProblem", ImplantReasonProsProblem),
                   new XElement("ImplantReasonMissingTeeth", ImplantReasonMissingTeeth),
                   new XElement("ImplantReasonNoOfTeeth", ImplantReasonNoOfTeeth),
                   new XElement("ImplantReasonLostTeeth", ImplantReasonLostTeeth),
                   new XElement("ImplantReasonOther", ImplantReasonOther),
                   new XElement("ImplantReasonOtherText", ImplantReasonOtherText),

                   new XElement("ProsTreatBoneOrImplantFix", ProsTreatBoneOrImplantFix),
                   new XElement("ProsTreatDetachable", ProsTreatDetachable),
                   new XElement("MicrobialMedYes", MicrobialMedYes),
                   new XElement("MicrobialMedNo", MicrobialMedNo),
                   new XElement("MicrobialMedication", MicrobialMed),

                   new XElement("CompInfection", CompInfection),
                   new XElement("CompInsatisfactoryPos", CompInsatisfactoryPos),
                   new XElement("CompNerveDamage", CompNerveDamage),
                   new XElement("CompOther", CompOther),
                   new XElement("CompOtherText", CompOtherText),

                   new XElement("GenInfoGenDisease", GenInfoGenDisease),
                   new XElement("GenInfoTherapy", GenInfoTherapy),
                   new XElement("GenInfoRegSmoking", GenInfoRegSmoking),

                   new XElement("BkgdMethodBoneTp", BkgdMethodBoneTp),
                   new XElement("BkgdMethodBoneRpl", BkgdMethodBoneRpl),
                   new XElement("BkgdMethodMembrane", BkgdMethodMembrane),

                   new XElement("BkgdMethodMktgName1", BkgdMethodMktgName1),
                   new XElement("BkgdMethodMktgName2", BkgdMethodMktgName2),

                   new XElement("ImplantRemovedWhen", ImplantRemovedWhen),
                   new XElement("ImplantRemovedDate", ImplantRemovedDate.ToShortDateString()),

                   new XElement("ImplantRemovalDetaching", ImplantRemovalDetaching),
                   new XElement("ImplantRemovalInfection", ImplantRemovalInfection),
                   new XElement("ImplantRemovalExtTrauma", ImplantRemovalExtTrauma),
                   new XElement("ImplantRemovalFalsePos", ImplantRemovalFalsePos),
                   new XElement("ImplantRemovalFracture", ImplantRemovalFracture),
                   new XElement("ImplantRemovalOther", ImplantRemovalOther),
                   new XElement("ImplantRemovalOtherText", ImplantRemovalOtherText),

                   new XElement("NotesText", NotesText),
                   new XElement("NotesMonth", NotesMonth)
                   ));

           // XDocument.ToString returns indented text without an XML declaration, which
           // XDocument.Parse in the string constructor reads as is.
           return xDoc.ToString();
       }
    }
}
