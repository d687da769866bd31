using System;
using System.Collections.Generic;
using System.Reflection;
using System.Xml;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using System.Linq;
using System.Collections;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MessageCodes
{
    /// <summary>
    /// Process-wide registry of national code lists, loaded once from embedded resources and keyed
    /// by full OID.
    /// </summary>
    public sealed class MessageCode
    {
        /// <summary>
        /// Enum values are the short OID suffixes, so the number matters and not the name. Two
        /// names differ from their values: 7426 maps to 7322 and 8655 maps to 8627.
        /// </summary>
        public enum KithCode
        {
            code_1101_JaNei = 1101,
            code_1103_JaNeiUkjent = 1103,
            code_1203_ForholdsOperatorer = 1203,
            code_1204_Komprimeringsalgoritme = 1204,
            code_3101_Kjonn = 3101,
            code_3105_Bosituasjon_barn_og_ungdom = 3105,
            code_3109_Samtykke = 3109,
            code_3303_Spraak = 3303,
            code_3401_Adressetype = 3401,
            code_3402_Kommunenummer = 3402,
            code_4101_Betalingskategori = 4101,
            code_4702_Dokumenttilknytning = 4702,
            code_7110_Icd10 = 7110,
            code_7160_Icpc = 7160,
            code_7170_Icpc2 = 7170,
            code_7210_NCSP = 7210,
            code_7300_UtskrevetTil = 7300,
            code_7301_Rolle_til_helsetjenesteenhet = 7301,
            code_7302_InternHastegrad = 7302,
            code_7303_Svarrapporteringsprioritet = 7303,
            code_7304_Meldingsbekreftelse = 7304,
            code_7306_StatusForRapportS1 = 7306,
            code_7307_StatusForMedisinering = 7307,
            code_7309_tjenestetype = 7309,
            code_7315_MeldingstypeS1 = 7315,
            code_7317_Pasientrelasjon = 7317,
            code_7318_Rolle_til_tjensteyter = 7318,
            code_7319_Pasientrelasjon = 7319,
            code_7320_RolleTilTjenesteyter = 7320,
            code_7321_TemaForNotat = 7321,
            code_7426_HelsepersonellregisteretsKlassifikasjonAvSpesialiteter = 7322,
            code_7601_Foresporsler = 7601,
            code_7602_BestilteTimer = 7602,
            code_7603_Kommunikasjonstest = 7603,
            code_8112_RolleTilMottaker = 8112,
            code_8113_Prosesstatus = 8113,
            code_8114_TypeDokumentreferanse = 8114,
            code_8115_OnsketSvarprioritet = 8115,
            code_8116_IdTypeForPersoner = 8116,
            code_8117_AvvikVedMottakAvElektroniskMelding = 8117,
            code_8121_Aksjonskode = 8121,
            code_8122_KodeTrekkAlternativ = 8122,
            code_8123_KodeTrekktype = 8123,
            code_8151_Hjelpemidler = 8151,
            code_8202_TypeLaboratoriemelding = 8202,
            code_8221_FeilmeldingerForApplikasjonskvittering = 8221,
            code_8230_StatusTilAktivitetEllerTjeneste = 8230,
            code_8231_typeTekstsvar = 8231,
            code_8233_KliniskOpplysning = 8233,
            code_8234_TypeTekstsvarIKommentarTilRekvisisjonOgHenvisning = 8234,
            code_8235_Kommunikasjonsmetode = 8235,
            code_8237_Location = 8237,
            code_8240_Kontakttype = 8240,
            code_8241_TypeIdentifikasjonAvPersonIHelsevesenet = 8241,
            code_8242_SubLocation = 8242,
            code_8244_AvviksmarkorISvarrapporteringAvMedisinskeTtjenester = 8244,
            code_8246_Refusjonsgrunnlag = 8246,
            code_8247_BehovForledsagelse = 8247,
            code_8248_FormaalMedTjenesten = 8248,
            code_8249_Transportansvarlig = 8249,
            code_8250_MottagerAvYttTjeneste = 8250,
            code_8251_RolleTilLokalitet = 8251,
            code_8252_RaadGittTil = 8252,
            code_8254_TypeRelasjon = 8254,
            code_8258_StatusForMottakAvMelding = 8258,
            code_8263_MeldingstyperHenvisning = 8263,
            code_8264_TjenestekoderForTimereservasjon = 8264,
            code_8267_Meldingstype = 8267,
            code_8268_TypeIdentifikasjon = 8268,
            code_8279_MeldingensFunksjon = 8279,
            code_8304_InternHastegrad = 8304,
            code_8311_TypeTekstsvarS1 = 8311,
            code_8323_StatusPaaMelding = 8323,
            code_8325_TidspunktPaaDagen = 8325,
            code_8327_OffisiellPersonidentifikasjon = 8327,
            code_8329_Dokumenttype = 8329,
            code_8330_Adressat = 8330,
            code_8331_TypeUspesifisertForesporsel = 8331,
            code_8403_BarnevernetsRolle = 8403,
            code_8417_Hjemmespraak = 8417,
            code_8422_Omsorgsrolle = 8422,
            code_8423_EtniskTilhorighet = 8423,
            code_8426_Debitor = 8426,
            code_8432_Kontakttype = 8432,
            code_8434_StedForAktivitet = 8434,
            code_8447_HenvisningsgrunnBarne = 8447,
            code_8448_BarnetsMiljo = 8448,
            code_8451_Fagomraade = 8451,
            code_8455_Henvisningstype = 8455,
            code_8480_PakkeforløpKreft = 8480,
            code_8485_UtfallAvVurderingAvHenvisningen = 8485,
            code_8626_Fagomraade = 8626,
            code_8655_Helsehjelpsomraade = 8627,
            code_8724_JuridiskSivilstatus = 8724,
            code_9026_Bruksomraade = 9026,
            code_9032_TypePersonidentifikasjon = 9032,
            code_9033_Slektskap = 9033,
            code_9034_HelsepersonsRollerIForholdTilPasient = 9034,
            code_9040_HelsevirksomhetType = 9040,
            code_9043_Landkoder = 9043,
            code_9050_Omsorgsfunksjon = 9050,
            code_9051_IdTyperForOrganisatoriskeEnheter = 9051,
            code_9057_RollerRelatertTilProduksjonAvNotat = 9057,
            code_9060_KategoriHelsepersonell = 9060,
            code_9061_TypeTelekommunikasjon = 9061,
            code_9064_StatusForInnhentingAvPasientensSamtykke = 9064,
            code_9065_TypeForesporselVedrEPJOverforing = 9065,
            code_9066_KategoriIJournalInformasjon = 9066,
            code_9067_HastegradForASvarePaForesporsel = 9067,
            code_9068_FormalMedForesporselOmInformasjonFraEPJ = 9068,
            code_9069_SvarkategoriOverforingAvEPJInformasjon = 9069,
            code_9075_Administreringsmaate = 9075,
            code_9076_Legemiddeltype = 9076,
            code_9078_Legemiddelform = 9078,
            code_9081_Tidsenhet = 9081,
            code_9082_Ukedag = 9082,
            code_9083_AdministrasjonsstatusForskrevetLegemiddel = 9083,
            code_9085_Maaleenhet = 9085,
            code_9090_Benevning_for_legemidlers_styrke = 9090,
            code_9101_Legemiddel_bruksomraade = 9101,
            code_9103_Multidose = 9103,
            code_9104_Status_til_forskrivning = 9104,
            code_9111_iPLOSFunksjonsvariabel = 9111,
            code_9121_Hendelseskode = 9121,
            code_9131_TypeHendelse = 9131,
            code_9132_OppgaverVedLegemiddeladministrering = 9132,
            code_9135_LegemiddelUtleveringsform = 9135,
            code_9136_SarskilteTiltak = 9136,
            code_9137_TypeInnholdKonsultasjonsmelding = 9137,
            code_9147_DatoerForMottakOgVurderingAvHenvisning = 9147,
            code_9151_iPLOSTjenestetype = 9151,
            code_9152_StandardiserteSporsmalVedrorendePasientsamhandling = 9152,
            code_9154_TypeOpplysningVedPasientsamhandling_FraSykehus = 9154,
            code_9160_Blodtype = 9160,
            code_9161_Rhesusgruppe = 9161,
            code_9501_Vaksinetyper = 9501,
            code_9502_TypeInformasjon = 9502,
            code_9513_Foreldreansvar = 9513,
            code_9551_ArsakTilManglendeVaksinering = 9551,
            code_9552_Varighet = 9552,
            code_9554_Preparat = 9554,
            code_9555_Vaksinasjondokumentasjon = 9555,
        }

        #region Static fields and properties

        #region Instance

        private static MessageCode _instance;
        private static readonly object _lockObject = new object();

        #endregion

        #region OIDPrefix

        /// <summary>
        /// Short OIDs are appended to this prefix; for example "8221" becomes
        /// "2.16.578.1.12.4.1.1.8221".
        /// </summary>
        private const string _oidPrefix = "2.16.578.1.12.4.1.1.";

        #endregion

        #endregion

        #region Fields

        /// <summary>
        /// Outer key is the full OID, inner key is the upper-cased code value, and each inner value
        /// is the display text.
        /// </summary>
        private readonly Dictionary<string, Dictionary<string,string>> _codes = new Dictionary<string, Dictionary<string, string>>();

        #endregion

        #region Properties

        #region Instance

        /// <summary>
        /// Double-checked locking: the barrier stops the instance from being published before its
        /// constructor has finished writing.
        /// </summary>
        public static MessageCode Instance
        {
            get
            {
                if (_instance == null)
                {
                    lock (_lockObject)
                    {
                        if (_instance == null)
                        {
                            MessageCode instance = new MessageCode();
                            System.Threading.Thread.MemoryBarrier();
                            _instance = instance;
                        }
                    }
                }

                return _instance;
            }
        }

        #endregion

        #endregion

        #region Constructors

        /// <summary>
        /// Any invalid or duplicate resource throws here, so the first access to Instance fails and
        /// the instance is never stored.
        /// </summary>
        private MessageCode()
        {
            // Load all message codes, go through all manifest resource names
            // For all manifest resource names that start with the correct namespace load the message codes

            foreach (var resourceName in Assembly.GetExecutingAssembly().GetManifestResourceNames())
            {
                // Only resources under this namespace prefix are read as code lists; any other
                // embedded resource is ignored.
                if (resourceName.StartsWith("Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.MessageCodes.KithCodes"))
                {
                    LoadMessageCode(resourceName);
                }
            }
        }

        #endregion

        #region Private methods

        /// <summary>
        /// Loads a message code XML file as an embedded resource and parses the relevant information into the internal used codes dictionary
        /// </summary>
        /// <param name="name">Fully qualified name of the loaded embedded resource</param>
        private void LoadMessageCode(string name)
        {
            // Extract the OID from the resource
            // If the OID already has been loaded, an exception is thrown.

            XmlTextReader xmlReader = new XmlTextReader(Assembly.GetExecutingAssembly().GetManifestResourceStream(name));
            // A new serializer is created for each file; typeof(annotation) targets the
            // xs:annotation root of each list file.
            XmlSerializer serializer = new XmlSerializer(typeof(annotation));

            annotation xmlResult;

            try
            {
                // Deserialization errors are wrapped so that the message names the failing
                // resource.
                xmlResult = (annotation)serializer.Deserialize(xmlReader);
            }
            catch (Exception e)
            {
                throw new InvalidKodeverkFileException(name, e);
            }

            // A file without an OID, or without appinfo, cannot be keyed and is rejected.
            string oid = xmlResult.GetOID();

            if(oid == null)
                throw new InvalidKodeverkFileException(name);

            Dictionary<string, string> codes = xmlResult.GetCodes();

            if (codes == null)
                throw new InvalidKodeverkFileException(name);

            // Will extend the OID if short-hand version of oid was used.
            string fullOID = GetFullOID(oid);

            // Two resources that resolve to the same full OID are an error, even when one file
            // uses the short form of the OID and the other the full form.
            if (_codes.ContainsKey(fullOID))
                throw new OIDAlreadyExistException(fullOID);

            _codes.Add(fullOID, codes);
        }

        #endregion

        #region Public methods

        #region GetCS

        /// <summary>
        /// Returns the full information of a <see cref="CS"/> message code for a given code.
        /// </summary>
        /// <param name="code">Code enum for the OID code to be retrieved.</param>
        /// <param name="V">Value for the code which will be looked up in the OID for the given KithCode</param>
        /// <returns>If found, will return a <see cref="CS"/> message code, but if the code was not found, will return null</returns>
        /// <exception cref="UnknownOIDException">If the given OID isn't found in the messagecode manager, this exception will be thrown</exception>
        public CS GetCS(KithCode code, string V)
        {
            // Strict lookup: an unknown OID or an unknown code throws instead of returning null.
            CV tempResult = GetCV(code, V);

            if (tempResult == null)
                return null;

            // Convert between CV and CS, since CS lines up rather than CV
            return new CS
            {
                __V = tempResult.__V,
                __DN = tempResult.__DN
            };
        }

        /// <summary>
        /// Returns the full information of a <see cref="CS"/> message code for a given code.
        /// </summary>
        /// <param name="V">Value for the code which will be looked up in the OIDs for the given KithCodes</param>
        /// <param name="kithCodes">Codes to be looked up in successions</param>
        /// <returns>If found, will return a <see cref="CS"/> message code, but if the code was not found, will return null</returns>
        public CS GetCS(string V, params KithCode[] kithCodes)
        {
            // The lists are tried in order, and the first list that contains V wins.
            CV tempResult = GetCV(V, kithCodes);

            if (tempResult == null)
                return null;

            // Convert between CV and CS, since CS lines up rather than CV
            return new CS
            {
                __V = tempResult.__V,
                __DN = tempResult.__DN
            };
        }

        #endregion

        #region GetCV

        /// <summary>
        /// Returns the full information of a <see cref="CV"/> message code for a given code.
        /// </summary>
        /// <param name="code">Code enum for the OID code to be retrieved.</param>
        /// <param name="V">Value for the code which will be looked up in the OID for the given KithCode</param>
        /// <returns>If found, will return a <see cref="CV"/> message code, but if the code was not found, will return null</returns>
        /// <exception cref="UnknownOIDException">If the given OID isn't found in the messagecode manager, this exception will be thrown</exception>
        public CV GetCV(KithCode code, string V)
        {
            // The enum's integer value becomes the short OID, which is expanded later.
            return GetCV(((int)code).ToString(), V, true);
        }

        /// <summary>
        /// Returns the full information of a <see cref="CV"/> message code for a given code.
        /// </summary>
        /// <param name="V">Value for the code which will be looked up in the OIDs for the given KithCodes</param>
        /// <param name="kithCodes">Codes to be looked up in successions</param>
        /// <returns>If found, will return a <see cref="CV"/> message code, but if the code was not found, will return null</returns>
        /// <exception cref="UnknownOIDException">If the given OID isn't found in the messagecode manager, this exception will be thrown</exception>
        public CV GetCV(string V, params KithCode[] kithCodes)
        {
            // V cannot be null but if the argument is null return null since nothing should be found
            if (V == null)
                return null;

            // Lookups inside this loop never throw, so a miss in one list falls through to the
            // next.
            foreach (KithCode kithCode in kithCodes)
            {
                CV result = GetCV(((int)kithCode).ToString(), V, throwIfNotFound: false);

                if (result != null)
                    return result;
            }

            // Nothing has been found we need to throw exception since we have request a list of OIDs that does not exist

            List<string> kithCodeList = new List<string>();

            // This point is reached whenever no list matched, including when kithCodes is empty;
            // it throws even if the OIDs exist and only the code was missing.
            foreach (KithCode kithCode in kithCodes)
                kithCodeList.Add(GetFullOID(((int)kithCode).ToString()));

            throw new UnknownOIDException(string.Format("Unknown OID [{0}] (code value [{1}])", string.Join(", ", kithCodeList.ToArray()), V));
        }

        /// <summary>
        /// Returns the full information of a <see cref="CV"/> message code for a given code.
        /// </summary>
        /// <param name="oid">OID to use when looking up the code inside the internal collection</param>
        /// <param name="V">Value for the code to look up</param>
        /// <param name="throwIfNotFound">If the code collection can't find the code and/or OID, this parameter will determine if an exception is thrown or if null should be returned (true for exception, false for returning null)</param>
        /// <returns>If found, will return a <see cref="CV"/> message code, but if the code was not found, will return null</returns>
        /// <exception cref="UnknownOIDException">If the given OID isn't found in the messagecode manager, this exception will be thrown</exception>
        /// <exception cref="UnknownCodeException">If the given code does not exist inside the relevant OID, this exception will be thrown.</exception>
        public CV GetCV(string oid, string V, bool throwIfNotFound)
        {
            // A null V returns null even when throwIfNotFound is true.
            if (V == null)
                return null;

            // Matching is case-insensitive because both the stored keys and V are upper-cased; V
            // is not trimmed, though, so surrounding spaces cause a miss.
            oid = GetFullOID(oid);

            // Codes are stored in upper case.

            V = V.ToUpper();

            // Okay, at this point we should have full OID and a potential shorthand code so now lets look it up

            CV tempResult = new CV();

            if (!_codes.ContainsKey(oid))
            {
                if (throwIfNotFound)
                    throw new UnknownOIDException(oid, V);

                return null;
            }

            // Resolve the OID and codes

            Dictionary<string, string> _codesForOID = _codes[oid];

            if (!_codesForOID.ContainsKey(V))
            {
                if (throwIfNotFound)
                    throw new UnknownCodeException(oid, V);

                return null;
            }

            // The returned __V is the upper-cased form of V, not the caller's original casing.
            tempResult.__V = V;
            tempResult.__DN = _codesForOID[V];
            tempResult.__S = oid;

            return tempResult;
        }

        #endregion

        /// <summary>
        /// Will look up the given oid and return a dictionary where <code>key = code</code> and <code>value = text</code>.
        /// </summary>
        /// <param name="code">Internal code of the OID for the message code</param>
        /// <returns>If the OID is found, a dictionary listing for the message code will be returned, otherwise an exception is thrown.</returns>
        public Dictionary<string, string> GetCodes(KithCode code)
        {
            // An empty code string goes into the exception message because this throw concerns the
            // list itself, not a single value.
            string oid = GetFullOID(((int)code).ToString());

            if (!_codes.ContainsKey(oid))
                throw new UnknownOIDException(oid, "");

            // The internal dictionary itself is returned, so changes made by the caller affect
            // later lookups.
            return _codes[oid];
        }

        /// <summary>
        /// Will take a short hand version of a OID and extend it to a full (top-node) OID.
        /// If oid is identitfied as a full OID, it will be returned unchanged.
        /// </summary>
        /// <param name="oid">OID short hand version of the oid</param>
        /// <returns>Full OID</returns>
        public static string GetFullOID(string oid)
        {
            if(oid == null)
                throw new ArgumentNullException("oid", "oid was null");

            // Any dot marks the OID as full; for example "1.2" is returned as it is, without the
            // prefix.
            if (oid.Contains("."))
                return oid;

            return _oidPrefix + oid;
        }

        #endregion
    }

    /// <summary>
    /// Lowercase type names match the XSD element names, because the serializer uses class names as
    /// element names.
    /// </summary>
    public class annotation
    {
        public appinfo appinfo;

        public string GetOID()
        {
            if (appinfo == null)
                return null;

            // The first coding scheme with a non-null OID wins, and later ones are ignored.
            foreach (codingScheme scheme in appinfo.codingScheme )
            {
                if (scheme != null && scheme.OID != null)
                    return scheme.OID;
            }

            return null;
        }

        public Dictionary<string, string> GetCodes()
        {
            if (appinfo == null)
                return null;

            Dictionary<string, string> codeReturns = new Dictionary<string, string>();

            foreach (code code in appinfo.code)
            {
                if (code.value != null)
                {
                    // Keys are trimmed and upper-cased, so " a " and "A" collide; the first one
                    // wins, and blank values are skipped.
                    string value = code.value.Trim().ToUpper();
                    if (!string.IsNullOrEmpty(value) && !codeReturns.ContainsKey(value))
                    {
                        codeReturns.Add(value, code.text);
                    }
                }
            }
            return codeReturns;
        }
    }

    public class appinfo
    {
        public simpleType simpleType;

        /// <summary>
        /// ArrayList with an element Type means that each repeated codingScheme element is read
        /// straight into this list.
        /// </summary>
        [XmlElement(Type = typeof(codingScheme))]
        public ArrayList codingScheme = new ArrayList();

        [XmlElement(Type = typeof(code))]
        public ArrayList code = new ArrayList();
    }

    public class codingScheme
    {
        [XmlAttribute]
        public string name;

        [XmlAttribute]
        public string OID;

        [XmlAttribute]
        public string comment;
    }

    public class simpleType
    {
        [XmlAttribute]
        public string name;
    }

    public class code
    {
        [XmlAttribute]
        public string value;

        [XmlAttribute]
        public string text;

        [XmlAttribute]
        public string comment;

        [XmlAttribute]
        public string sorting_order;
    }
}
