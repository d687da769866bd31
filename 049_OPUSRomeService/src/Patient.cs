/*
 * Exposes one customer or patient record through a flat set of properties and update calls, taking
 * every value from a CustomerHandler and its Data object. Which handler is used is fixed when the
 * object is built: the application-wide active customer handler, or a private handler that is
 * created on first use and replaced by Load. Fields that exist only on patients are reached with
 * an "as" cast to OPUS.Data.Main.Patient, so a plain customer gets 0, "", false or a default
 * DateTime instead of an exception. Many of these properties also copy the value into a backing
 * field, so the last value read or set is still returned when the record is not a patient. Update
 * and Oppdater methods cast the handler to PatientHandlerBase and hand the change to it, while the
 * impression tray values are loaded lazily and cached per ActorID.
 */
using System;
using OPUS.Global;
using OPUS.Data.Main;
using System.Data;
using OPUS.UI.General;

namespace OPUS.Rome.Service
{
    public partial class Patient
    {
        /// <summary>
        /// Fallback copies for PasFKDato and PasFKDatoEnd, refreshed on each read from a patient
        /// record; for other records they keep the last value set, starting at the default
        /// DateTime.
        /// </summary>
        private DateTime vPasFKDato, vPasFKDatoEnd;
        /// <summary>
        /// Every string backing field starts as "", so a getter on a non-patient record returns an
        /// empty string rather than null until its setter stores something; vKommune, vAvtrykkOver
        /// and vAvtrykkUnder are filled only by their setters or by GetImpressionTray.
        /// </summary>
        private string vPasFKNr  = "", vPasFreePrescriptionCardNo = "", vPasGreenCard = "", 
                       vPasPreliminaryAssessmentNr="", vPasCertificateNr = "", vKlasse = "", vCountry = "",
                       vKommune = "", vAvtrykkOver = "", vAvtrykkUnder = "";
        /// <summary>
        /// lastSubscriptionRisk and vSikringsType1 mirror patient values, while vSikringsType2 and
        /// vSendToDanmark live only in this object and no member here writes them to the record.
        /// </summary>
        private short lastSubscriptionRisk, vSikringsType2, vSendToDanmark, vSikringsType1;
        /// <summary>
        /// Mirror of SubscriptionID; unlike the other mirrors, its setter updates it only when the
        /// record is a patient, so on other records AID keeps returning 0.
        /// </summary>
        private int vAID = 0;
        /// <summary>
        /// _specialDisease mirrors the patient's SpecialDisease flag; vTest is held only in this
        /// object.
        /// </summary>
        private bool _specialDisease, vTest = false;
        /// <summary>
        /// ActorID for which vAvtrykkOver and vAvtrykkUnder were last loaded; it starts at 0, so
        /// the first read of a loaded patient (say ActorID 42) differs and triggers
        /// GetImpressionTray, while an empty record with ActorID 0 never loads.
        /// </summary>
        private int vPatientImpressionID;
        /// <summary>
        /// Held only in this object, unlike Code1 which maps onto the record's CustomerNumber.
        /// </summary>
        private int vCode3;
        /// <summary>
        /// Chooses the data source for the whole lifetime of the object: true reads and writes the
        /// global active customer, false uses the private handler in _tempActorHandler.
        /// </summary>
        private bool _activeActor = false;
        /// <summary>
        /// Private handler used when _activeActor is false; null until TempActorHandler is first
        /// read or Load assigns one.
        /// </summary>
        private OPUS.Global.CustomerHandler _tempActorHandler = null; 

        /// <summary>
        /// Leaves _activeActor false, so an instance made through this constructor works on the
        /// private handler.
        /// </summary>
        protected Patient()
        {

        }
        /// <summary>
        /// Pass true to bind to the application's active customer, so Load switches that customer
        /// for all of its users; pass false to load records without disturbing it.
        /// </summary>
        public Patient(bool activeActor)
        {
            _activeActor = activeActor;
        }

        /// <summary>
        /// Resolved on every access, so in active mode it follows whatever customer the global
        /// instance currently holds instead of keeping the one seen at construction.
        /// </summary>
        private OPUS.Global.CustomerHandler ActorHandler
        {
            get
            {
                if (_activeActor)
                {
                    return OpusGlobal.Instance().ActiveCustomerHandler;
                }
                else
                {
                    return TempActorHandler;
                }
            }
        }

        /// <summary>
        /// The record every pass-through property reads and writes; in active mode this is the
        /// globally shared object, so a setter here changes the active customer seen elsewhere in
        /// the application.
        /// </summary>
        private OPUS.Data.Main.Customer Actor
        {
            get
            {
                if (_activeActor)
                {
                    return ActorHandler.Data;
                }
                else
                {
                    return TempActorHandler.Data;
                }
            }
        }

        /// <summary>
        /// Creating the handler on first read lets Actor be used before Load, in which case it
        /// exposes the Data of a fresh CustomerHandler; Load replaces it through the setter.
        /// </summary>
        private OPUS.Global.CustomerHandler TempActorHandler
        {
            get
            {
                if (_tempActorHandler == null)
                {
                    _tempActorHandler = new CustomerHandler();
                }
                return _tempActorHandler;
            }
            set
            {
                _tempActorHandler = value;
            }
        }
        
        /// <summary>
        /// Reads the raw DataRow column; DBNull becomes 0, and any other value is unboxed straight
        /// to byte, which throws InvalidCastException if the column holds a different numeric type.
        /// </summary>
        public byte AddressProtection 
        {
            get
            {
                if (Actor.drActor["AddressProtection"] == DBNull.Value)
                {
                    return 0;
                }
                return (byte)Actor.drActor["AddressProtection"];
            }
        }

        /// <summary>
        /// Sets or returns the title i.e. doctor etc.
        /// </summary>
        public string Title 
        {
            get
            {
                return Actor.Title;
            }
            set
            {
                Actor.Title = value;
            }
        }

        /// <summary>
        /// This and the other plain properties forward directly to Actor with no patient check, so
        /// they work for any customer type and write only to the in-memory record.
        /// </summary>
        public string PhoneMobile
        {
            get
            {
                return Actor.PhoneMobile;
            }
            set
            {
                Actor.PhoneMobile = value;
            }
        }

        public string PhoneFax
        {
            get
            {
                return Actor.PhoneFax;
            }
            set
            {
                Actor.PhoneFax = value;
            }
        }

        public string Initials 
        {
            get
            {
                return Actor.Initials;
            }
            set
            {
                Actor.Initials = value;
            }

        }

        /// <summary>
        /// True as soon as RegQuitted holds any date other than the default DateTime, which serves
        /// as "not set".
        /// </summary>
        public bool PasientSluttet
        {
            get 
            {
                bool Sluttet = false;
                if (this.Actor.RegQuitted != new DateTime())
                {
                    Sluttet = true;
                }
                return Sluttet;
            }
        }

        /// <summary>
        /// Same test as PasientSluttet, applied to RegDeceased.
        /// </summary>
        public bool PasientDod
        {
            get
            {
                bool Dod = false;
                if (this.Actor.RegDeceased != new DateTime())
                {
                    Dod = true;
                }
                return Dod;
            }
        }

        /// <summary>
        /// Returns only the last four characters of PersonalNo; for "12345678901" this yields
        /// "8901", and a number of four or fewer characters is returned whole.
        /// </summary>
        public string PasPersNr
        {
            get
            {
                string PersNr = Actor.PersonalNo;
                if (PersNr.Length > 4)
                {
                    PersNr = PersNr.Substring(PersNr.Length - 4, 4);
                }
                return PersNr;

            }
            // Replaces the last four characters with value without checking its length:
            // "12345678901" with "0000" gives "12345670000", and with "12" gives "123456712". When
            // PersonalNo has four or fewer characters it is written back unchanged.
            set
            {
                string PersNr = Actor.PersonalNo;
                if (PersNr.Length > 4)
                {
                    PersNr = PersNr.Substring(0, PersNr.Length - 4) + value;
                    Actor.PersonalNo = PersNr;
                }
                else
                {
                    Actor.PersonalNo = PersNr;
                }

            }
        }

        public int ActorID
        {
            get
            {
                return Actor.ActorID;
            }
            set
            {
                Actor.ActorID = value;
            }
        }

        public byte Sex
        {
            get
            {
                return Actor.Sex;
            }
            set
            {
                Actor.Sex = value;
            }
        }

        public string PasENavn
        {
            get
            {
                return Actor.LastName;
            }
            set
            {
                Actor.LastName = value;
            }
        }

        public string PasFNavn
        {
            get
            {
                return Actor.FirstName;
            }
            set
            {
                Actor.FirstName = value;
            }
        }

        public string CompanyName
        {
            get
            {
                return Actor.CompanyName;
            }
            set
            {
                Actor.CompanyName = value;
            }
        }

        /// <summary>
        /// Exposes the record's CustomerNumber under this name.
        /// </summary>
        public int Code1
        {
            get
            {
                return Actor.CustomerNumber;
            }
            set
            {
                Actor.CustomerNumber = value;
            }
        }

        public DateTime PasFDato
        {
            get
            {
                return Actor.BirthDate;
            }
            set
            {
                Actor.BirthDate = value;
            }
        }

        public string PasAdr1
        {
            get
            {
                return Actor.Address1;
            }
            set
            {
                Actor.Address1 = value;
            }
        }

        public string PasAdr2
        {
            get
            {
                return Actor.Address2;
            }
            set
            {
                Actor.Address2 = value;
            }
        }

        public string PasPostNr
        {
            get
            {
                return Actor.PostalCode;
            }
            set
            {
                Actor.PostalCode = value;
            }
        }

        public string PasPostSted
        {
            get
            {
                return Actor.City;
            }
            set
            {
                Actor.City = value;
            }
        }

        public string PasTlfArbeid
        {
            get
            {
                return Actor.PhoneWork;
            }
            set
            {
                Actor.PhoneWork = value;
            }
        }

        public string PasTlfPrivat
        {
            get
            {
                return Actor.PhoneHome;
            }
            set
            {
                Actor.PhoneHome = value;
            }
        }

        /// <summary>
        /// Maps onto the record's RevDate.
        /// </summary>
        public DateTime SisteEndring
        {
            get 
            {
                return Actor.RevDate;
            }
            set
            {
                Actor.RevDate = value;
            }
        }

        public DateTime RegDato
        {
            get
            {
                return Actor.RegDate;
            }
            set
            {
                Actor.RegDate = value;
            }
        }

        /// <summary>
        /// Maps onto RespEmployee_ID; WorkerName reads the matching name from the handler.
        /// </summary>
        public int WorkerID
        {
            get
            {
                return Actor.RespEmployee_ID;
            }
            set
            {
                Actor.RespEmployee_ID = value;
            }
        }

        /// <summary>
        /// Maps ActorType.notDefined to 0 explicitly, so 0 means "not defined" whatever number that
        /// enum member has; other members return their numeric value.
        /// </summary>
        public short ContactType
        {
            get
            {
                if (Actor.ActorType == OPUS.Data.Main.ActorType.notDefined)
                {
                    return 0;
                }
                return (short)Actor.ActorType;
                
            }
            // 0 maps back to notDefined; any other number is cast to ActorType without a range
            // check, so a number with no matching member is stored as it is.
            set
            {
                if (value == 0)
                {
                    Actor.ActorType = OPUS.Data.Main.ActorType.notDefined;
                }
                else 
                {
                    Actor.ActorType = (OPUS.Data.Main.ActorType)value;
                }                
            }
        }

        public bool HarFakturert
        {
            get
            {
                return Actor.HasInvoice;
            }
            set
            {
                Actor.HasInvoice = value;
            }
        }

        public bool NTH
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;
                if (p != null)
                {
                    return false;
                }
                return false;
            }
        }

        /// <summary>
        /// Mirror pattern used by many properties below: the getter refreshes the backing field
        /// from a patient record and otherwise returns the last value set here, and the setter
        /// writes both the patient and the field.
        /// </summary>
        public string Country
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    vCountry = p.CountryCode;
                }
                return vCountry;
            }
            set
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;
                if (p != null)
                {
                    p.CountryCode = value;
                }
                vCountry = value;
            }
        }

        public bool Test
        {
            get
            {
                return vTest;
            }
            set
            {
                vTest = value;
            }
        }

        public short SikringsType2
        {
            get
            {
                return vSikringsType2;
            }
            set
            {
                vSikringsType2 = value;
            }
        }

        public short SendToDanmark
        {
            get
            {
                return vSendToDanmark;
            }
            set
            {
                vSendToDanmark = value;
            }
        }

        /// <summary>
        /// Reloads both tray values whenever the cached ID differs from ActorID, so after loading
        /// another record the first read fetches fresh data. The setter changes only the cache, so
        /// read this property or call GetImpressionTray before setting; otherwise the next read
        /// replaces the new value with the stored one. UpdateImpressionTray then persists it.
        /// </summary>
        public string AvtrykkOver
        {
            get
            {
                if (vPatientImpressionID != this.ActorID)
                {
                    GetImpressionTray();
                }
                return vAvtrykkOver;
            }
            set
            {
                vAvtrykkOver = value;
            }
        }

        /// <summary>
        /// Shares the cache and the reload rule with AvtrykkOver; a reload for one refreshes both.
        /// </summary>
        public string AvtrykkUnder
        {
            get
            {
                if (vPatientImpressionID != this.ActorID)
                {
                    GetImpressionTray();
                }

                return vAvtrykkUnder;
            }
            set
            {
                vAvtrykkUnder = value;
            }
        }

        /// <summary>
        /// Unlike the other mirrors, the getter resets vKlasse to "" for non-patients, so a value
        /// set on such a record is not returned by the next read.
        /// </summary>
        public string Klasse
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;
                if (p != null)
                {
                    vKlasse = p.Class;
                }
                else
                {
                    vKlasse = "";
                }
                
                return vKlasse;
            }
            set
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;
                if (p != null)
                {
                    p.Class = value;
                }
                vKlasse = value;
            }
        }

        /// <summary>
        /// The setter is ignored for non-patients, and the getter then returns false.
        /// </summary>
        public bool KjOrt
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;
                if (p != null)
                {
                    return p.OrthoRecord;
                }
                return false;
            }
            set
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;
                if (p != null)
                {
                    p.OrthoRecord = value;
                }
            }
        }

        /// <summary>
        /// Read-only; UpdateHarKjOrtAvtale asks the handler to refresh the flag.
        /// </summary>
        public bool HarKjortAvtale
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;
                if (p != null)
                {
                    return p.HasOrthoAgreement;
                }
                return false;
            }
        }

        /// <summary>
        /// Read-only view of the record's PreLastName.
        /// </summary>
        public string PasGNavn
        {
            get
            {
                return Actor.PreLastName;
            }
        }

        /// <summary>
        /// Read-only pass-through of PreviousLastNameAnyChangeType.
        /// </summary>
        public string PatientPreviousLastNameAnyChangeType 
        {
            get
            {
                return Actor.PreviousLastNameAnyChangeType;
            }
        }

        /// <summary>
        /// Stored only in this object.
        /// </summary>
        public int Code3
        {
            get
            {
                return vCode3;   
            }
            set
            {
                vCode3 = value;
            }
        }

        /// <summary>
        /// Only for patient records; the handler is then cast to PatientHandlerBase, which throws
        /// InvalidCastException if it is not of that type, and is given today's date.
        /// </summary>
        public void OppdaterSisteUS()
        {
            OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;
            if (p != null)
            {
                ((PatientHandlerBase)ActorHandler).UpdateExaminationDate(DateTime.Today, false);
            }
        }

        /// <summary>
        /// Same as the parameterless overload, but uses the date supplied by the caller.
        /// </summary>
        public void OppdaterSisteUS(DateTime SisteUS)
        {
            OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;
            if (p != null)
            {
                ((PatientHandlerBase)ActorHandler).UpdateExaminationDate(SisteUS, false);
            }
        }

        /// <summary>
        /// Like OppdaterSisteUS, but records today's date through UpdateOPGDate; OppdaterNorrador
        /// and OppdaterBW below do the same through the X-ray and BW update calls.
        /// </summary>
        public void OppdaterOPG()
        {
            OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;
            if (p != null)
            {
                ((PatientHandlerBase)ActorHandler).UpdateOPGDate(DateTime.Today, false);
            }
        }

        public void OppdaterNorrador()
        {
            OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;
            if (p != null)
            {
                ((PatientHandlerBase)ActorHandler).UpdateXRayDate(DateTime.Today, false);
            }
        }

        public void OppdaterBW()
        {
            OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;
            if (p != null)
            {
                ((PatientHandlerBase)ActorHandler).UpdateBWDate(DateTime.Today, false);
            }
        }

        /// <summary>
        /// In active mode, passes this object and the ID to the global ChangeActiveCustomer and
        /// returns its result. Otherwise it fetches a handler for the ID and treats ActorID 0 as
        /// "not found", so Load(17) returning an empty record gives false. The private handler is
        /// replaced even when the load fails.
        /// </summary>
        public bool Load(int actorID, bool elderixCustomerChange = false)
        {
            if (_activeActor)
            {
                return (OpusGlobal.Instance().ChangeActiveCustomer(this, actorID, false, false, elderixCustomerChange)); 
            }
            else
            {
                TempActorHandler = GetPatient(TempActorHandler, actorID);
                if (TempActorHandler.Data.ActorID != 0)
                {
                    return true;
                }
                else
                {
                    return false;
                }
            }
        }

        /// <summary>
        /// Delegates to the patient's GetHealthGroup with compareDate and a flag that is true when
        /// the application's MajorType is PublicSector; non-patients get "".
        /// </summary>
        public string GetGruppe(DateTime birthDate, DateTime compareDate)
        {
            OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;
            if (p != null)
            {
                return p.GetHealthGroup(compareDate, OpusGlobal.Instance().App.MajorType == OPUS.Main.MajorApplicationType.PublicSector);
            }
            return "";
        }

        public void UpdateOrthoRefund(short refund)
        {

        }

        /// <summary>
        /// Persists the class through the handler, unlike the SikringsType1 setter, which only
        /// assigns the data object's PatientClass.
        /// </summary>
        public void UpdatePatientClass(short patientClass)
        {
            OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;
            if (p != null)
            {
                ((PatientHandlerBase)ActorHandler).UpdatePatientClass(patientClass);
            }
        }

        /// <summary>
        /// Persists through the handler; the EskeNr setter only assigns the data object's BoxNo.
        /// </summary>
        public void UpdateBoxNumber(string boxNo)
        {
            if (Actor is OPUS.Data.Main.Patient)
            {
                ((PatientHandlerBase)ActorHandler).UpdateBoxNumber(boxNo);
            }
        }

        /// <summary>
        /// Each risk update goes through the handler for patient records only, whereas the matching
        /// LastCariesRisk-style setters below only assign the data object's property.
        /// </summary>
        public void UpdateLastCariesRisk(short risk)
        {
            if (Actor is OPUS.Data.Main.Patient)
            {
                ((PatientHandlerBase)ActorHandler).UpdateLastCariesRisk(risk);
            }
        }

        public void UpdateLastParodontitisRisk(short risk)
        {
            if (Actor is OPUS.Data.Main.Patient)
            {
                ((PatientHandlerBase)ActorHandler).UpdateLastParodontitisRisk(risk);
            }
        }

        public void UpdateLastTechnicalRisk(short risk)
        {
            if (Actor is OPUS.Data.Main.Patient)
            {
                ((PatientHandlerBase)ActorHandler).UpdateLastTechnicalRisk(risk);
            }
        }

        public void UpdateLastGeneralRisk(short risk)
        {
            if (Actor is OPUS.Data.Main.Patient)
            {
                ((PatientHandlerBase)ActorHandler).UpdateLastGeneralRisk(risk);
            }
        }

        public void UpdateLastSubscriptionRisk(short risk)
        {
            if (Actor is OPUS.Data.Main.Patient)
            {
                ((PatientHandlerBase)ActorHandler).UpdateLastSubscriptionRisk(risk);
            }
        }

        /// <summary>
        /// Goes through the handler for patients; the AID setter only assigns SubscriptionID on the
        /// data object.
        /// </summary>
        public void UpdatePatientSubscription(int subscriptionID) 
        {
            OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient; 
            if (p != null) 
            { 
                ((PatientHandlerBase)ActorHandler).UpdatePatientSubscription(subscriptionID);
            } 
        }

        /// <summary>
        /// Sends the cached values, lower tray first, so they must have been set through
        /// AvtrykkUnder and AvtrykkOver after the cache was loaded for this ActorID.
        /// </summary>
        public void UpdateImpressionTray()
        {
            if (Actor is OPUS.Data.Main.Patient)
            {
                ((PatientHandlerBase)ActorHandler).UpdateImpressionTray(vAvtrykkUnder, vAvtrykkOver);
            }
        }

        /// <summary>
        /// Uses only the first row of the "Impression" table; a missing table or an empty table
        /// clears both values to "". It then records the ActorID so the tray getters stop
        /// reloading. For non-patients nothing changes, so every read repeats the patient check.
        /// </summary>
        public void GetImpressionTray()
        {
            if (Actor is OPUS.Data.Main.Patient)
            {
                DataSet impression = ((PatientHandlerBase)ActorHandler).GetImpressionTray();
                if ((impression.Tables.Contains("Impression")) && (impression.Tables["Impression"].Rows.Count > 0))
                {
                    // DBNull.ToString() returns "", so a null column gives an empty string here
                    // rather than an exception.
                    vAvtrykkOver = impression.Tables["Impression"].Rows[0]["ImpressionTrayUpper"].ToString();
                    vAvtrykkUnder = impression.Tables["Impression"].Rows[0]["ImpressionTrayLower"].ToString();
                }
                else
                {
                    vAvtrykkOver = "";
                    vAvtrykkUnder = "";
                }
                vPatientImpressionID = this.ActorID;
            }
        }

        /// <summary>
        /// Asks the current handler to refresh HasInvoice, with no patient check, so it also works
        /// for plain customers.
        /// </summary>
        public void UpdateHarFakturert(int actorID)
        {
             ActorHandler.RefreshHasInvoice();
        }

        /// <summary>
        /// Refreshes the value that HarKjortAvtale returns.
        /// </summary>
        public void UpdateHarKjOrtAvtale()
        {
            if (Actor is OPUS.Data.Main.Patient)
            {
                ((PatientHandlerBase)ActorHandler).RefreshHasOrthoAgreement();
            }
        }

        /// <summary>
        /// Looks up a handler for the ID through the global instance; used only by Load when not in
        /// active mode.
        /// </summary>
        private CustomerHandler GetPatient(CustomerHandler actor, int actorID)
        {
            return OpusGlobal.Instance().GetCustomer(actorID);
        }

        public string DivNotat
        {
            get
            {
                return Actor.Notes;
            }
            set
            {
                Actor.Notes = value;
            }
        }

        public string YrkeArbeidssted 
        {
            get
            {
                return Actor.Profession;
            }
            set
            {
                Actor.Profession = value;
            }
        }

        /// <summary>
        /// Guardian 2 is checked first, so when both guardian IDs equal EconomicResp_ID the answer
        /// is 2. With no economic responsible (0) the result is 0. This is a hard cast, so a
        /// non-patient record throws InvalidCastException here instead of falling back.
        /// </summary>
        public int ForesattEconomic
        {
            get
            {
                OPUS.Data.Main.Patient p = (OPUS.Data.Main.Patient)Actor;

                if (p.EconomicResp_ID == 0)
                {
                    return 0;
                }

                if (p.EconomicResp_ID == p.Guardian2ActorID)
                {
                    return 2;
                }
                else if (p.EconomicResp_ID == p.Guardian1ActorID)
                {
                    return 1;
                }

                // Reached when EconomicResp_ID matches neither guardian: with EconomicResp_ID 55
                // and guardians 10 and 20 the result is 0, the same as having no economic
                // responsible.
                return 0;
            }
        }

        /// <summary>
        /// The guardian getters from here on are read-only and return "" when the record is not a
        /// patient.
        /// </summary>
        public string Guardian1PhoneHome
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    return p.Guardian1PhoneHome;
                }
                return "";

            }
        }

        public string Guardian1PhoneWork
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    return p.Guardian1PhoneWork;
                }
                return "";

            }
        }

        public string Guardian1Mobile
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    return p.Guardian1Mobile;
                }
                return "";
            }
        }

        public string Foresatt1
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    return p.Guardian1DisplayedName;
                }

                return "";
            }
        }


        public string Guardian2PhoneHome
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    return p.Guardian2PhoneHome;
                }
                return "";
            }
        }

        public string Guardian2PhoneWork
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    return p.Guardian2PhoneWork;
                }
                return "";

            }
        }

        public string Guardian2Mobile
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    return p.Guardian2Mobile;
                }
                return "";
            }
        }

        public string Guardian2DisplayedName
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    return p.Guardian2DisplayedName;
                }

                 return "";
            }
        }

        /// <summary>
        /// True for any patient with a non-zero EconomicResp_ID, whether or not it matches a
        /// guardian; in the 55 example above this is true while ForesattEconomic is 0.
        /// </summary>
        public bool Regning2
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;
                
                if (p != null)
                {
                    if (p.EconomicResp_ID != 0)
                    {
                        return true;
                    }
                    return false;
                }

                return false;
            }
        }

        /// <summary>
        /// Held only in this object and never taken from the record.
        /// </summary>
        public string Kommune
        {
            get
            {
                return vKommune;
            }
            set
            {
                vKommune = value;
            }
        }

        /// <summary>
        /// Maps onto the record's Protected flag.
        /// </summary>
        public bool VIP
        {
            get
            {
                return Actor.Protected;
            }
            set
            {
                Actor.Protected = value;
            }
        }

        public string ExternalXRayID
        {
            get
            {
                return Actor.ExternalXRayID;
            }
            set
            {
                Actor.ExternalXRayID = value;
            }
        }

        public short HandleInsurance
        {
            get
            {
                return 0;
            }
            set
            {

            }
        }

        /// <summary>
        /// The getter returns 0 for non-patients and the setter then does nothing; the next three
        /// risk properties follow the same rule.
        /// </summary>
        public short LastCariesRisk
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    return p.LastCariesRisk;
                }
                return 0;
            }
            set
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;
                if (p != null)
                {
                    p.LastCariesRisk = value;
                }
            }
        }

        public short LastParodontitisRisk
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    return p.LastParodontitisRisk;
                }
                return 0;
            }
            set
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;
                if (p != null)
                {
                    p.LastParodontitisRisk = value;
                }
            }
        }

        public short LastTechnicalRisk
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    return p.LastTechnicalRisk;
                }
                return 0;
            }
            set
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;
                if (p != null)
                {
                    p.LastTechnicalRisk = value;
                }
            }
        }

        public short LastGeneralRisk
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    return p.LastGeneralRisk;
                }
                return 0;
            }
            set
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;
                if (p != null)
                {
                    p.LastGeneralRisk = value;
                }
            }
        }

        public bool ProviderWarning
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    return p.ProviderWarning;
                }
                return false;
            }
            set
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;
                if (p != null)
                {
                    p.ProviderWarning = value;
                }
            }
        }

        public bool InlayWarning
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    return p.InlayWarning;
                }
                return false;
            }
            set
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;
                if (p != null)
                {
                    p.InlayWarning = value;
                }
            }
        }

        /// <summary>
        /// Maps onto HasReminder for any customer type.
        /// </summary>
        public bool HarPurring
        {
            get
            {
                return Actor.HasReminder;
            }
            set
            {
                Actor.HasReminder = value;
            }
        }

        /// <summary>
        /// Reads and writes BoxNo on the data object only; UpdateBoxNumber persists it.
        /// </summary>
        public string EskeNr
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;
                if (p != null)
                {
                    return p.BoxNo;
                }
                return "";
            }
            set
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;
                if (p != null)
                {
                    p.BoxNo = value;
                }
            }
        }

        /// <summary>
        /// Read-only view of the patient's School_ID, or 0 for other records.
        /// </summary>
        public int KretsID
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    return p.School_ID;
                }
                return 0;
            }
        }

        public string Email
        {
            get
            {
                return Actor.Email;
            }
            set
            {
                Actor.Email = value;
            }
        }

        /// <summary>
        /// Reads the same OrthoRecord flag as KjOrt, so the two always agree; this one has no
        /// setter.
        /// </summary>
        public bool JType
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    return p.OrthoRecord;
                }
                return false;
            }
        }

        /// <summary>
        /// Non-patients get the default DateTime, the same value PasientSluttet treats as "no
        /// date"; OppdaterOPG sets today's date through the handler.
        /// </summary>
        public DateTime OPGDato
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    return p.OPGDate;
                }
                return new DateTime();
            }
        }

        public DateTime BWDato
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    return p.BWDate;
                }
                return new DateTime();
            }
        }

        /// <summary>
        /// Set through the handler by either OppdaterSisteUS overload.
        /// </summary>
        public DateTime SisteUS
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    return p.ExaminationDate;
                }
                return new DateTime();
            }
        }

        /// <summary>
        /// Mirrors PatientClass, so a value set on a non-patient is still returned by later reads.
        /// </summary>
        public short SikringsType1
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    vSikringsType1 = p.PatientClass;
                }

               return vSikringsType1;
            }
            set
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    p.PatientClass = value;
                }
                vSikringsType1 = value;
            }
        }

        public short Refusjon
        {
            get
            {
                return 0;
            }
            set
            {

            }
        }

        public bool SpecialDisease
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    _specialDisease = p.SpecialDisease;
                }

                return _specialDisease;
            }
            set
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    p.SpecialDisease = value;
                }
                _specialDisease = value;
            }
        }

        public string PasFKNr
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                   vPasFKNr= p.SocialSecurityOfficeNo;
                }

                return vPasFKNr;
            }
            set
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    p.SocialSecurityOfficeNo = value;
                }

                vPasFKNr = value;       
            }
        }

        /// <summary>
        /// The setter changes neither the record nor vAID for non-patients, so for those the getter
        /// keeps returning 0.
        /// </summary>
        public int AID
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    vAID = p.SubscriptionID;
                }

                return vAID;         
            }
            set
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    p.SubscriptionID = value;
                    vAID = value;
                }

            }
        }

        /// <summary>
        /// Mirror of FreePrescriptionCardDate; the other free-prescription, green card, certificate
        /// and assessment properties below mirror their fields the same way.
        /// </summary>
        public DateTime PasFKDato
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    vPasFKDato = p.FreePrescriptionCardDate;
                }

                return vPasFKDato;   
            }
            set
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    p.FreePrescriptionCardDate = value;
                }

                vPasFKDato = value; 
            }
        }

        public string PasFreePrescriptionCardNo
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    vPasFreePrescriptionCardNo = p.FreePrescriptionCardNo;   
                }

                return vPasFreePrescriptionCardNo;

            }
            set
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    p.FreePrescriptionCardNo = value;  
                }

                vPasFreePrescriptionCardNo = value;   
            }
        }

        public DateTime PasFKDatoEnd
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    vPasFKDatoEnd = p.FreePrescriptionCardDateEnd; 
                }

                return vPasFKDatoEnd;  
            }
            set
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    p.FreePrescriptionCardDateEnd = value;  
                }

                vPasFKDatoEnd = value;  
            }
        }

        public string GreenCard
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    vPasGreenCard = p.GreenCard;  
                }
                
                return vPasGreenCard;  

            }
            set
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    p.GreenCard = value;   
                }

                vPasGreenCard = value;    
            }
        }

        public string CertificateNr
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    vPasCertificateNr = p.CertificateNr;
                }
                return vPasCertificateNr;
            }
            set
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    p.CertificateNr = value;
                }

                vPasCertificateNr = value;   
            }
        }

        public string PreliminaryAssessmentNr
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    vPasPreliminaryAssessmentNr = p.PreliminaryAssessmentNr;
                }

                return vPasPreliminaryAssessmentNr;
            }
            set
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    p.PreliminaryAssessmentNr = value;  
                }

                vPasPreliminaryAssessmentNr = value;   
            }
        }

        /// <summary>
        /// Unlike the other risk properties, which return 0 for non-patients, this one returns the
        /// last value set on this object.
        /// </summary>
        public short LastSubscriptionRisk
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    lastSubscriptionRisk = p.LastSubscriptionRisk;
                }

                return lastSubscriptionRisk;
            }
            set
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    p.LastSubscriptionRisk = value;
                }

                lastSubscriptionRisk = value;
            }
        }

        /// <summary>
        /// Casts the handler to PatientHandler rather than PatientHandlerBase, so a patient record
        /// held by a handler of another type throws InvalidCastException here.
        /// </summary>
        public string WorkerName
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    return ((PatientHandler)ActorHandler).RespEmployeeFullName;
                }
                return "";
            }
            set 
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                     ((PatientHandler)ActorHandler).RespEmployeeFullName=value;
                }
            }
        }

        /// <summary>
        /// Returns false for non-patients, and the setter then does nothing.
        /// </summary>
        public bool OnskerAnestesi
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    return p.AnaesthesiaWanted;
                }
                return false;
            }
            set
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    p.AnaesthesiaWanted = value;
                }
            }
        }

        public bool Ferdig
        {
            get
            {                
                OPUS.Data.Main.Customer c = Actor;
                bool erFerdig = c.HasQuitted;

                return false;
            }
        }

        public void UpdatePatientClass() { }
        
        /// <summary>
        /// Asks the handler to recalculate the next recall for patient records only.
        /// </summary>
        public void OppdaterRecTid()
        {
            OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;
            if (p != null)
            {
                ((PatientHandlerBase)ActorHandler).UpdateNextRecall();
            }
        }

        /// <summary>
        /// This property and the three ortho properties after it return false or the default
        /// DateTime for non-patients and ignore writes to them.
        /// </summary>
        public bool OrthoActive
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    return p.OrthoActive;
                }
                return false;
            }
            set
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    p.OrthoActive = value;
                }
            }
        }

        public bool OrthoRetention
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    return p.OrthoRetention;
                }
                return false;
            }
            set
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    p.OrthoRetention = value;
                }
            }
        }

        public DateTime OrthoActiveDate
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    return p.OrthoActiveDate;
                }
                return new DateTime();
            }
            set
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    p.OrthoActiveDate = value;
                }
            }
        }

        public DateTime OrthoRetDate
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    return p.OrthoRetDate;
                }
                return new DateTime();
            }
            set
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    p.OrthoRetDate = value;
                }
            }
        }

        /// <summary>
        /// Turns HasSamordNumber into 1 or 0; non-patients also get 0.
        /// </summary>
        public short HasExtraNumber
        {
            get 
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    if (p.HasSamordNumber)
                    {
                        return 1;
                    }
                    else
                    {
                        return 0;
                    }
                }
                return 0;
            }
        }

        public bool ValidSSN
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    return false;
                }
                return false;
            }
        }
        /// <summary>
        /// Returns "" for non-patients, unlike PasPersNr, which reads PersonalNo from any record.
        /// </summary>
        public string DisplayedPersonalNo
        {
            get
            {
                OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient;

                if (p != null)
                {
                    return p.DisplayedPersonalNo;
                }
                return "";
            }
        }
    }
}
