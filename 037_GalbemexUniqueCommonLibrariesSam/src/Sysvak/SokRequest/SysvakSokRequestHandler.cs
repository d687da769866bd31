/*
 * Builds and reads a Sysvak search request by wrapping one SokRequest object, which is either
 * created empty or deserialized from a stream, and exposing its search criteria as typed Add/Get
 * pairs. Add methods turn plain arguments into the XML class shapes. Birth dates become separate
 * gYear, gMonth and gDay strings, identifiers become an Id plus a coded value from GetCV, and name
 * filters become an operator enum parsed by name. Get methods reverse these conversions and report
 * an absent criterion with nulls, or with false for the dates. Many methods, getters included,
 * push the same SokRequest onto the inherited TargetStack, and only TargetSokRequest clears that
 * stack first. The overridden properties give the base class the root object, schema set,
 * namespace, schema file name, message type and version.
 */
using System;
using System.IO;
using System.Xml;

using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.CommonTypes;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokRequest.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokRequest.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokRequest
{

	/// <summary>
	/// Implements Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokRequest.ISysvakSokRequest
	/// </summary>
	public class SysvakSokRequestHandler : SysvakHandlerBase, ISysvakSokRequest
	{

		#region Fields (1) 

        /// <summary>
        /// The one message object that every accessor reads and writes. It is readonly and assigned
        /// only in a constructor, so it is never replaced afterwards. The parameterless constructor
        /// always assigns a new object, so the null guards can only fire when the stream
        /// constructor got null back from deserialization.
        /// </summary>
        private readonly XmlClasses.SokRequest _SokRequest;

		#endregion Fields 

		#region Constructors (2) 

        /// <summary>
        /// Creates a new instance of SysvakSokRequestHandler.
        /// </summary>
		public SysvakSokRequestHandler()
		{
            // An empty request: every reference-typed criterion starts as null and the swap flag
            // starts as false, so Get methods report absence until the matching Add call has run.
            _SokRequest = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokRequest.XmlClasses.SokRequest();
        }

        /// <summary>
        /// Creates a new instance of SysvakSokRequestHandler initialized from a stream.
        /// </summary>
        /// <param name="xmlStream">A Stream that contains the XML to read from</param>
        /// <param name="verifySchema">If set to true, the incomming XML will be verified against the XML Schema</param>
        public SysvakSokRequestHandler(Stream xmlStream, bool verifySchema)
        {
            // Deserialization runs first so that PushSokRequest on the next line can reject a null
            // root with MandatoryTagMissingException before the handler is returned to the caller.
            _SokRequest = DeserializeMessage<XmlClasses.SokRequest>(xmlStream, verifySchema, false);
            // A parsed handler therefore starts with one entry on TargetStack, while the
            // parameterless constructor pushes nothing.
            PushSokRequest();
		}

		#endregion Constructors 

        #region Internal Methods

        /// <summary>
        /// Writes data of MemoryStream to file
        /// </summary>
        /// <param name="stream">MemoryStream</param>
        /// <param name="filename">Filename</param>
        public void WriteToFile(MemoryStream stream, string filename)
        {
            // FileMode.Create overwrites an existing file of that name, and the using block closes
            // the file even if writing throws.
            using (FileStream file = new FileStream(filename, FileMode.Create, FileAccess.Write))
            {
                // MemoryStream.WriteTo copies the whole buffer no matter where the stream's
                // Position is, so the caller does not need to rewind the stream first.
                stream.WriteTo(file);
                file.Flush();
            }
        }

        #endregion Internal Methods

        #region Protected Methods 

        /// <summary>
        /// This method will push SokRequest to the top of 
        /// Targetstack.
        /// </summary>
        protected XmlClasses.SokRequest PushSokRequest()
        {
            // This is the shared guard for the ident and name accessors: it throws when the root
            // is missing, otherwise it pushes the root and returns it so callers can work on the
            // result directly. Every call adds another entry, so the stack grows with each
            // accessor call until TargetSokRequest clears it.
            if (_SokRequest == null)
            {
                throw new MandatoryTagMissingException("SokRequest");
            }
            TargetStack.Push(_SokRequest);
            return _SokRequest;
        }

		#endregion Protected Methods 

		#region Protected Properties (4) 

        /// <summary>
        /// Implementation of Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.CommonTypes.SysvakHandlerBase.RootNode
        /// </summary>
        protected override object RootNode
        {
            // Returns the same instance the accessors change, so whatever the Add methods set is
            // what the base class sees.
            get { return _SokRequest; }
        }

        /// <summary>
        /// Implementation of Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.CommonTypes.SysvakHandlerBase.SchemaSet
        /// </summary>
        protected override System.Xml.Schema.XmlSchemaSet SchemaSet
        {
            get
            {
                // A new schema set is built on every read, so each caller gets its own independent
                // set.
                System.Xml.Schema.XmlSchemaSet schemaSet = new System.Xml.Schema.XmlSchemaSet();
                // The resolver is assigned before the schema is added, so schema references go
                // through XmlResourceResolver rather than the default resolver.
                schemaSet.XmlResolver = new XmlResourceResolver();

                schemaSet.Add(Namespaces.SysvakSokRequest_v10_2008_01_01.schema);
                return schemaSet;
            }
        }

        /// <summary>
        /// Implementation of Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.CommonTypes.SysvakHandlerBase.SerializeToNamespace
        /// </summary>
        protected override string SerializeToNamespace
        {
            // A fixed namespace string that is handed to the base class for serializing this
            // message type.
            get { return "http://www.kith.no/xmlstds/sysvak/sokrequest/2008-01-01"; }
        }

        /// <summary>
        /// Implementation of Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.CommonTypes.SysvakHandlerBase.XsltResourceName
        /// </summary>
        protected override string XsltResourceName()
        {
            // Null: this message type supplies no XSLT resource name.
            return null;
        }

        /// <summary>
        /// Implementation of Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.CommonTypes.SysvakHandlerBase.SchemaLocation
        /// </summary>
        protected override string SchemaLocation
        {
            // Only a bare file name with no path is reported to the base class as the schema
            // location.
            get { return "SokRequest.xsd"; }
        }
		#endregion Protected Properties 

		#region Public Properties (2) 

        /// <summary>
        /// Implementation of Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.MessageHandlerBase.MessageType
        /// </summary>
		public override MessageType MessageType
		{
			get
			{
				return MessageType.SYSVAKSOKREQUEST;
			}
		}
		
        /// <summary>
        /// Implementation of Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.MessageHandlerBase.MessageVersion
        /// </summary>
		public override MessageVersion MessageVersion
		{
            get { return MessageVersion.v10; }
		}

		#endregion Public Properties 

        #region Public Methods

        /// <summary>
        /// Implementation of Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokRequest.ISysvakSokRequest.TargetSokRequest
        /// </summary>
        public void TargetSokRequest()
        {
            // Clearing first leaves the request as the only entry on the stack afterwards. On a
            // null root the stack is left empty when the exception is thrown.
            TargetStack.Clear();

            if (_SokRequest == null)
            {
                throw new MandatoryTagMissingException("SokRequest");
            }

            TargetStack.Push(_SokRequest);
        }

        /// <summary>
        /// Implementation of Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokRequest.ISysvakSokRequest.AddFodtFraOgMed
        /// </summary>
        public void AddFodtFraOgMed(int year, int? month, int? dayInMonth)
        {
            // Unlike the ident and name adders, the date methods check the root themselves and
            // never push to TargetStack.
            if (_SokRequest == null)
            {
                throw new MandatoryTagMissingException("SokRequest");
            }

            IsoDate isoDate = new IsoDate();
            // Fills the three IsoDate string fields in place, and a null month or day leaves __MM
            // or __DD null. For example, (2008, 3, null) gives "2008", "--03" and null.
            ToKiTHISODate(year, month, dayInMonth, out isoDate.__YYYY, out isoDate.__MM, out isoDate.__DD);

            // Replaces any earlier lower bound. If ToKiTHISODate throws, this line is never
            // reached, so the old value stays in place.
            _SokRequest.__FodtFraOgMed = isoDate;
        }

        /// <summary>
        /// Implementation of Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokRequest.ISysvakSokRequest.AddFodtTilOgMed
        /// </summary>
        public void AddFodtTilOgMed(int year, int? month, int? dayInMonth)
        {
            if (_SokRequest == null)
            {
                throw new MandatoryTagMissingException("SokRequest");
            }

            IsoDate isoDate = new IsoDate();
            ToKiTHISODate(year, month, dayInMonth, out isoDate.__YYYY, out isoDate.__MM, out isoDate.__DD);

            // This is the upper-bound counterpart, and it too is replaced only after the
            // conversion succeeds.
            _SokRequest.__FodtTilOgMed = isoDate;
        }

        /// <summary>
        /// Implementation of Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokRequest.ISysvakSokRequest.GetFodtFraOgMed
        /// </summary>
        public bool GetFodtFraOgMed(out int year, out int? month, out int? dayInMonth)
        {
            // The outputs are preset so that every out parameter is assigned whether the method
            // returns false or throws. The value -1 marks a missing year.
            year = -1;
            month = null;
            dayInMonth = null;

            if (_SokRequest == null)
            {
                throw new MandatoryTagMissingException("SokRequest");
            }

            if (_SokRequest.__FodtFraOgMed == null)
            {
                // False means no lower bound was set or deserialized. The outputs then stay at -1,
                // null and null.
                return false;
            }

            IsoDate iso = _SokRequest.__FodtFraOgMed;
            // Parses the stored strings back into numbers. Malformed strings make FromKiTHISODate
            // throw instead of this method returning false.
            FromKiTHISODate(iso.__YYYY, iso.__MM, iso.__DD, out year, out month, out dayInMonth);

            return true;
        }

        /// <summary>
        /// Implementation of Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokRequest.ISysvakSokRequest.GetFodtTilOgMed
        /// </summary>
        public bool GetFodtTilOgMed(out int year, out int? month, out int? dayInMonth)
        {
            year = -1;
            month = null;
            dayInMonth = null;

            // Same contract as GetFodtFraOgMed, applied to the upper bound.
            if (_SokRequest == null)
            {
                throw new MandatoryTagMissingException("SokRequest");
            }

            if (_SokRequest.__FodtTilOgMed == null)
            {
                return false;
            }

            IsoDate iso = _SokRequest.__FodtTilOgMed;
            FromKiTHISODate(iso.__YYYY, iso.__MM, iso.__DD, out year, out month, out dayInMonth);

            return true;
        }

        /// <summary>
        /// Implementation of Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokRequest.ISysvakSokRequest.AddSokRequestTarget
        /// </summary>
        public void AddSokRequestTarget(string kjonnKode, bool? sokOmbytteAvFornavnOgEtternavn, string fylkenummer, string kommunenummer,
            string bydelnummer, string postnummer)
        {
            if (_SokRequest == null)
            {
                throw new MandatoryTagMissingException("SokRequest");
            }

            // Strings are stored as given. Passing null clears an element, and because these
            // fields are declared with IsNullable false, a cleared element is left out of the XML.
            _SokRequest.__KjonnKode = kjonnKode;

            // A null flag keeps the current value (false on a new request) rather than clearing
            // it, because the underlying field is a non-nullable bool.
            if (sokOmbytteAvFornavnOgEtternavn != null) _SokRequest.__SokOmbytteAvFornavnOgEtternavn = (bool)sokOmbytteAvFornavnOgEtternavn;
            _SokRequest.__Fylkenummer = fylkenummer;
            _SokRequest.__Kommunenummer = kommunenummer;
            _SokRequest.__Bydelnummer = bydelnummer;
            _SokRequest.__Postnummer = postnummer;

            // Pushes without clearing, so repeated calls stack the same request several times.
            TargetStack.Push(_SokRequest);
        }

        /// <summary>
        /// Implementation of Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokRequest.ISysvakSokRequest.GetSokRequest
        /// </summary>
        public void GetSokRequest(out string kjonnKode, out bool? sokOmbytteAvFornavnOgEtternavn, out string fylkenummer,
            out string kommunenummer, out string bydelnummer, out string postnummer)
        {
            kjonnKode = _SokRequest.__KjonnKode;
            // The stored field is a plain bool, so this output is never null, even when the flag
            // was never set.
            sokOmbytteAvFornavnOgEtternavn = _SokRequest.__SokOmbytteAvFornavnOgEtternavn;
            fylkenummer = _SokRequest.__Fylkenummer;
            kommunenummer = _SokRequest.__Kommunenummer;
            bydelnummer = _SokRequest.__Bydelnummer;
            postnummer = _SokRequest.__Postnummer;
        }

        /// <summary>
        /// Implementation of Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokRequest.ISysvakSokRequest.AddUtfortAvHelseenhet
        /// </summary>
        public void AddUtfortAvHelseenhet(string id, string idType, string idKodeverk)
        {
            // PushSokRequest serves both as the null guard and as the source of the object to
            // change.
            XmlClasses.SokRequest sr = PushSokRequest();

            Ident t = new Ident();
            t.Id = id;
            // GetCV takes the code system first and the value second, which is the reverse of this
            // method's parameter order.
            t.TypeId = GetCV(idKodeverk, idType);

            // Replaces any earlier __UtfortAvHelseenhet.
            sr.__UtfortAvHelseenhet = t;
        }
        /// <summary>
        /// Implementation of Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokRequest.ISysvakSokRequest.GetUtfortAvHelseenhet
        /// </summary>
        public void GetUtfortAvHelseenhet(out string id, out string idType, out string idKodeverk)
        {
            // Even this getter pushes the request onto TargetStack, as a side effect of
            // PushSokRequest.
            Ident t = PushSokRequest().__UtfortAvHelseenhet;
            if (t != null)
            {
                id = t.Id;
                // The coded TypeId is split back into its value and its code system, mirroring the
                // GetCV call in the adder.
                idType = GetCVValue(t.TypeId);
                idKodeverk = GetCVKodeverk(t.TypeId);
                return;
            }

            // When the element is absent all three outputs are null, so callers can test id alone.
            id = null;
            idType = null;
            idKodeverk = null;
        }

        /// <summary>
        /// Implementation of Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokRequest.ISysvakSokRequest.AddIdent
        /// </summary>
        public void AddIdent(string id, string idType, string idKodeverk)
        {
            XmlClasses.SokRequest sr = PushSokRequest();

            Ident t = new Ident();
            t.Id = id;
            t.TypeId = GetCV(idKodeverk, idType);

            // Built the same way as in the UtfortAvHelseenhet pair, but stored in __Ident.
            sr.__Ident = t;
        }
        /// <summary>
        /// Implementation of Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokRequest.ISysvakSokRequest.GetIdent
        /// </summary>
        public void GetIdent(out string id, out string idType, out string idKodeverk)
        {
            Ident t = PushSokRequest().__Ident;
            if (t != null)
            {
                id = t.Id;
                idType = GetCVValue(t.TypeId);
                idKodeverk = GetCVKodeverk(t.TypeId);
                return;
            }

            id = null;
            idType = null;
            idKodeverk = null;
        }

        /// <summary>
        /// Implementation of Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokRequest.ISysvakSokRequest.AddEtternavn
        /// </summary>
        public void AddEtternavn(string sokOperatorUtvidet, string sokVerdi)
        {
            XmlClasses.SokRequest sr = PushSokRequest();

            UtvidetNavnSok t = new UtvidetNavnSok();
            // Enum.Parse matches the member name case-sensitively and throws for a null or unknown
            // name. The exception comes before sr is changed, but the push onto TargetStack has
            // already happened.
            t.SokOperator = (SokOperatorUtvidet)Enum.Parse(typeof(SokOperatorUtvidet), sokOperatorUtvidet);
            t.__SokVerdi = sokVerdi;

            sr.__Etternavn = t;
        }
        /// <summary>
        /// Implementation of Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokRequest.ISysvakSokRequest.GetEtternavn
        /// </summary>
        public void GetEtternavn(out string sokOperatorUtvidet, out string sokVerdi)
        {
            // Both outputs are null when no surname filter is set, as in the ident getters.
            UtvidetNavnSok t = PushSokRequest().__Etternavn;
            if (t == null)
            {
                sokOperatorUtvidet = null;
                sokVerdi = null;
                return;
            }
            // ToString on a defined member returns its name, so this value round-trips with the
            // string that AddEtternavn accepts.
            sokOperatorUtvidet = t.__SokOperator.ToString();
            sokVerdi = t.__SokVerdi;
        }

        /// <summary>
        /// Implementation of Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokRequest.ISysvakSokRequest.AddFornavn
        /// </summary>
        public void AddFornavn(string sokOperatorUtvidet, string sokVerdi)
        {
            XmlClasses.SokRequest sr = PushSokRequest();

            UtvidetNavnSok t = new UtvidetNavnSok();
            // Uses SokOperatorUtvidet, like AddEtternavn. AddMellomnavn and AddPoststednavn parse
            // against SokOperator instead, so their accepted names come from a different enum.
            t.SokOperator = (SokOperatorUtvidet)Enum.Parse(typeof(SokOperatorUtvidet), sokOperatorUtvidet);
            t.__SokVerdi = sokVerdi;

            sr.__Fornavn = t;
        }
        /// <summary>
        /// Implementation of Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokRequest.ISysvakSokRequest.GetFornavn
        /// </summary>
        public void GetFornavn(out string sokOperatorUtvidet, out string sokVerdi)
        {
            UtvidetNavnSok t = PushSokRequest().__Fornavn;
            if (t == null)
            {
                sokOperatorUtvidet = null;
                sokVerdi = null;
                return;
            }
            // Returns the enum name in the same form AddFornavn parses.
            sokOperatorUtvidet = t.__SokOperator.ToString();
            sokVerdi = t.__SokVerdi;
        }

        /// <summary>
        /// Implementation of Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokRequest.ISysvakSokRequest.AddMellomnavn
        /// </summary>
        public void AddMellomnavn(string sokOperator, string sokVerdi)
        {
            XmlClasses.SokRequest sr = PushSokRequest();

            NavnSok t = new NavnSok();
            // Parses against SokOperator, not SokOperatorUtvidet, so Mellomnavn and Poststednavn
            // accept only names from that enum.
            t.SokOperator = (SokOperator)Enum.Parse(typeof(SokOperator), sokOperator);
            t.__SokVerdi = sokVerdi;

            sr.__Mellomnavn = t;
        }
        /// <summary>
        /// Implementation of Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokRequest.ISysvakSokRequest.GetMellomnavn
        /// </summary>
        public void GetMellomnavn(out string sokOperator, out string sokVerdi)
        {
            NavnSok t = PushSokRequest().__Mellomnavn;
            if (t == null)
            {
                sokOperator = null;
                sokVerdi = null;
                return;
            }
            // Returns the enum name in the form AddMellomnavn parses.
            sokOperator = t.__SokOperator.ToString();
            sokVerdi = t.__SokVerdi;
        }

        /// <summary>
        /// Implementation of Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokRequest.ISysvakSokRequest.AddPoststednavn
        /// </summary>
        public void AddPoststednavn(string sokOperator, string sokVerdi)
        {
            XmlClasses.SokRequest sr = PushSokRequest();

            NavnSok t = new NavnSok();
            t.SokOperator = (SokOperator)Enum.Parse(typeof(SokOperator), sokOperator);
            t.__SokVerdi = sokVerdi;
            
            sr.__Poststednavn = t;
        }
        /// <summary>
        /// Implementation of Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokRequest.ISysvakSokRequest.GetPoststednavn
        /// </summary>
        public void GetPoststednavn(out string sokOperator, out string sokVerdi)
        {
            // Like every ident and name getter, this pushes the request as a side effect.
            NavnSok t = PushSokRequest().__Poststednavn;
            if (t == null)
            {
                sokOperator = null;
                sokVerdi = null;
                return;
            }
            sokOperator = t.__SokOperator.ToString();
            sokVerdi = t.__SokVerdi;
        }

        /// <summary>
        /// Implementation of Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokRequest.ISysvakSokRequest.AddOmsorgspersonIdent
        /// </summary>
        public void AddOmsorgspersonIdent(string id, string idType, string idKodeverk)
        {
            XmlClasses.SokRequest sr = PushSokRequest();

            Ident t = new Ident();
            t.Id = id;
            t.TypeId = GetCV(idKodeverk, idType);

            // Stored in __OmsorgspersonIdent, using the same GetCV argument order as the other
            // ident adders.
            sr.__OmsorgspersonIdent = t;
        }
        /// <summary>
        /// Implementation of Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokRequest.ISysvakSokRequest.GetOmsorgspersonIdent
        /// </summary>
        public void GetOmsorgspersonIdent(out string id, out string idType, out string idKodeverk)
        {
            Ident t = PushSokRequest().__OmsorgspersonIdent;
            if (t != null)
            {
                id = t.Id;
                idType = GetCVValue(t.TypeId);
                idKodeverk = GetCVKodeverk(t.TypeId);
                return;
            }

            id = null;
            idType = null;
            idKodeverk = null;
        }

        #endregion

        #region Private Methods
        /// <summary>
        /// Turns the stored gYear, gMonth and gDay strings back into numbers. The year is
        /// mandatory, while a null or empty month or day string yields null. Each part is parsed
        /// with a DateTime pattern, and only its Year, Month or Day component is kept.
        /// </summary>
        private static void FromKiTHISODate(string yyyy, string mm, string dd, out int year, out int? month, out int? dayInMonth) {
            month = null;
            dayInMonth = null;

            DateTime temp;
            // Only the first four characters are parsed, so anything after the year, such as a
            // time-zone suffix, is ignored. Strings shorter than four characters make Substring
            // throw.
            if (!DateTime.TryParseExact(yyyy.Substring(0, 4), "yyyy", null, System.Globalization.DateTimeStyles.None, out temp))
            {
                // The message shows the full stored string, not just the four characters that were
                // tried.
                throw new Exception(string.Format("Unable to parse yyyy-parameter. Not a valid gYear ({0}).", yyyy));
            }
            year = temp.Year;

            if (!string.IsNullOrEmpty(mm))
            {
                DateTime temp2;
                // The pattern "--MM" matches two literal dashes followed by the month, so "--03"
                // gives 3. The parsed date falls in year 1, which does not matter because only
                // Month is kept.
                if (!DateTime.TryParseExact(mm.Substring(0, 4), "--MM", null, System.Globalization.DateTimeStyles.None, out temp2))
                {
                    throw new Exception(string.Format("Unable to parse mm-parameter. Not a valid gMonth ({0}).", mm));
                }
                month = temp2.Month;
            }

            if (!string.IsNullOrEmpty(dd))
            {
                DateTime temp3;
                // Five characters cover the three dashes and two digits. The month and year
                // default to January of year 1, which has 31 days, so every day from 1 to 31
                // parses.
                if (!DateTime.TryParseExact(dd.Substring(0, 5), "---dd", null, System.Globalization.DateTimeStyles.None, out temp3))
                {
                    throw new Exception(string.Format("Unable to parse dd-parameter. Not a valid gDay ({0}).", dd));
                }
                dayInMonth = temp3.Day;
            }
        }
        /// <summary>
        /// Formats numeric date parts as the strings that IsoDate stores. Each range check runs
        /// before a DateTime is built, so an out-of-range value raises this method's descriptive
        /// message instead of ArgumentOutOfRangeException.
        /// </summary>
        private static void ToKiTHISODate(int year, int? month, int? dayInMonth, out string yyyy, out string mm, out string dd)
        {
            // A missing month or day leaves these outputs null.
            mm = null;
            dd = null;

            // Year
            if (year < 1000 || year > 9999)
            {
                // Limiting the year to 1000–9999 keeps the "yyyy" output at four digits with no
                // leading zeros.
                throw new Exception(string.Format("Unable to create gYear. Not a valid year ({0}).", year));
            }

            // This DateTime exists only for formatting, and its month and day are fixed at 1.
            DateTime temp = new DateTime(year, 1, 1);
            yyyy = temp.ToString("yyyy");

            // Month
            if (month != null)
            {
                // Checked before the DateTime is built, because for a value like 13 the
                // constructor would throw its own exception without this message.
                if (month < 1 || month > 12)
                {
                    throw new Exception(string.Format("Unable to create gMonth. Not a valid month ({0}).", month));
                }

                // Year 1 and day 1 are placeholders, and only the month is formatted. For example,
                // 7 becomes "--07".
                temp = new DateTime(1, (int)month, 1);

                // KiTH requires a '-', '-' prefix for gMonth.
                mm = temp.ToString("--MM");
            }

            // Day
            if (dayInMonth != null)
            {
                // The upper bound is 31 for every month, because a gDay carries no month to check
                // against.
                if (dayInMonth < 1 || dayInMonth > 31)
                {
                    throw new Exception(string.Format("Unable to create gDay. Not a valid day ({0}).", dayInMonth));
                }

                // January of year 1 is used because it has 31 days, so every accepted day can be
                // built. For example, 5 becomes "---05".
                temp = new DateTime(1, 1, (int)dayInMonth);
                
                // KiTH requires a '-', '-', '-' prefix for gDay.
                dd = temp.ToString("---dd");
            }
        }
        #endregion
    }
}
