// The FM EPJ API messages (KITH forskrivningsmodul/epjapi 2018-07-30) that the adapter and the mappers send and read.
// Each class holds only the elements they set or read; requests serialize and
// replies deserialize through XmlSerializer in the schema's namespace, as the generated Virkestoff does.
using System;
using System.Collections.Generic;
using System.Xml.Serialization;

namespace Rallavik.ERecept.EreceptEntities
{
    /// <summary>
    /// Holds the XML handling shared by every message class below: each request's Serialize and
    /// each reply's static Deserialize call into here, so the namespace and the serializer setup
    /// live in one place.
    /// </summary>
    internal static class EpjApiXml
    {
        /// <summary>
        /// Every XmlType and XmlRoot in this file names this constant, so child elements are
        /// written and matched in one namespace; when a reply is read, an element in another
        /// namespace is not bound to any property.
        /// </summary>
        public const string Namespace = "http://www.kith.no/xmlstds/eresept/forskrivningsmodul/epjapi/2018-07-30";

        /// <summary>
        /// Builds the serializer from the message's runtime type, so a request passed as object is
        /// written under its own XmlRoot. Writing to a StringWriter makes the XML declaration say
        /// utf-16, and the serializer adds its default xsi and xsd namespace declarations to the
        /// root. Reference properties left null are omitted, while bool and DateTime members are
        /// written even when never set.
        /// </summary>
        public static string Serialize(object message)
        {
            using (var writer = new System.IO.StringWriter())
            {
                new XmlSerializerFactory().CreateSerializer(message.GetType()).Serialize(writer, message);
                return writer.ToString();
            }
        }

        /// <summary>
        /// Reads one reply of type T. If the root element does not match T's XmlRoot name and
        /// namespace, Deserialize throws InvalidOperationException, and malformed XML surfaces the
        /// same way. XmlReader.Create with default settings rejects a document that carries a DTD.
        /// </summary>
        public static T Deserialize<T>(string input)
        {
            using (var reader = new System.IO.StringReader(input))
            {
                return (T)new XmlSerializerFactory().CreateSerializer(typeof(T)).Deserialize(System.Xml.XmlReader.Create(reader));
            }
        }
    }

    // Code values

    [XmlType(Namespace = EpjApiXml.Namespace)]
    public class CS
    {
        /// <summary>
        /// Both values are written as attributes on the element rather than as child elements, and
        /// a null one is left out.
        /// </summary>
        [XmlAttribute] public string V { get; set; }
        [XmlAttribute] public string DN { get; set; }
    }

    /// <summary>
    /// CV carries CS's attributes plus S and OT. CV1 further down lacks only OT; the two are kept
    /// as separate XML types so that Ident and Ident1 can each refer to their own.
    /// </summary>
    [XmlType(Namespace = EpjApiXml.Namespace)]
    public class CV
    {
        [XmlAttribute] public string V { get; set; }
        [XmlAttribute] public string S { get; set; }
        [XmlAttribute] public string DN { get; set; }
        [XmlAttribute] public string OT { get; set; }
    }

    [XmlType(Namespace = EpjApiXml.Namespace)]
    public class CV1
    {
        [XmlAttribute] public string V { get; set; }
        [XmlAttribute] public string S { get; set; }
        [XmlAttribute] public string DN { get; set; }
    }

    [XmlType(Namespace = EpjApiXml.Namespace)]
    public class URL
    {
        /// <summary>
        /// The only content is the V attribute, so a telecom address is one element with a single
        /// attribute.
        /// </summary>
        [XmlAttribute] public string V { get; set; }
    }

    // Request parts

    [XmlType(Namespace = EpjApiXml.Namespace)]
    public class Ident
    {
        public string Id { get; set; }
        public CV TypeId { get; set; }
    }

    [XmlType(Namespace = EpjApiXml.Namespace)]
    public class Ident1
    {
        /// <summary>
        /// Ident1 mirrors Ident but takes a CV1 type id. Organisation uses it for its identifiers,
        /// while Pasient and BrukerInfo use Ident.
        /// </summary>
        public string Id { get; set; }
        public CV1 TypeId { get; set; }
    }

    [XmlType(Namespace = EpjApiXml.Namespace)]
    public class TeleCom
    {
        public CS TypeTelecom { get; set; }
        public URL TeleAddress { get; set; }
    }

    [XmlType(Namespace = EpjApiXml.Namespace)]
    public class Address
    {
        public CS Type { get; set; }
        public string StreetAdr { get; set; }
        public string PostalCode { get; set; }
        public string City { get; set; }
        public CS County { get; set; }
    }

    [XmlType(Namespace = EpjApiXml.Namespace)]
    public class Pasient
    {
        /// <summary>
        /// There is no wrapper element: each Ident is written as its own Id element directly inside
        /// Pasient, and every Id element read is added to the list. With no initializer, a Pasient
        /// built in code without ids leaves the list null and writes no Id.
        /// </summary>
        [XmlElement("Id")] public List<Ident> Id { get; set; }
        public string Etternavn { get; set; }
        public string Fornavn { get; set; }
        /// <summary>
        /// DataType date writes only the date part, so the time of day is dropped. Because the
        /// property is non-nullable, the element is always written.
        /// </summary>
        [XmlElement(DataType = "date")] public DateTime Fodseldato { get; set; }
        public CS Kjonn { get; set; }
        public Address Adresse { get; set; }
        /// <summary>
        /// Follows the same inline rule as Id: one Telekommunikasjon element per list item, with no
        /// wrapper.
        /// </summary>
        [XmlElement("Telekommunikasjon")] public List<TeleCom> Telekommunikasjon { get; set; }
    }

    [XmlType(Namespace = EpjApiXml.Namespace)]
    public class MergePasient
    {
        /// <summary>
        /// Wraps one Pasient so that SlaSammenPasienter can name its two patients as the Primaer
        /// and Sekundaer elements.
        /// </summary>
        public Pasient Pasient { get; set; }
    }

    [XmlType(Namespace = EpjApiXml.Namespace)]
    public class LoginInfo
    {
        public string BrukerNavn { get; set; }
        public string Passord { get; set; }
        public string HerId { get; set; }
    }

    [XmlType(Namespace = EpjApiXml.Namespace)]
    public class BrukerInfo
    {
        public string BrukerNavn { get; set; }
        public string Passord { get; set; }
        public string Etternavn { get; set; }
        public string Fornavn { get; set; }
        public string Mellomnavn { get; set; }
        /// <summary>
        /// Role and Id repeat as bare elements inside BrukerInfo, so three roles give three
        /// consecutive Role elements.
        /// </summary>
        [XmlElement("Role")] public List<CS> Role { get; set; }
        [XmlElement("Id")] public List<Ident> Id { get; set; }
        public CS Status { get; set; }
        public Address Adresse { get; set; }
    }

    [XmlType(Namespace = EpjApiXml.Namespace)]
    public class Organisation
    {
        public string OrganisationName { get; set; }
        /// <summary>
        /// Starts as an empty list so callers can add identifiers without a null check; an empty
        /// list writes no Ident element.
        /// </summary>
        [XmlElement("Ident")] public List<Ident1> Ident { get; set; } = new List<Ident1>();
    }

    [XmlType(Namespace = EpjApiXml.Namespace)]
    public class Organization
    {
        /// <summary>
        /// Created eagerly, so a new Organization always writes an Organisation element. With
        /// Organisasjon.Institusjon this gives the nesting Organisasjon, Institusjon, Organisation,
        /// and then OrganisationName and the Ident elements.
        /// </summary>
        public Organisation Organisation { get; set; } = new Organisation();
    }

    [XmlType(Namespace = EpjApiXml.Namespace)]
    public class Organisasjon
    {
        /// <summary>
        /// Not created by default, so an Organisasjon whose Institusjon is left null serializes as
        /// an empty element.
        /// </summary>
        public Organization Institusjon { get; set; }
    }

    // Requests

    [XmlRoot(Namespace = EpjApiXml.Namespace)]
    public class StartPasient
    {
        /// <summary>
        /// Elements are written in property order: LoginInfo, Pasient, AnsvarligLege, Callback,
        /// Organisasjon.
        /// </summary>
        public LoginInfo LoginInfo { get; set; }
        public Pasient Pasient { get; set; }
        public string AnsvarligLege { get; set; }
        /// <summary>
        /// Callback is non-nullable, so it is always sent, as false when never set.
        /// </summary>
        public bool Callback { get; set; }
        public Organisasjon Organisasjon { get; set; }
        public string Serialize() { return EpjApiXml.Serialize(this); }
    }

    [XmlRoot(Namespace = EpjApiXml.Namespace)]
    public class StartInbox
    {
        public LoginInfo LoginInfo { get; set; }
        public string VarslingId { get; set; }
        public bool Callback { get; set; }
        public Organisasjon Organisasjon { get; set; }
        public string Serialize() { return EpjApiXml.Serialize(this); }
    }

    [XmlRoot(Namespace = EpjApiXml.Namespace)]
    public class LesVarerIBruk
    {
        public LoginInfo LoginInfo { get; set; }
        public Pasient Pasient { get; set; }
        public string Serialize() { return EpjApiXml.Serialize(this); }
    }

    [XmlRoot(Namespace = EpjApiXml.Namespace)]
    public class LesVarslinger
    {
        public LoginInfo LoginInfo { get; set; }
        public string Serialize() { return EpjApiXml.Serialize(this); }
    }

    [XmlRoot(Namespace = EpjApiXml.Namespace)]
    public class LesCave
    {
        public LoginInfo LoginInfo { get; set; }
        public Pasient Pasient { get; set; }
        public string Serialize() { return EpjApiXml.Serialize(this); }
    }

    [XmlRoot(Namespace = EpjApiXml.Namespace)]
    public class LesSisteVibCaveOppdatering
    {
        public LoginInfo LoginInfo { get; set; }
        public Pasient Pasient { get; set; }
        public string Serialize() { return EpjApiXml.Serialize(this); }
    }

    [XmlRoot(Namespace = EpjApiXml.Namespace)]
    public class Lukk
    {
        public LoginInfo LoginInfo { get; set; }
        public string Serialize() { return EpjApiXml.Serialize(this); }
    }

    [XmlRoot(Namespace = EpjApiXml.Namespace)]
    public class SkrivBrukerInfo
    {
        public LoginInfo LoginInfo { get; set; }
        /// <summary>
        /// Each BrukerInfo becomes its own BrukerInfo element directly under the root. The list
        /// starts empty, so an unfilled request writes only LoginInfo.
        /// </summary>
        [XmlElement("BrukerInfo")] public List<BrukerInfo> BrukerInfo { get; set; } = new List<BrukerInfo>();
        public string Serialize() { return EpjApiXml.Serialize(this); }
    }

    [XmlRoot(Namespace = EpjApiXml.Namespace)]
    public class SlaSammenPasienter
    {
        public LoginInfo LoginInfo { get; set; }
        /// <summary>
        /// The two MergePasient wrappers produce the Primaer and Sekundaer elements, each holding
        /// one Pasient.
        /// </summary>
        public MergePasient Primaer { get; set; }
        public MergePasient Sekundaer { get; set; }
        public string AnsvarligLegeHprId { get; set; }
        public string Serialize() { return EpjApiXml.Serialize(this); }
    }

    // Replies

    [XmlType(Namespace = EpjApiXml.Namespace)]
    public class typeSvar
    {
        /// <summary>
        /// This is the base of every reply type here, so each reply inherits these three elements
        /// ahead of its own. Returkode is nullable, so a reply that lacks it reads as null rather
        /// than 0.
        /// </summary>
        public int? Returkode { get; set; }
        public string Feilmelding { get; set; }
        public string InternFeilmelding { get; set; }
    }

    [XmlRoot(Namespace = EpjApiXml.Namespace)]
    public class StartPasientSvar : typeSvar
    {
        /// <summary>
        /// The input's root must be StartPasientSvar in the namespace; any other root makes
        /// EpjApiXml.Deserialize throw.
        /// </summary>
        public static StartPasientSvar Deserialize(string input) { return EpjApiXml.Deserialize<StartPasientSvar>(input); }
    }

    [XmlRoot(Namespace = EpjApiXml.Namespace)]
    public class StartInboxSvar : typeSvar
    {
        public static StartInboxSvar Deserialize(string input) { return EpjApiXml.Deserialize<StartInboxSvar>(input); }
    }

    [XmlRoot(Namespace = EpjApiXml.Namespace)]
    public class LukkSvar : typeSvar
    {
        public static LukkSvar Deserialize(string input) { return EpjApiXml.Deserialize<LukkSvar>(input); }
    }

    [XmlRoot(Namespace = EpjApiXml.Namespace)]
    public class SkrivBrukerInfoSvar : typeSvar
    {
        public static SkrivBrukerInfoSvar Deserialize(string input) { return EpjApiXml.Deserialize<SkrivBrukerInfoSvar>(input); }
    }

    [XmlRoot(Namespace = EpjApiXml.Namespace)]
    public class SlaSammenPasienterSvar : typeSvar
    {
        public static SlaSammenPasienterSvar Deserialize(string input) { return EpjApiXml.Deserialize<SlaSammenPasienterSvar>(input); }
    }

    [XmlRoot(Namespace = EpjApiXml.Namespace)]
    public class LesVarerIBrukSvar : typeSvar
    {
        /// <summary>
        /// Resept elements sit directly under the root. Because the list starts empty, a reply with
        /// no prescriptions yields an empty list rather than null.
        /// </summary>
        [XmlElement("Resept")] public List<Resept> Resept { get; set; } = new List<Resept>();
        public static LesVarerIBrukSvar Deserialize(string input) { return EpjApiXml.Deserialize<LesVarerIBrukSvar>(input); }
    }

    [XmlRoot(Namespace = EpjApiXml.Namespace)]
    public class LesVarslingerSvar : typeSvar
    {
        /// <summary>
        /// Follows the Resept rule: inline Varsling elements, and an empty list when none are
        /// present.
        /// </summary>
        [XmlElement("Varsling")] public List<Varsling> Varsling { get; set; } = new List<Varsling>();
        public static LesVarslingerSvar Deserialize(string input) { return EpjApiXml.Deserialize<LesVarslingerSvar>(input); }
    }

    [XmlRoot(Namespace = EpjApiXml.Namespace)]
    public class LesCaveSvar : typeSvar
    {
        /// <summary>
        /// Follows the same rule for CAVE elements.
        /// </summary>
        [XmlElement("CAVE")] public List<CAVE> CAVE { get; set; } = new List<CAVE>();
        public static LesCaveSvar Deserialize(string input) { return EpjApiXml.Deserialize<LesCaveSvar>(input); }
    }

    [XmlRoot(Namespace = EpjApiXml.Namespace)]
    public class LesSisteVibCaveOppdateringSvar : typeSvar
    {
        /// <summary>
        /// Each timestamp is nullable, so an element absent from the reply stays null instead of
        /// becoming DateTime's default.
        /// </summary>
        public DateTime? SisteVibOppdatering { get; set; }
        public DateTime? SisteCaveOppdatering { get; set; }
        public DateTime? SisteTakstOppdatering { get; set; }
        public DateTime? SisteOppdateringMax { get; set; }
        public static LesSisteVibCaveOppdateringSvar Deserialize(string input) { return EpjApiXml.Deserialize<LesSisteVibCaveOppdateringSvar>(input); }
    }

    // Reply parts

    [XmlType(Namespace = EpjApiXml.Namespace)]
    public class Varsling
    {
        public string VarslingId { get; set; }
        public string Melding { get; set; }
        public string Avsender { get; set; }
        public Pasient Pasient { get; set; }
    }

    [XmlType(Namespace = EpjApiXml.Namespace)]
    public class ReseptDokHandelsvare
    {
        /// <summary>
        /// XmlText on a byte array means the element's text is base64, decoded into these bytes
        /// when read; only the element name tells the two document kinds apart.
        /// </summary>
        [XmlText] public byte[] Value { get; set; }
    }

    [XmlType(Namespace = EpjApiXml.Namespace)]
    public class ReseptDokLegemiddel
    {
        [XmlText] public byte[] Value { get; set; }
    }

    [XmlType(Namespace = EpjApiXml.Namespace)]
    public class SeponeringsInfomasjon
    {
        /// <summary>
        /// Non-nullable, so a missing Seponeringsdato element reads as DateTime's default value.
        /// </summary>
        public DateTime Seponeringsdato { get; set; }
        public string Seponeringsgrunn { get; set; }
        public string SeponertAv { get; set; }
        public bool? Kladd { get; set; }
    }

    [XmlType(Namespace = EpjApiXml.Namespace)]
    public class Resept
    {
        public string ForskrivningsId { get; set; }
        public string ForrigeForskrivningsId { get; set; }
        public string RegistrertAv { get; set; }
        public string AnsvarligLege { get; set; }
        public BrukerInfo Forskriver { get; set; }
        public string SignertAv { get; set; }
        public DateTime? ForskrivningsDato { get; set; }
        public DateTime? InstitueringsDato { get; set; }
        public string InstituertAv { get; set; }
        /// <summary>
        /// This is an element choice: whichever of the two elements appears decides whether Item
        /// holds a ReseptDokHandelsvare or a ReseptDokLegemiddel, so readers must type-test it. On
        /// write, the runtime type picks the element name, and a type outside the two makes
        /// serialization throw.
        /// </summary>
        [XmlElement("ReseptDokHandelsvare", typeof(ReseptDokHandelsvare))]
        [XmlElement("ReseptDokLegemiddel", typeof(ReseptDokLegemiddel))]
        public object Item { get; set; }
        public string Legemiddelform { get; set; }
        public string RegistreringsType { get; set; }
        public string Styrke { get; set; }
        public string Varenavn { get; set; }
        public string VibStatus { get; set; }
        public string LibId { get; set; }
        public CV Kortdose { get; set; }
        public SeponeringsInfomasjon SeponeringsInfomasjon { get; set; }
        public bool? Kladd { get; set; }
    }

    /// <summary>One package line read from a prescription document (size and its unit's display name).</summary>
    public class PakningsinfoResept
    {
        public string Pakningsstr { get; set; }
        public string EnhetPakning_DN { get; set; }
    }

    [XmlType(Namespace = EpjApiXml.Namespace)]
    public class LegemiddelMerkevare
    {
        public CV ATCKode { get; set; }
        public string LegemiddelId { get; set; }
        public string LegemiddelNavn { get; set; }
        /// <summary>
        /// Each Virkestoff element becomes one list item. With no initializer, a
        /// LegemiddelMerkevare without any keeps the list null.
        /// </summary>
        [XmlElement("Virkestoff")] public List<Virkestoff> Virkestoff { get; set; }
    }

    [XmlType(Namespace = EpjApiXml.Namespace)]
    public class ATC
    {
        /// <summary>
        /// Wraps a single CV so that an ATC code can be one of CAVE's three Item choices.
        /// </summary>
        public CV ATCKode { get; set; }
    }

    [XmlType(Namespace = EpjApiXml.Namespace)]
    public class CAVEOppdaget
    {
        /// <summary>
        /// Offers four choices: Alder as a string, Dato as a date without time, and IkkeOppgitt and
        /// Ukjent both as bool. Because two choices share the bool type, the value alone cannot
        /// tell which element it came from, so XmlChoiceIdentifier names ItemElementName to carry
        /// that.
        /// </summary>
        [XmlElement("Alder", typeof(string))]
        [XmlElement("Dato", typeof(DateTime), DataType = "date")]
        [XmlElement("IkkeOppgitt", typeof(bool))]
        [XmlElement("Ukjent", typeof(bool))]
        [XmlChoiceIdentifier("ItemElementName")]
        public object Item { get; set; }

        /// <summary>
        /// XmlIgnore keeps this out of the XML itself. On read, the serializer sets it to the
        /// member matching the element found; on write, it must name the element to emit and agree
        /// with Item's type.
        /// </summary>
        [XmlIgnore] public ItemChoiceType ItemElementName { get; set; }
    }

    [XmlType(Namespace = EpjApiXml.Namespace)]
    public class CAVE
    {
        public string CAVEId { get; set; }
        /// <summary>
        /// Whichever of LegemiddelMerkevare, Virkestoff or ATC appears sets Item to that type;
        /// readers test Item's type to learn what the reaction concerns.
        /// </summary>
        [XmlElement("LegemiddelMerkevare", typeof(LegemiddelMerkevare))]
        [XmlElement("Virkestoff", typeof(Virkestoff))]
        [XmlElement("ATC", typeof(ATC))]
        public object Item { get; set; }
        public bool? HjelpestoffReaksjon { get; set; }
        public CV Reaksjon { get; set; }
        public CV Kilde { get; set; }
        public CV Sannsynlighet { get; set; }
        public CS Alvorlighetsgrad { get; set; }
        public bool? Avkreftet { get; set; }
        public CAVEOppdaget Oppdaget { get; set; }
        public string GrunnlagForCAVE { get; set; }
        /// <summary>
        /// Non-nullable, so a missing RegisteringsDato reads as DateTime's default.
        /// </summary>
        public DateTime RegisteringsDato { get; set; }
        public string Signatur { get; set; }
        public bool? Innaktiv { get; set; }
    }
}
