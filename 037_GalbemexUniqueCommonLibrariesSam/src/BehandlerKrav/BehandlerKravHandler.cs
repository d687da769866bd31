// Handler of the KITH BehandlerKrav (HELFO claim) message, as IBehandlerKravHandler, the XmlClasses beside it,
// MessageSerializer (new BehandlerKravHandler(stream, verifySchema)) and the claim writers in 023/062 use it.
using System;
using System.Collections;
using System.IO;
using System.Xml.Schema;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MessageCodes;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav
{
    /// <summary>
    /// Builds and reads one payment claim (BehandlerKrav) with its single bills (Enkeltregning).
    /// Add*Target methods create an element and make it the current target; StepOut returns to the
    /// parent.
    /// </summary>
    public class BehandlerKravHandler : MessageHandler, IBehandlerKravHandler, IMessage
    {
        /// <summary>
        /// The root of the message; every Add and Get call works on the tree below this one object,
        /// and the readonly field keeps the root fixed for the handler's life.
        /// </summary>
        private readonly XmlClasses.BehandlerKrav _behandlerKrav;
        /// <summary>
        /// Read cursors for the Next-style methods: null means the next call starts at the first
        /// item, and TargetBehandling clears the last three so a treatment's lists are read from
        /// their start.
        /// </summary>
        private IEnumerator _enumEnkeltregning;
        private IEnumerator _enumDiagnose;
        private IEnumerator _enumTakst;
        private IEnumerator _enumTann;

        /// <summary>
        /// Starts an empty message whose root is the only target.
        /// </summary>
        public BehandlerKravHandler()
        {
            _behandlerKrav = new XmlClasses.BehandlerKrav();
            PushBehandlerKrav();
        }

        public BehandlerKravHandler(Stream xmlStream, bool verifySchema)
        {
            // The message is read from the stream by the base class, with verifySchema passed on
            // unchanged, and the target stack then starts at the root.
            _behandlerKrav = DeserializeMessage<XmlClasses.BehandlerKrav>(xmlStream, verifySchema);
            PushBehandlerKrav();
        }

        /// <summary>
        /// Clears the target stack and pushes the root, so any call that goes through here drops
        /// whatever bill, patient or treatment was targeted before; the root is returned for the
        /// caller to fill.
        /// </summary>
        private XmlClasses.BehandlerKrav PushBehandlerKrav()
        {
            TargetStack.Clear();
            TargetStack.Push(_behandlerKrav);
            return _behandlerKrav;
        }

        private Enkeltregning CurrentEnkeltregning()
        {
            // GetTarget must yield a bill, for instance the one AddEnkeltregningTarget pushes;
            // otherwise MandatoryTagMissingException is thrown, so Patient and Behandling calls
            // fail until a bill is targeted.
            var enkeltregning = GetTarget<Enkeltregning>();
            if (enkeltregning == null)
                throw new MandatoryTagMissingException("Enkeltregning");
            return enkeltregning;
        }

        private Behandling CurrentBehandling()
        {
            // Same rule one level down: every Behandling-level add or read needs a treatment
            // target, such as the one AddBehandlingTarget leaves.
            var behandling = GetTarget<Behandling>();
            if (behandling == null)
                throw new MandatoryTagMissingException("Behandling");
            return behandling;
        }

        /// <summary>
        /// A null amount gives no element at all; otherwise __VSpecified is set so the value is
        /// marked as present, e.g. 250.5 with unit u gives __V 250.5, __VSpecified true and __U u.
        /// </summary>
        private static MO GetMO(double? value, string unit)
        {
            if (value == null)
                return null;
            return new MO { __V = value.Value, __VSpecified = true, __U = unit };
        }

        private static XmlClasses.CS GetBkCS(string v, string dn = null)
        {
            // A null code gives no element, so optional coded fields are simply left out; the
            // display name dn may stay null.
            if (v == null)
                return null;
            return new XmlClasses.CS { __V = v, __DN = dn };
        }

        #region MessageHandler

        protected override object RootNode { get { return _behandlerKrav; } }

        protected override XmlSchemaSet SchemaSet
        {
            get
            {
                // A new schema set is built on every read; the resolver is assigned before Add so
                // it is in place when the schema's references are resolved.
                var schemaSet = new XmlSchemaSet { XmlResolver = new XmlResourceResolver() };
                schemaSet.Add(Namespaces.BehandlerKrav_v12_2006_12_20.schema);
                return schemaSet;
            }
        }

        protected override string SerializeToNamespace { get { return Namespaces.BehandlerKrav_v12_2006_12_20.Namespace; } }

        protected override string SchemaLocation { get { return Namespaces.BehandlerKrav_v12_2006_12_20.SchemaFileName; } }

        protected override string XsltResourceName()
        {
            // Null: this handler names no stylesheet resource.
            return null;
        }

        #endregion

        #region IMessage

        public MessageType MessageType { get { return MessageType.BEHANDLERKRAV; } }

        public MessageVersion MessageVersion { get { return MessageVersion.v17; } }

        public void Validate()
        {
            // Validation is a side effect of SerializeMessage with its flag set to true; any
            // result it returns is not used here.
            SerializeMessage(true);
        }

        #endregion

        #region BehandlerKrav and Krav

        public void TargetBehandlerKrav()
        {
            // Only resets the target stack to the root; the read cursors keep their position.
            PushBehandlerKrav();
        }

        public void CreateBehandlerKrav(string praksisType, string konto, string fakestring = "", string fakestring2 = "")
        {
            // The existing root is reused, not replaced: after the target stack is reset, only its
            // two attributes are set.
            var behandlerKrav = PushBehandlerKrav();
            behandlerKrav.__Praksistype = praksisType;
            behandlerKrav.__Konto = konto;
        }

        public void GetBehandlerKrav(out string praksisType, out string konto)
        {
            praksisType = _behandlerKrav.__Praksistype;
            konto = _behandlerKrav.__Konto;
        }

        public void AddKrav(int antallRegninger, double sumKravSamlet, string sumKravSamletUnit)
        {
            // Replaces any earlier Krav; the sum comes in as a plain double, so GetMO always
            // builds the amount element here.
            _behandlerKrav.__Krav = new Krav
            {
                __AntallRegninger = antallRegninger,
                __AntallRegningerSpecified = true,
                __SumKravSamlet = GetMO(sumKravSamlet, sumKravSamletUnit)
            };
        }

        public void GetKrav(out int antallRegninger, out double sumKravSamlet, out string sumKravSamletUnit)
        {
            var krav = _behandlerKrav.__Krav;
            // A missing Krav is an error, but a missing sum reads as 0 with a null unit.
            if (krav == null)
                throw new MandatoryTagMissingException("Krav");
            antallRegninger = krav.__AntallRegninger;
            sumKravSamlet = krav.__SumKravSamlet == null ? 0 : krav.__SumKravSamlet.__V;
            sumKravSamletUnit = krav.__SumKravSamlet == null ? null : krav.__SumKravSamlet.__U;
        }

        #endregion

        #region Enkeltregning

        public bool TargetNextEnkeltregning()
        {
            // Resetting to the root first drops the patient or treatment target of the previous
            // bill before TargetNext is handed the bill list and the shared bill cursor.
            var behandlerKrav = PushBehandlerKrav();
            return TargetNext(behandlerKrav.__EnkeltregningCollection, ref _enumEnkeltregning);
        }

        public void AddEnkeltregningTarget(string guid, bool? kreditering, string regningNr, DateTime? datoTid, string merknad = null)
        {
            var behandlerKrav = PushBehandlerKrav();
            // The list is created with the first bill, so a message without bills has no list at
            // all.
            if (behandlerKrav.__EnkeltregningCollection == null)
                behandlerKrav.__EnkeltregningCollection = new EnkeltregningCollection();
            // Each nullable maps to a value plus a Specified flag: kreditering null gives false
            // with the flag off, so the element is left out, and an empty merknad becomes null.
            var enkeltregning = new Enkeltregning
            {
                __Guid = guid,
                __Kreditering = kreditering ?? false,
                __KrediteringSpecified = kreditering.HasValue,
                __RegningNr = regningNr,
                __DatoTid = datoTid ?? default(DateTime),
                __DatoTidSpecified = datoTid.HasValue,
                __Merknad = string.IsNullOrEmpty(merknad) ? null : merknad
            };
            behandlerKrav.__EnkeltregningCollection.Add(enkeltregning);
            // The new bill becomes the target, so the Patient and Behandling calls that follow
            // attach to it.
            PushTarget(enkeltregning);
        }

        /// <summary>
        /// The form 2017 claim writers' call: a bill with its paid-share element in one step (paid,
        /// then correction, as they pass them).
        /// </summary>
        public void AddEnkeltregningTarget17(string guid, bool? kreditering, string regningNr, DateTime? datoTid, string merknad, bool erBetalt, bool korrigering)
        {
            // The bill must come first, as AddBetaltEgenandel writes to the current bill; it takes
            // correction before paid, so the flags are passed in its order.
            AddEnkeltregningTarget(guid, kreditering, regningNr, datoTid, merknad);
            AddBetaltEgenandel(korrigering, erBetalt);
        }

        public void GetEnkeltregning(out string guid, out bool? kreditering, out string regningNr, out DateTime? datoTid, out string merknad)
        {
            var enkeltregning = CurrentEnkeltregning();
            guid = enkeltregning.__Guid;
            // Specified flags turn back into null, so a null passed to AddEnkeltregningTarget
            // reads back as null, not as false or the default date.
            kreditering = enkeltregning.__KrediteringSpecified ? enkeltregning.__Kreditering : null;
            regningNr = enkeltregning.__RegningNr;
            datoTid = enkeltregning.__DatoTidSpecified ? enkeltregning.__DatoTid : null;
            merknad = enkeltregning.__Merknad;
        }

        public void AddBetaltEgenandel(bool korrigering, bool erBetalt)
        {
            // Replaces any earlier paid-share element of the current bill.
            CurrentEnkeltregning().__BetaltEgenandel = new BetaltEgenandel { __Korrigering = korrigering, __ErBetalt = erBetalt };
        }

        public bool GetBetaltEgenandel(out bool korrigering, out bool erBetalt)
        {
            var betaltEgenandel = CurrentEnkeltregning().__BetaltEgenandel;
            // Without the element both flags read false and the method returns false, which tells
            // a missing element apart from one holding two false flags.
            korrigering = betaltEgenandel != null && betaltEgenandel.__Korrigering;
            erBetalt = betaltEgenandel != null && betaltEgenandel.__ErBetalt;
            return betaltEgenandel != null;
        }

        #endregion

        #region Patient

        public new bool TargetPatient()
        {
            // Hides the base member; pushes the current bill's patient and throws when no bill is
            // targeted.
            return PushTarget(CurrentEnkeltregning().__Patient);
        }

        public void AddPatientTarget(string familyName, string middleName, string givenName, string sex, string nationality, string ident, string identType, string identTypeKodeverk, DateTime? dateOfBirth, string arbeidstagerNorge, string phone = null)
        {
            var enkeltregning = CurrentEnkeltregning();
            var patient = new XmlClasses.Patient
            {
                __FamilyName = familyName,
                __MiddleName = middleName,
                __GivenName = givenName,
                __Sex = GetBkCS(sex),
                __Nationality = GetBkCS(nationality),
                __DateOfBirth = dateOfBirth ?? default(DateTime),
                __DateOfBirthSpecified = dateOfBirth.HasValue,
                __ArbeidstagerNorge = GetBkCS(arbeidstagerNorge),
                __Phone = string.IsNullOrEmpty(phone) ? null : phone
            };
            // Without an ident, no Ident element is written and identType and identTypeKodeverk
            // are dropped; an empty code system leaves __S null, and any other is expanded by
            // MessageCode.GetFullOID.
            if (ident != null)
            {
                patient.__Ident = new XmlClasses.Ident
                {
                    __Id = ident,
                    __TypeId = new XmlClasses.CV
                    {
                        __V = identType,
                        __S = string.IsNullOrEmpty(identTypeKodeverk) ? null : MessageCode.GetFullOID(identTypeKodeverk)
                    }
                };
            }
            // Replaces any patient the bill had; the new one becomes the target so AddEEA can find
            // it.
            enkeltregning.__Patient = patient;
            PushTarget(patient);
        }

        public void GetPatient(out string familyName, out string middleName, out string givenName, out string sex, out string nationality, out string ident, out string identType, out string identTypeKodeverk, out DateTime? dateOfBirth, out string arbeidstagerNorge, out string phone)
        {
            // Falls back to the bill's patient when the target is not a patient, so the read works
            // both after AddPatientTarget and with only the bill targeted.
            var patient = GetTarget<XmlClasses.Patient>() ?? CurrentEnkeltregning().__Patient;
            if (patient == null)
                throw new MandatoryTagMissingException("Patient");
            familyName = patient.__FamilyName;
            middleName = patient.__MiddleName;
            givenName = patient.__GivenName;
            sex = patient.__Sex == null ? null : patient.__Sex.__V;
            nationality = patient.__Nationality == null ? null : patient.__Nationality.__V;
            ident = patient.__Ident == null ? null : patient.__Ident.__Id;
            identType = patient.__Ident == null || patient.__Ident.__TypeId == null ? null : patient.__Ident.__TypeId.__V;
            identTypeKodeverk = patient.__Ident == null || patient.__Ident.__TypeId == null ? null : patient.__Ident.__TypeId.__S;
            dateOfBirth = patient.__DateOfBirthSpecified ? patient.__DateOfBirth : null;
            arbeidstagerNorge = patient.__ArbeidstagerNorge == null ? null : patient.__ArbeidstagerNorge.__V;
            phone = patient.__Phone;
        }

        public void AddEEA(string eeaDok, string eeaDokDn, string eeaCardId, string eeaId, string eeaTrygdekontorNavn, string eeaTrygdekontorNr, DateTime? eeaGyldighetFra, DateTime? eeaGyldighet)
        {
            // Unlike GetEEA there is no fallback: the patient itself must be the target, and any
            // earlier EEA element is replaced.
            var patient = GetTarget<XmlClasses.Patient>();
            if (patient == null)
                throw new MandatoryTagMissingException("Patient");
            patient.__EEA = new EEA
            {
                __Dokument = GetBkCS(eeaDok, eeaDokDn),
                __KortId = eeaCardId,
                __Id = eeaId,
                __TrygdekontorNavn = eeaTrygdekontorNavn,
                __TrygdekontorNr = eeaTrygdekontorNr,
                __GyldighetFra = eeaGyldighetFra ?? default(DateTime),
                __GyldighetFraSpecified = eeaGyldighetFra.HasValue,
                __Gyldighet = eeaGyldighet ?? default(DateTime),
                __GyldighetSpecified = eeaGyldighet.HasValue
            };
        }

        public bool GetEEA(out string eeaDok, out string eeaDokdn, out string eeaCardId, out string eeaId, out string eeaTrygdekontorNavn, out string eeaTrygdekontorNr, out DateTime? eeaGyldighetFra, out DateTime? eeaGyldighet)
        {
            // No patient or no EEA element is not an error: every output is null and false is
            // returned; a missing bill target throws only when the patient is not the target,
            // through CurrentEnkeltregning.
            var patient = GetTarget<XmlClasses.Patient>() ?? CurrentEnkeltregning().__Patient;
            var eea = patient == null ? null : patient.__EEA;
            eeaDok = eea == null || eea.__Dokument == null ? null : eea.__Dokument.__V;
            eeaDokdn = eea == null || eea.__Dokument == null ? null : eea.__Dokument.__DN;
            eeaCardId = eea == null ? null : eea.__KortId;
            eeaId = eea == null ? null : eea.__Id;
            eeaTrygdekontorNavn = eea == null ? null : eea.__TrygdekontorNavn;
            eeaTrygdekontorNr = eea == null ? null : eea.__TrygdekontorNr;
            eeaGyldighetFra = eea != null && eea.__GyldighetFraSpecified ? eea.__GyldighetFra : null;
            eeaGyldighet = eea != null && eea.__GyldighetSpecified ? eea.__Gyldighet : null;
            return eea != null;
        }

        #endregion

        #region Behandling

        public bool TargetBehandling()
        {
            // Clearing the three cursors makes the lists of the newly targeted treatment start
            // from their first item.
            _enumDiagnose = null;
            _enumTakst = null;
            _enumTann = null;
            return PushTarget(CurrentEnkeltregning().__Behandling);
        }

        public void AddBehandlingTarget(string kodeEgenandel, string tilsagnTK, string sykdomListepunkt, DateTime? henvisningsDato, string henvisningsId, DateTime? operasjonsDato, int? behandlingsNr, string relatertBehandler, string moderasjonskode, string moderasjonskodeDN, string behandlingsform, string behandlingsformDN, double? egenandelHonorar, string egenandelHonorarUnit, double? refusjon = null, string refusjonUnit = null)
        {
            var enkeltregning = CurrentEnkeltregning();
            // Empty strings become null, and null dates or numbers clear their Specified flags, so
            // those elements are left out of the message.
            var behandling = new Behandling
            {
                __KodeEgenandel = GetBkCS(kodeEgenandel),
                __TilsagnTK = GetBkCS(tilsagnTK),
                __Sykdomslistepunkt = string.IsNullOrEmpty(sykdomListepunkt) ? null : sykdomListepunkt,
                __HenvisningsDato = henvisningsDato ?? default(DateTime),
                __HenvisningsDatoSpecified = henvisningsDato.HasValue,
                __HenvisningsId = string.IsNullOrEmpty(henvisningsId) ? null : henvisningsId,
                __OperasjonsDato = operasjonsDato ?? default(DateTime),
                __OperasjonsDatoSpecified = operasjonsDato.HasValue,
                __BehandlingsNr = behandlingsNr ?? 0,
                __BehandlingsNrSpecified = behandlingsNr.HasValue,
                __RelatertBehandler = string.IsNullOrEmpty(relatertBehandler) ? null : relatertBehandler,
                __Moderasjonskode = GetBkCS(moderasjonskode, moderasjonskodeDN),
                __Behandlingsform = GetBkCS(behandlingsform, behandlingsformDN)
            };
            // The sum element is only made when at least one amount is given; e.g.
            // egenandelHonorar 150 with refusjon null gives a SumKrav holding only the honorar
            // amount.
            if (egenandelHonorar != null || refusjon != null)
                behandling.__SumKrav = new SumKrav { __EgenandelHonorar = GetMO(egenandelHonorar, egenandelHonorarUnit), __Refusjon = GetMO(refusjon, refusjonUnit) };
            enkeltregning.__Behandling = behandling;
            PushTarget(behandling);
        }

        public void AddEnkeltregningSumKrav(double egenandelHonorar, string egenandelHonorarUnit, double refusjon, string refusjonUnit)
        {
            // Replaces the treatment's sum element; both amounts are plain doubles here, so both
            // are always written.
            CurrentBehandling().__SumKrav = new SumKrav { __EgenandelHonorar = GetMO(egenandelHonorar, egenandelHonorarUnit), __Refusjon = GetMO(refusjon, refusjonUnit) };
        }

        public void GetBehandling(out string kodeEgenandel, out string tilsagnTK, out string sykdomListepunkt, out DateTime? henvisningsDato, out string henvisningsId, out DateTime? operasjonsDato, out int? behandlingsNr, out string relatertBehandler, out string moderasjonskode, out string moderasjonskodeDN, out string behandlingsform, out string behandlingsformDN, out double? egenandelHonorar, out string egenandelHonorarUnit, out double refusjon, out string refusjonUnit)
        {
            var behandling = CurrentBehandling();
            kodeEgenandel = behandling.__KodeEgenandel == null ? null : behandling.__KodeEgenandel.__V;
            tilsagnTK = behandling.__TilsagnTK == null ? null : behandling.__TilsagnTK.__V;
            sykdomListepunkt = behandling.__Sykdomslistepunkt;
            henvisningsDato = behandling.__HenvisningsDatoSpecified ? behandling.__HenvisningsDato : null;
            henvisningsId = behandling.__HenvisningsId;
            operasjonsDato = behandling.__OperasjonsDatoSpecified ? behandling.__OperasjonsDato : null;
            behandlingsNr = behandling.__BehandlingsNrSpecified ? behandling.__BehandlingsNr : null;
            relatertBehandler = behandling.__RelatertBehandler;
            moderasjonskode = behandling.__Moderasjonskode == null ? null : behandling.__Moderasjonskode.__V;
            moderasjonskodeDN = behandling.__Moderasjonskode == null ? null : behandling.__Moderasjonskode.__DN;
            behandlingsform = behandling.__Behandlingsform == null ? null : behandling.__Behandlingsform.__V;
            behandlingsformDN = behandling.__Behandlingsform == null ? null : behandling.__Behandlingsform.__DN;
            var sumKrav = behandling.__SumKrav;
            egenandelHonorar = sumKrav == null || sumKrav.__EgenandelHonorar == null ? null : sumKrav.__EgenandelHonorar.__V;
            egenandelHonorarUnit = sumKrav == null || sumKrav.__EgenandelHonorar == null ? null : sumKrav.__EgenandelHonorar.__U;
            // The refund reads as 0 when absent, so a missing refund and a refund of 0 look the
            // same, while a missing honorar reads as null.
            refusjon = sumKrav == null || sumKrav.__Refusjon == null ? 0 : sumKrav.__Refusjon.__V;
            refusjonUnit = sumKrav == null || sumKrav.__Refusjon == null ? null : sumKrav.__Refusjon.__U;
        }

        public void AddDiagnose(string diagnose, string diagnoseKodeverk)
        {
            // Overload without a display name.
            AddDiagnose(diagnose, null, diagnoseKodeverk);
        }

        public void AddDiagnose(string diagnose, string diagnoseDN, string diagnoseKodeverk)
        {
            var behandling = CurrentBehandling();
            if (behandling.__DiagnoseCollection == null)
                behandling.__DiagnoseCollection = new CVCollection();
            // Each call appends, duplicates included; the code system is stored as
            // MessageCode.GetFullOID returns it, so GetNextDiagnose reads back that form, not the
            // argument.
            behandling.__DiagnoseCollection.Add(new XmlClasses.CV { __V = diagnose, __DN = diagnoseDN, __S = MessageCode.GetFullOID(diagnoseKodeverk) });
        }

        public void AddHenvisningsDiagnose(string henvisningsDiagnose, string diagnoseKodeverk)
        {
            var behandling = CurrentBehandling();
            if (behandling.__HenvisningsDiagnoseCollection == null)
                behandling.__HenvisningsDiagnoseCollection = new CVCollection();
            // Appends to a list of its own, separate from the diagnoses GetNextDiagnose walks.
            behandling.__HenvisningsDiagnoseCollection.Add(new XmlClasses.CV { __V = henvisningsDiagnose, __S = MessageCode.GetFullOID(diagnoseKodeverk) });
        }

        public bool GetNextDiagnose(out string diagnose, out string diagnoseKodeverk)
        {
            diagnose = null;
            diagnoseKodeverk = null;
            // At the end of the list false is returned and the cursor cleared, so the call after
            // that starts again at the first diagnose; a missing list gives false at once.
            if (!Next(CurrentBehandling().__DiagnoseCollection, ref _enumDiagnose, out var current))
                return false;
            var cv = (XmlClasses.CV)current;
            diagnose = cv.__V;
            diagnoseKodeverk = cv.__S;
            return true;
        }

        public void AddTakst(double verdi, string verdiUnit, string kode, int antall)
        {
            var behandling = CurrentBehandling();
            if (behandling.__TakstCollection == null)
                behandling.__TakstCollection = new TakstCollection();
            // Each call appends one line; the value is a plain double, so the amount element is
            // always present.
            behandling.__TakstCollection.Add(new Takst { __Kode = kode, __Antall = antall, __Verdi = GetMO(verdi, verdiUnit) });
        }

        public bool GetNextTakst(out double verdi, out string verdiUnit, out string kode, out int antall)
        {
            verdi = 0;
            verdiUnit = null;
            kode = null;
            antall = 0;
            if (!Next(CurrentBehandling().__TakstCollection, ref _enumTakst, out var current))
                return false;
            var takst = (Takst)current;
            // A takst without an amount reads as 0 with a null unit.
            verdi = takst.__Verdi == null ? 0 : takst.__Verdi.__V;
            verdiUnit = takst.__Verdi == null ? null : takst.__Verdi.__U;
            kode = takst.__Kode;
            antall = takst.__Antall;
            return true;
        }

        public void AddTann(string tann, string tannDN)
        {
            var behandling = CurrentBehandling();
            if (behandling.__TannCollection == null)
                behandling.__TannCollection = new CSCollection();
            // Appended like the other lists; the code and its display name go into one coded
            // element.
            behandling.__TannCollection.Add(GetBkCS(tann, tannDN));
        }

        public bool GetNextTann(out string tann, out string tannDN)
        {
            tann = null;
            tannDN = null;
            // Same cursor rule as the diagnoses: false at the end, then the next call starts over.
            if (!Next(CurrentBehandling().__TannCollection, ref _enumTann, out var current))
                return false;
            var cs = (XmlClasses.CS)current;
            tann = cs.__V;
            tannDN = cs.__DN;
            return true;
        }

        /// <summary>Reads the next item of a list; at the end the reading starts over.</summary>
        private static bool Next(ICollection collection, ref IEnumerator enumerator, out object current)
        {
            current = null;
            // A missing list gives false and leaves the cursor as it is.
            if (collection == null)
                return false;
            // The enumerator is made on first use and kept in the caller's field, so successive
            // calls continue where the last one stopped.
            if (enumerator == null)
                enumerator = collection.GetEnumerator();
            if (enumerator.MoveNext())
            {
                current = enumerator.Current;
                return true;
            }
            // Clearing the cursor at the end makes the next call restart; e.g. with two items the
            // calls return true, true, false, then true with the first item again.
            enumerator = null;
            return false;
        }

        #endregion
    }
}
