/// <remarks>
/// Klasse for pasient. Denne kalles aldri opp, men er en overklasse som vi også arver fra internt
/// </remarks>
namespace OPUS.Rome.Service
{
    using System;
    using OPUS.Global;
    using OPUS.Data.Main;

    /// <summary>
    /// Klasse for pasient. Denne kalles aldri opp, men er en overklasse som vi også arver fra internt
    /// </summary>
    public class Patient
    {
        /// <summary>
        /// Egenskap som analyserer om pasienten har sluttet.
        /// </summary>
        public bool PasientSluttet
        {
            // The date DateTime.MinValue marks "no quit date registered". Any other value counts
            // as quitted, including a date that has not yet passed, so this is a presence test and
            // not a comparison with today.
            get
            {
                bool patientSluttet = false;
                
                if (this.Actor.RegQuitted != DateTime.MinValue)
                {
                    patientSluttet = true;
                }

                return patientSluttet;
            }
        }

        /// <summary>
        /// Egenskap som analyserer om pasienten er død.
        /// </summary>
        public bool PasientDod
        {
            get 
            {
                // Uses the same sentinel rule as PasientSluttet. The patient counts as deceased as
                // soon as RegDeceased holds any value other than DateTime.MinValue.
                bool patientDead = false;

                if (this.Actor.RegDeceased != DateTime.MinValue)
                {
                    patientDead = true;
                }

                return patientDead;
            }
        }

        /// <summary>
        /// Egenskap som returnerer pasientens personliges del av personnummeret.
        /// </summary>
        public string PasPersNr
        {
            get
            {
                // Like every pass-through here, this reads the current Actor. Which object that is
                // depends on the mode chosen in the constructor: the globally active customer or
                // this object's own temporary handler.
                string pasPersNr = this.Actor.PersonalNo;

                // Only the last five characters are kept. For a PersonalNo of "ABCDEFGHIJK"
                // (length 11) this is Substring(6, 5), which gives "GHIJK". A value of five
                // characters or fewer is returned unchanged.
                if (pasPersNr.Length > 5)
                {
                    pasPersNr = pasPersNr.Substring(pasPersNr.Length - 5, 5);
                }

                return pasPersNr;
            }
            set
            {
                string pasPersNr = this.Actor.PersonalNo;

                // The setter mirrors the getter. It keeps everything in front of the last five
                // characters and appends value. So "ABCDEFGHIJK" with value "VWXYZ" becomes
                // "ABCDEF" + "VWXYZ". The length of value is not checked, so a shorter value
                // shortens the stored number.
                if (pasPersNr.Length > 5)
                {
                    this.Actor.PersonalNo = pasPersNr.Substring(0, pasPersNr.Length - 5) + value;
                }
                else
                {
                    this.Actor.PersonalNo = pasPersNr;
                }
            }
        }

        /// <summary>
        /// Pasientens Actor Number
        /// </summary>
        public int ActorID
        {
            // ActorID is read from and written to the Actor's data object. Load uses the ActorID
            // of the fetched data to decide whether a patient was found, and the impression-tray
            // cache compares against this value.
            get
            {
                return this.Actor.ActorID;
            }

            set
            {
                this.Actor.ActorID = value;
            }
        }

        /// <summary>
        /// 0=male, 1=female
        /// </summary>
        public byte Sex
        {
            // This getter and setter cast Actor straight to MainActor. A Customer that is not a
            // MainActor therefore raises InvalidCastException. The Patient-only properties further
            // down test with "is" first and fall back to a default instead.
            get
            {
                return ((MainActor)this.Actor).Sex;
            }

            set
            {
                ((MainActor)this.Actor).Sex = value;
            }
        }

        /// <summary>
        /// Egenskap som inneholder is E-Navn
        /// </summary>
        public string PasENavn
        {
            // Last name, first name, company name and the other MainActor casts below follow the
            // same unguarded-cast rule as Sex.
            get
            {
                return ((MainActor)this.Actor).LastName;
            }

            set
            {
                ((MainActor)this.Actor).LastName = value;
            }
        }

        /// <summary>
        /// Egenskap som inneholder is F-Navn
        /// </summary>
        public string PasFNavn
        {
            get
            {
                return ((MainActor)this.Actor).FirstName;
            }

            set
            {
                ((MainActor)this.Actor).FirstName = value;
            }
        }

        /// <summary>
        /// Egenskap som inneholder is F-Navn
        /// </summary>
        public string CompanyName
        {
            get
            {
                return ((MainActor)this.Actor).CompanyName;
            }

            set
            {
                ((MainActor)this.Actor).CompanyName = value;
            }
        }

        /// <summary>
        /// Egenskap som returner Code1
        /// </summary>
        public int Code1
        {
            // Code1 is a direct alias of the Actor's CustomerNumber, in both directions.
            get
            {
                return this.Actor.CustomerNumber;
            }

            set
            {
                this.Actor.CustomerNumber = value;
            }
        }

        /// <summary>
        /// Egenskap som inneholder pasientens fødselsdato.
        /// </summary>
        public DateTime PasFDato
        {
            // The birth date is stored on the MainActor. GetGruppe does not read it; the health
            // group comes from the Patient data itself.
            get
            {
                return ((MainActor)this.Actor).BirthDate;
            }

            set
            {
                ((MainActor)this.Actor).BirthDate = value;
            }
        }

        /// <summary>
        /// Egenskap som returnerer pasienten gatenavn.
        /// </summary>
        public string PasAdr1
        {
            // The address, postal and phone properties from here down to PasTlfPrivat are plain
            // pass-throughs to fields on the base Customer. They work for any Customer type, with
            // no cast and no Patient check.
            get
            {
                return this.Actor.Address1;
            }

            set
            {
                this.Actor.Address1 = value;
            }
        }

        /// <summary>
        /// Egenskap som returnerer pasientens husnummer.
        /// </summary>
        public string PasAdr2
        {
            get
            {
                return this.Actor.Address2;
            }

            set
            {
                this.Actor.Address2 = value;
            }
        }

        /// <summary>
        /// Egenskap som returnerer pasientens postnavn.
        /// </summary>
        public string PasPostNr
        {
            get
            {
                return this.Actor.PostalCode;
            }

            set
            {
                this.Actor.PostalCode = value;
            }
        }

        /// <summary>
        /// Egenskap som returnerer pasientens poststed.
        /// </summary>
        public string PasPostSted
        {
            get
            {
                return this.Actor.City;
            }

            set
            {
                this.Actor.City = value;
            }
        }

        /// <summary>
        /// Egenskap som inneholder pasientens telefonnumer på jobbet.
        /// </summary>
        public string PasTlfArbeid
        {
            get
            {
                return this.Actor.PhoneWork;
            }

            set
            {
                this.Actor.PhoneWork = value;
            }
        }

        /// <summary>
        /// Egenskap som inneholder pasientens telefonnumer hjemme.
        /// </summary>
        public string PasTlfPrivat
        {
            get
            {
                return this.Actor.PhoneHome;
            }

            set
            {
                this.Actor.PhoneHome = value;
            }
        }

        /// <summary>
        /// Egenskap som inneholder når siste gang journalen ble endret på.
        /// </summary>
        public DateTime SisteEndring
        {
            // SisteEndring exposes the Actor's RevDate unchanged. Assigning it only changes the
            // in-memory data object.
            get
            {
                return this.Actor.RevDate;
            }

            set
            {
                this.Actor.RevDate = value;
            }
        }

        /// <summary>
        /// Egenskap som returnerer hvilken dato pasienten ble registrert.
        /// </summary>
        public DateTime RegDato
        {
            // RegDato maps to the Actor's RegDate. RegQuitted and RegDeceased, used by the two
            // status properties above, are separate fields.
            get
            {
                return this.Actor.RegDate;
            }

            set
            {
                this.Actor.RegDate = value;
            }
        }

        /// <summary>
        /// Egenskap som inneholder hvilke worker som er ansvarlig for pasienten.
        /// </summary>
        public int WorkerID
        {
            // This is the responsible employee's id on the data object. WorkerName reads the
            // employee's name from the handler instead, so the two can come from different
            // sources.
            get
            {
                return this.Actor.RespEmployee_ID;
            }

            set
            {
                this.Actor.RespEmployee_ID = value;
            }
        }

        /// <summary>
        /// Egenskap som returnerer pasienttype.
        /// </summary>
        public short ContactType
        {
            // Maps the enum value ActorType.NotDefined to 0, whatever NotDefined's underlying
            // number is. Any other ActorType is returned as its numeric value cast to short.
            get
            {
                if (this.Actor.ActorType == ActorType.NotDefined)
                {
                    return 0;
                }
                else
                {
                    return (short)this.Actor.ActorType;
                }
            }

            set
            {
                // The setter is the inverse: 0 becomes NotDefined, and any other short is cast
                // straight to ActorType with no range check. Setting 0 and reading back therefore
                // gives 0.
                if (value == 0)
                {
                    this.Actor.ActorType = ActorType.NotDefined;
                }
                else
                {
                    this.Actor.ActorType = (ActorType)value;
                }
            }
         }

        /// <summary>
        /// Egenskap som inneholder om det er registrert økonomitransaksjoner på pasienten.
        /// </summary>
        public bool HarFakturert
        {
            // This reflects the HasInvoice flag already on the data object. UpdateHarFakturert
            // asks the handler to refresh it, and until then this getter returns the last loaded
            // value.
            get 
            {
                return this.Actor.HasInvoice;
            }

            set 
            {
                this.Actor.HasInvoice = value;
            }
        }

        /// <summary>
        /// Egenskap som analyserer om pasienten deltar i det nye T-banding forsøket.
        /// </summary>
        public bool NTH
        {
            // The && short-circuits, so the cast to OPUS.Data.Main.Patient only runs when Actor
            // really is one. Any other customer type yields false. The same pattern is used by
            // every Patient-only boolean below.
            get
            {
                return this.Actor is OPUS.Data.Main.Patient
                    && ((OPUS.Data.Main.Patient)(this.Actor)).NTH;
            }
        }
        
        #region DataForNorge
        /// <summary>
        /// Skal i fremtiden erstatte Kommune...
        /// </summary>
        public string Country
        {
            get
            {
                OPUS.Data.Main.Patient pasient = this.Actor as OPUS.Data.Main.Patient;

                // Country is held only in this wrapper's own field, not on the Actor. It is not
                // refreshed by Load and keeps whatever was last assigned on this object.
                return this.vCountry;
            }

            set
            {
                this.vCountry = value;
            }
        }

        /// <summary>
        /// Egenskap som inneholder flagg om pasienten deltar i test (NEL).
        /// </summary>
        public bool Test
        {
            get
            {
                // Test is, like Country, stored only in a private field of this wrapper.
                return this.vTest;
            }

            set
            {
                this.vTest = value;
            }
        }

        /// <summary>
        /// Egenskap som inneholder sikringstype hos CollectionSC.
        /// </summary>
        public short SikringsType2
        {
            get 
            {
                // SikringsType2 lives only in vSikringsType2. It is not read from or written to
                // the Patient data, unlike SikringsType1.
                return this.vSikringsType2;
            }

            set
            {
                this.vSikringsType2 = value;
            }
        }

        /// <summary>
        /// Egenskap som inneholder om pasientens takster skal sendes til CollectionSD.
        /// </summary>
        public short SendToDanmark
        {
            get 
            {
                // SendToDanmark is likewise kept only in a private field, with default 0.
                return this.vSendToDanmark;
            }

            set
            {
                this.vSendToDanmark = value;
            }
        }
        #endregion DataForNorge

        public string AvtrykkOver
        {
            get
            {
                 // vPatientImpressionID records the ActorID for which the tray values were last
                 // loaded. When the current ActorID differs, for example after Load switched
                 // patient, GetImpressionTray reloads both fields first. The field starts at 0, so
                 // with an ActorID of 0 no load happens and the initial "" is returned.
                 if (vPatientImpressionID != this.ActorID)
                {
                    this.GetImpressionTray();
                }
                
                return this.vAvtrykkOver;
            }

            set
            {
                // Assigning only updates the cached field. Nothing is written until
                // UpdateImpressionTray is called. A later get made while ActorID differs from
                // vPatientImpressionID will reload and overwrite the assigned value.
                this.vAvtrykkOver = value;
            }
        }

        public string AvtrykkUnder
        {
            get
            {
                // This uses the same lazy reload as AvtrykkOver. One GetImpressionTray call fills
                // both fields, so reading both properties for the same patient hits the handler at
                // most once.
                if (vPatientImpressionID != this.ActorID)
                {
                    this.GetImpressionTray();
                }

                return this.vAvtrykkUnder;
            }

            set
            {
                this.vAvtrykkUnder = value;
            }
        }

        /// <summary>
        /// Egenskap som inneholder pasientens klasse.
        /// </summary>
        public string Klasse
        {
            get
            {
                // The getter refreshes the vKlasse cache from Patient.Class on every call. For a
                // non-Patient it resets the cache to "", so the cache never outlives a switch to
                // another customer type.
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    OPUS.Data.Main.Patient pasient = (OPUS.Data.Main.Patient)this.Actor;
                    this.vKlasse = pasient.Class;
                }
                else
                {
                    this.vKlasse = "";
                }

                return this.vKlasse;
            }

            set
            {
                // The setter writes to the Patient when there is one, and always writes the cache.
                // For a non-Patient the assigned value is still cached, but the next get clears it
                // to "".
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    OPUS.Data.Main.Patient pasient = (OPUS.Data.Main.Patient)this.Actor;
                    pasient.Class = value;
                }
                this.vKlasse = value;
            }
        }

        /// <summary>
        /// Egenskap som forteller om pasienten har ortho record eller ikke.
        /// </summary>
        public bool KjOrt
        {
            get
            {
                // KjOrt reads the Patient's OrthoRecord flag and is false for other customer
                // types. JType further down returns the same flag.
                return this.Actor is OPUS.Data.Main.Patient
                    && ((OPUS.Data.Main.Patient)(this.Actor)).OrthoRecord;
            }

            set
            {
                // For a non-Patient the assignment is silently ignored. The getter will then keep
                // returning false.
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    ((OPUS.Data.Main.Patient)(this.Actor)).OrthoRecord = value;
                }
            }
        }

        /// <summary>
        /// Egenskap som inneholder om pasienten har kjøptservice eller ikke.
        /// </summary>
        public bool HarKjortAvtale
        {
            get
            {
                // HarKjortAvtale is read-only here. UpdateHarKjOrtAvtale asks the handler to
                // refresh HasOrthoAgreement, after which this getter sees the new value.
                return this.Actor is OPUS.Data.Main.Patient
                    && ((OPUS.Data.Main.Patient)(this.Actor)).HasOrthoAgreement;
            }
        }

        /// <summary>
        /// Egenskap som returnerer pasientens etternavn.
        /// </summary>
        public string PasGNavn
        {
            get
            {
                // PasGNavn and PatientPreviousLastNameAnyChangeType are read-only views of
                // MainActor name fields. They have the same cast rule as Sex.
                return ((MainActor)this.Actor).PreLastName;
            }
        }

        /// <summary>
        /// Egenskap som inneholder pasientens etternavn fra 1820.
        /// </summary>
        public string PatientPreviousLastNameAnyChangeType
        {
            get
            {
                return ((MainActor)this.Actor).PreviousLastNameAnyChangeType;
            }
        }

        public int Code3
        {
            get 
            {
                // Code3 is stored only in this wrapper, unlike Code1, which goes to the Actor's
                // CustomerNumber.
                return this.vCode3;
            }

            set
            {
                this.vCode3 = value;
            }
        }

        /// <summary>
        /// Metode for å sette dato for siste undersøkelse til valgt dato.
        /// </summary>
        public void OppdaterSisteUS()
        {
            // The "is Patient" test guards the cast of ActorHandler to PatientHandler. This relies
            // on a Patient data object always sitting behind a PatientHandler. For other customer
            // types the call is skipped without any error.
            if (this.Actor is OPUS.Data.Main.Patient)
            {
                ((PatientHandler)this.ActorHandler).UpdateExaminationDate(DateTime.Today, false);
            }
        }

        /// <summary>
        /// Oppdaterer siste US på aktiv pasient (kalles fra OpusBasic).
        /// </summary>
        public void OppdaterSisteUS(DateTime SisteUS)
        {
            // This overload takes the date from the caller instead of DateTime.Today. Otherwise it
            // follows the same guard and handler call as the parameterless OppdaterSisteUS.
            if (this.Actor is OPUS.Data.Main.Patient)
            {
                ((PatientHandler)this.ActorHandler).UpdateExaminationDate(SisteUS, false);
            }
        }

        /// <summary>
        /// Metode for å sette dato for OPG til valgt dato.
        /// </summary>
        public void OppdaterOPG()
        {
            // Sets the OPG date to today through the handler. OPGDato then reads the date back
            // from the Patient data.
            if (this.Actor is OPUS.Data.Main.Patient)
            {
                ((PatientHandler)this.ActorHandler).UpdateOPGDate(DateTime.Today, false);
            }
        }

        /// <summary>
        /// Metode for å sette dato for røntgenundersøkelse til dagens dato.
        /// </summary>
        public void OppdaterNorrador()
        {
            // Sets the X-ray date to DateTime.Today through the handler's UpdateXRayDate, under
            // the same Patient guard.
            if (this.Actor is OPUS.Data.Main.Patient)
            {
                ((PatientHandler)this.ActorHandler).UpdateXRayDate(DateTime.Today, false);
            }
        }

        /// <summary>
        /// Metode for å sette dato for bildebitt (BW) til valgt dato.
        /// </summary>
        public void OppdaterBW()
        {
            // Sets the BW date to today. BWDato reads it back from the Patient data.
            if (this.Actor is OPUS.Data.Main.Patient)
            {
                ((PatientHandler)this.ActorHandler).UpdateBWDate(DateTime.Today, false);
            }
        }

        /// <summary>
        /// Laster pasientobjektet med informasjon på pasienten som har angitt PasientID.
        /// </summary>
        /// <param name="actorID">PasientiD til pasienten som det skal lastes i fra</param>
        /// <param name="elderixCustomerChange">OPUS98, Endre egenskapen som definerer Kundenr brukt i 8H-filen skal gjøres i IData.TempCustomerNumber i dette object</param>
        /// <returns>Returnerer true hvis aktuell pasient ble funnet, ellers false</returns>
        public bool Load(int actorID, bool elderixCustomerChange = false)
        {
            // In active mode the load is delegated to OpusGlobal.ChangeActiveCustomer with this
            // object and the id, and its result is returned as is. Nothing here touches
            // TempActorHandler in that case.
            if (this._activeActor)
            {
                // hent aktiv pasient
                return OpusGlobal.Instance().ChangeActiveCustomer(this, actorID, false, false, elderixCustomerChange);
            }
            else
            {
                // In temporary mode the fetched handler replaces TempActorHandler. From now on
                // Actor and ActorHandler on this object resolve to the newly loaded customer.
                this.TempActorHandler = this.GetPatient(this.TempActorHandler, actorID);

                // An ActorID of 0 on the fetched data means no customer was found for the
                // requested id. This makes Load return false, while the empty handler stays in
                // place.
                if (this.TempActorHandler.Data.ActorID != 0)
                {
                    return true; // -- pasient funnet i databasen
                }
                else
                {
                    return false; // -- ingen pasient er funnet i databasen fra den angitte actor
                }
            }
        }

        /// <summary>
        /// Funksjonen returnerer gruppen til pasienten på bakgrunn av inparameter fødselsdato.
        /// </summary>
        /// <param name="birthDate">pasientens fødselsdato</param>
        /// <returns>1 eller 2 alt ettersom hvilken gruppe pasienten tilhører</returns>
        public string GetGruppe(DateTime birthDate, DateTime compareDate)
        {
            // Only a Patient has a health group. The result comes from the Patient's
            // GetHealthGroup, given compareDate and the public-sector flag from OpusGlobal. Other
            // customer types get "".
            if(this.Actor is OPUS.Data.Main.Patient)
            {
                OPUS.Data.Main.Patient pasient = (OPUS.Data.Main.Patient)this.Actor;
                return pasient.GetHealthGroup(compareDate, OpusGlobal.Instance().IsNorwayPublicSector());
            }
            else
            {
                return "";
            }
        }

        /// <summary>
        /// Metode for å oppdatere pasientens refusjonsgrunnlag.
        /// </summary>
        /// <param name="refund">Tabellnummer som inneholder det aktuelle refusjonsgrunnlaget</param>
        public void UpdateOrthoRefund(short refund)
        {
            // This method and the Update* methods below all follow one shape: when the current
            // data is a Patient, cast the handler to PatientHandler and forward the argument;
            // otherwise do nothing. None of them reports whether anything was written.
            if (this.Actor is OPUS.Data.Main.Patient)
            {
                ((PatientHandler)this.ActorHandler).UpdateOrthoRefund(refund);
            }
        }

        /// <summary>
        /// Metode for å oppdatere pasientens Sikringstype.
        /// </summary>
        /// <param name="patientClass">Sikringstypen som skal settes på pasienten</param>
        public void UpdatePatientClass(short patientClass)
        {
            // This forwards the patient class to the handler. The SikringsType1 setter instead
            // assigns PatientClass on the data object directly.
            if (this.Actor is OPUS.Data.Main.Patient)
            {
                ((PatientHandler)this.ActorHandler).UpdatePatientClass(patientClass);
            }
        }

        /// <summary>
        /// Metode for å oppdatere eske nummer på pasienten.
        /// </summary>
        /// <param name="boxNo">Eske nummeret som skal bli satt. Kan ikke være lngre enn 3 tegn</param>
        public void UpdateBoxNumber(string boxNo)
        {
            // The box number goes through the handler here. The EskeNr setter assigns BoxNo on the
            // data object without the handler.
            if (this.Actor is OPUS.Data.Main.Patient)
            {
                ((PatientHandler)this.ActorHandler).UpdateBoxNumber(boxNo);
            }
        }

        /// <summary>
        /// Oppdaterer pasientens siste karies risk.
        /// </summary>
        /// <param name="risk">Risikoen som skal settes som siste risiko</param>
        public void UpdateLastCariesRisk(short risk)
        {
            // The handler path for caries risk. The LastCariesRisk setter is the in-memory
            // alternative that only touches the data object.
            if (this.Actor is OPUS.Data.Main.Patient)
            {
                ((PatientHandler)this.ActorHandler).UpdateLastCariesRisk(risk);
            }
        }
        
        /// <summary>
        /// Oppdaterer pasientens siste parodontitt risk.
        /// </summary>
        /// <param name="risk">Risikoen som skal settes som siste risiko</param>
        public void UpdateLastParodontitisRisk(short risk)
        {
            // This forwards to the handler's UpdateLastParodontitisRisk when the data is a
            // Patient. LastParodontitisRisk reads the value from the data object.
            if (this.Actor is OPUS.Data.Main.Patient)
            {
                ((PatientHandler)this.ActorHandler).UpdateLastParodontitisRisk(risk);
            }
        }

        /// <summary>
        /// Oppdaterer pasientens siste tekniske risiko.
        /// </summary>
        /// <param name="risk">Risikoen som skal settes som siste risiko</param>
        public void UpdateLastTechnicalRisk(short risk)
        {
            // Handler path for technical risk. It follows the same guard and forwarding as the
            // other risk updates.
            if (this.Actor is OPUS.Data.Main.Patient)
            {
                ((PatientHandler)this.ActorHandler).UpdateLastTechnicalRisk(risk);
            }
        }

        /// <summary>
        /// Oppdaterer pasientens siste generelle risiko.
        /// </summary>
        /// <param name="risk">Risikoen som skal settes som siste risiko</param>
        public void UpdateLastGeneralRisk(short risk)
        {
            // Handler path for general risk. LastGeneralRisk exposes the value held on the Patient
            // data.
            if (this.Actor is OPUS.Data.Main.Patient)
            {
                ((PatientHandler)this.ActorHandler).UpdateLastGeneralRisk(risk);
            }
        }

        /// <summary>
        /// Funksjon som oppdaterer pasientens abbonement risiko.
        /// </summary>
        /// <param name="risk"> Abbonement risiko.</param>
        public void UpdateLastSubscriptionRisk(short risk)
        {
            // The subscription risk is sent to the handler. The LastSubscriptionRisk property is
            // separate and only reads and writes a private field.
            if (this.Actor is OPUS.Data.Main.Patient)
            {
                ((PatientHandler)this.ActorHandler).UpdateLastSubscriptionRisk(risk);
            }
        }

        /// <summary>
        /// Metode for å oppdatere siste avtrykk og under sistet avtrykk.
        /// NB: tastes inn av brukerne med full funksjonalitet i OpusBasic forskjemaet.
        /// </summary>
        public void UpdateImpressionTray()
        {
            // The cached fields are passed lower first, then upper. Assign
            // AvtrykkOver/AvtrykkUnder, or read them so that they load, before calling this. If
            // neither happened the fields still hold their initial "".
            if (this.Actor is OPUS.Data.Main.Patient)
            {
                ((PatientHandler)this.ActorHandler).UpdateImpressionTray(this.vAvtrykkUnder, this.vAvtrykkOver);
            }
        }

        /// <summary>
        /// Metoden for å hente liste med avtrykk og under avtrykk til aktiv pasient.
        /// NB: hentes av brukere med full funksjonalitet i OpusBasic forskjemaet for å vise gjeldende avtrykk i fanene.
        /// Dataene hentes ut i kronologisk rekkefølgemen ikke alltidgjeldende dato. Derfor må første record hentes.
        /// </summary>
        public void GetImpressionTray()
        {
            if (Actor is OPUS.Data.Main.Patient)
            {
                // The handler returns a DataSet. Only the table named "Impression" is used, and
                // only its first row, which the summary describes as the current impression.
                System.Data.DataSet tempDS = ((PatientHandler)this.ActorHandler).GetImpressionTray();

                // Checking Contains and Rows.Count before indexing avoids an exception on a
                // missing table or an empty result. In both of those cases the values are reset to
                // "" so data from an earlier patient is not shown.
                if (tempDS.Tables.Contains("Impression") && tempDS.Tables["Impression"].Rows.Count > 0)
                {
                    // If the column holds DBNull, ToString gives "", so a missing upper or lower
                    // tray reads as an empty string rather than failing.
                    this.vAvtrykkOver = tempDS.Tables["Impression"].Rows[0]["ImpressionTrayUpper"].ToString();
                    this.vAvtrykkUnder = tempDS.Tables["Impression"].Rows[0]["ImpressionTrayLower"].ToString();
                }
                else
                {
                    this.vAvtrykkOver = "";
                    this.vAvtrykkUnder = "";
                }

                // The id is stamped only after a Patient load. For a non-Patient the stamp is left
                // unchanged, so the AvtrykkOver/AvtrykkUnder getters keep calling this method on
                // every read until the ids match.
                vPatientImpressionID = this.ActorID;
            }
        }

        /// <summary>
        /// Metoden kalles hele tiden i OpusBasic åpneskjema, oppdaterer felt får å optimalisere oppykkelde av pasientbilder under saxbildet i åpneskjema.
        /// </summary>
        public void UpdateHarFakturert(int actorID)
        {
            ((CustomerHandlerBase)this.ActorHandler).RefreshHasInvoice();
        }

        /// <summary>
        /// Metoden kalles i OpusBasic forskjema når 'Har anestesi' flagget settes/fjernes, dette påvirker indikatoren med peanuts i åpneskjema.
        /// </summary>
        public void UpdateHarKjOrtAvtale()
        {
            // After the handler refreshes HasOrthoAgreement, HarKjortAvtale reflects the new value
            // on its next read.
            if (Actor is OPUS.Data.Main.Patient)
            {
                ((PatientHandler)this.ActorHandler).RefreshHasOrthoAgreement();
            }
        }

        /// <summary>
        /// Henter Pasient fra databasen. Kalles kun internt av andre funksjoner i denne klassen
        /// </summary>
        /// <param name="actor">Referanse til pasient i databasen, hvis var null opprettes et objekt før veriden returneres</param>
        /// <param name="actorID">Actor ID til pasienten som skal hentes</param>
        private CustomerHandler GetPatient(CustomerHandler actor, int actorID)
        {
            // The customer is fetched through OpusGlobal's GetCustomer. The caller assigns the
            // result to TempActorHandler.
            return OpusGlobal.Instance().GetCustomer(actorID);
        }

        #region TempActor

        /// <summary>
        /// Egenskap som har referanse til databasen
        /// </summary>
        private CustomerHandler _tempActorHandler = null;

        /// <summary>
        /// The mode is fixed when the object is constructed; the shown code assigns this field
        /// nowhere else. The protected constructor leaves it false, so subclasses that use it work
        /// in temporary mode.
        /// </summary>
        private bool _activeActor = false;

        /// <summary>
        /// Henter aktiv pasienthandler
        /// </summary>
        private CustomerHandler ActorHandler
        {
            get
            {
                // In active mode the global ActiveCustomerHandler is read on every access, so a
                // change of the active customer elsewhere is seen by this object immediately. In
                // temporary mode the private, lazily created handler is used.
                if (this._activeActor)
                {
                    return OpusGlobal.Instance().ActiveCustomerHandler;
                }
                else
                {
                    return this.TempActorHandler;
                }
            }
        }

        /// <summary>
        /// Hent aktiv pasient
        /// </summary>
        private Customer Actor
        {
            get
            {
                // Both branches end at a handler's Data. Every property on this class therefore
                // works on whatever customer the chosen handler currently holds; nothing is copied
                // into this wrapper except the v-fields.
                if (this._activeActor)
                {
                    return this.ActorHandler.Data;
                }
                else
                {
                    return this.TempActorHandler.Data;
                }
            }
        }

        private string vPasFKNr = "";

        private string vPasFreePrescriptionCardNo = "";

        public byte AddressProtection
        {
            get
            {
                // A database null in the AddressProtection column is reported as 0.
                if (((Actor)this.Actor).drActor["AddressProtection"] == System.DBNull.Value)
                {
                    return 0;
                }
                else
                {
                    // The (byte) cast on the boxed row value is an unboxing cast. It only succeeds
                    // when the stored value is exactly a byte; a boxed int or short would raise
                    // InvalidCastException.
                    return (byte)((Actor)this.Actor).drActor["AddressProtection"];
                }
            }
        }

        public string Title
        {
            get
            {
                // Title has the same unguarded MainActor cast as the other name fields.
                return ((MainActor)this.Actor).Title;
            }

            set
            {
                ((MainActor)this.Actor).Title = value;
            }
        }

        public string PhoneMobile
        {
            get
            {
                // PhoneMobile, PhoneFax, DivNotat and Email cast to the Actor type, not to
                // MainActor. They depend on that type being a base of every Customer that appears
                // here.
                return ((Actor)this.Actor).PhoneMobile;
            }

            set
            {
                ((Actor)this.Actor).PhoneMobile = value;
            }
        }

        public string PhoneFax
        {
            get
            {
                return ((Actor)this.Actor).PhoneFax;
            }

            set
            {
                ((Actor)this.Actor).PhoneFax = value;
            }
        }

        /// <summary>
        /// Egenskap som inneholder is III-Navn
        /// </summary>
        public string Initials
        {
            get
            {
                // Initials is another MainActor pass-through, using the same hard-cast rule as
                // Title.
                return ((MainActor)this.Actor).Initials;
            }

            set
            {
                ((MainActor)this.Actor).Initials = value;
            }
        }


        private string vPasGreenCard = "";

        private string vPasCertificateNr = "";

        private string vPasPreliminaryAssessmentNr = "";

        private DateTime vPasFKDato = DateTime.MinValue;

        private DateTime vPasFKDatoEnd = DateTime.MinValue;

        private short lastSubscriptionRisk = 0;

        private string vKlasse = "";

        private string vCountry = "";

        private string vKommune = "";

        private short vSikringsType2 = 0;
        
        private short vSendToDanmark = 0;

        private string vAvtrykkOver = "";

        private string vAvtrykkUnder = "";

        private short vSikringsType1 = 0;

        private int vAID = 0;

        private bool _specialDisease = false;

        private bool vTest = false;

        private int vPatientImpressionID;

        private int vCode3 = 0;

        /// <summary>
        /// Subclasses use this constructor and start in temporary mode with no handler yet. The
        /// handler is created on first access through TempActorHandler.
        /// </summary>
        protected Patient()
        {
            
        }

        /// <summary>
        /// Konstruktør for Patient objektet
        /// </summary>
        public Patient(bool activeActor)
        {
            // true binds this object to OpusGlobal's active customer; false gives it its own
            // handler that only Load fills.
            this._activeActor = activeActor;
        }

        /// <summary>
        /// Hent aktiv Actor handler - fanesensitivt
        /// </summary>
        private CustomerHandler TempActorHandler
        {
            get
            {
                // An empty CustomerHandler is created on first access, so Actor and ActorHandler
                // never see a null handler in temporary mode, even before Load has run.
                if (this._tempActorHandler == null)
                {
                    this._tempActorHandler = new CustomerHandler();
                }

                return this._tempActorHandler;
            }

            set
            {
                // Load assigns through this setter. Assigning null would make the next get create
                // a fresh empty handler.
                this._tempActorHandler = value;
            }
        }

        #endregion TempActor

        /// <summary>
        /// Metode for å oppdatere Dato for neste recall tilbake i tiden.
        /// </summary>
        public void OppdaterRecTid()
        {
            // Asks the handler to update the next recall, under the usual Patient guard. No date
            // is passed from here.
            if (this.Actor is OPUS.Data.Main.Patient)
            {
                ((PatientHandler)this.ActorHandler).UpdateNextRecall();
            }
        }

        /// <summary>
        /// Egenskap som forteller om pasienten har aktiv ortho eller ikke.
        /// </summary>
        public bool OrthoActive
        {
            get
            {
                // OrthoActive, OrthoRetention and the boolean warnings below all return false for
                // non-Patients. Their setters do nothing in that case.
                return this.Actor is OPUS.Data.Main.Patient
                    && ((OPUS.Data.Main.Patient)(this.Actor)).OrthoActive;
            }
            set
            {
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    ((OPUS.Data.Main.Patient)(this.Actor)).OrthoActive = value;
                }
            }
        }

        /// <summary>
        /// Egenskap som forteller om pasienten har ortho retensjon eller ikke.
        /// </summary>
        public bool OrthoRetention
        {
            // OrthoRetention follows the OrthoActive pattern: it reads the Patient's flag, and its
            // setter writes that flag only when there is a Patient.
            get
            {
                return this.Actor is OPUS.Data.Main.Patient
                    && ((OPUS.Data.Main.Patient)(this.Actor)).OrthoRetention;
            }
            set
            {
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    ((OPUS.Data.Main.Patient)(this.Actor)).OrthoRetention = value;
                }
            }
        }

        /// <summary>
        /// Egenskap som returnerer dato for å starte ortho.
        /// </summary>
        public DateTime OrthoActiveDate
        {
            get
            {
                // DateTime.MinValue is the "no date" value for non-Patients. This is the same
                // sentinel that PasientSluttet and PasientDod test for.
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    return ((OPUS.Data.Main.Patient)(this.Actor)).OrthoActiveDate;
                }
                else
                {
                    return DateTime.MinValue;
                }
            }
            set
            {
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    ((OPUS.Data.Main.Patient)(this.Actor)).OrthoActiveDate = value;
                }
            }
        }

        /// <summary>
        /// Egenskap som returnerer dato for å starte retensjon.
        /// </summary>
        public DateTime OrthoRetDate
        {
            get
            {
                // OrthoRetDate behaves like OrthoActiveDate: DateTime.MinValue for non-Patients,
                // and the setter only writes to a Patient.
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    return ((OPUS.Data.Main.Patient)(this.Actor)).OrthoRetDate;
                }
                else
                {
                    return DateTime.MinValue;
                }
            }
            set
            {
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    ((OPUS.Data.Main.Patient)(this.Actor)).OrthoRetDate = value;
                }
            }
        }

        /// <summary>
        /// Sjekker at det er nok sifre i pasientens fødselsnummer.
        /// </summary>
        public short HasExtraNumber
        {
            get
            {
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    return 0;
                }
                else if(this.Actor != null)
                {
                    return 0;
                }

                return 0;
            }
        }

        /// <summary>
        /// Kontrollerer gyldigheten av pasientens fødselsnummer.
        /// </summary>
        public bool ValidSSN
        {
            get
            {
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    return false;
                }
                else
                {
                    return false;
                }
            }
        }

        /// <summary>
        /// Egenskap som returnerer pasientens personnummer slik det vises.
        /// </summary>
        public string DisplayedPersonalNo
        {
            get
            {
                // This is the Patient's own display form of the personal number. It is independent
                // of the five-character split done by PasPersNr.
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    return ((OPUS.Data.Main.Patient)this.Actor).DisplayedPersonalNo;
                }
                else
                {
                    return "";
                }
            }
        }

        public string DivNotat
        {
            get
            {
                // DivNotat is the Actor's Notes field in both directions.
                return ((Actor)this.Actor).Notes;
            }

            set
            {
                ((Actor)this.Actor).Notes = value;
            }
        }

        public string YrkeArbeidssted
        {
            get
            {
                // YrkeArbeidssted maps to MainActor.Profession.
                return ((MainActor)this.Actor).Profession;
            }

            set
            {
                ((MainActor)this.Actor).Profession = value;
            }
        }

        public int ForesattEconomic
        {
            get
            {
                // Unlike most Patient-only properties, this one casts without an "is" check, so a
                // non-Patient Actor raises InvalidCastException. An EconomicResp_ID of 0 means
                // nobody is responsible and gives 0.
                if (((OPUS.Data.Main.Patient)this.Actor).EconomicResp_ID == 0)
                {
                    return 0;
                }

                // Guardian 2 is checked before guardian 1, so if both guardian ids equal the
                // responsible id the result is 2. Example: EconomicResp_ID 57, Guardian1ActorID
                // 57, Guardian2ActorID 88 gives 1. A responsible id matching neither guardian
                // falls through to 0.
                if (((OPUS.Data.Main.Patient)this.Actor).EconomicResp_ID == ((OPUS.Data.Main.Patient)this.Actor).Guardian2ActorID)
                {
                    return 2;
                }
                else if (((OPUS.Data.Main.Patient)this.Actor).EconomicResp_ID == ((OPUS.Data.Main.Patient)this.Actor).Guardian1ActorID)
                {
                    return 1;
                }

                return 0;
            }
        }

        public string Guardian1PhoneHome
        {
            get 
            {
                // Every guardian property from here to Guardian2DisplayedName is read-only and
                // returns "" for non-Patients. Foresatt1 is guardian 1's display name.
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    return ((OPUS.Data.Main.Patient)this.Actor).Guardian1PhoneHome;
                }
                else
                {
                    return "";
                }
            }
        }

        public string Guardian1PhoneWork
        {
            get 
            {
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    return ((OPUS.Data.Main.Patient)this.Actor).Guardian1PhoneWork;
                }
                else
                {
                    return "";
                }
            }
        }

        public string Guardian1Mobile
        {
            get
            {
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    return ((OPUS.Data.Main.Patient)this.Actor).Guardian1Mobile;
                }
                else
                {
                    return "";
                }
            }
        }

        public string Foresatt1
        {
            get
            {
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    return ((OPUS.Data.Main.Patient)this.Actor).Guardian1DisplayedName;
                }
                else
                {
                    return "";
                }
            }
        }

        public string Guardian2PhoneHome
        {
            get
            {
                // The guardian 2 properties mirror the guardian 1 set, with the same "" fallback
                // for non-Patients.
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    return ((OPUS.Data.Main.Patient)this.Actor).Guardian2PhoneHome;
                }
                else
                {
                    return "";
                }
            }
        }

        public string Guardian2PhoneWork
        {
            get
            {
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    return ((OPUS.Data.Main.Patient)this.Actor).Guardian2PhoneWork;
                }
                else
                {
                    return "";
                }
            }
        }

        public string Guardian2Mobile
        {
            get 
            {
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    return ((OPUS.Data.Main.Patient)this.Actor).Guardian2Mobile;
                }
                else
                {
                    return "";
                }
            }
        }

        public string Guardian2DisplayedName
        {
            get 
            {
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    return ((OPUS.Data.Main.Patient)this.Actor).Guardian2DisplayedName;
                }
                else
                {
                    return "";
                }
            }
        }

        public bool Regning2
        {
            get
            {
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    // Regning2 is true whenever any economic responsible is set, even one that is
                    // neither guardian. ForesattEconomic would report 0 in that case.
                    if (((OPUS.Data.Main.Patient)this.Actor).EconomicResp_ID != 0)
                    {
                        return true;
                    }
                    else
                    {
                        return false;
                    }
                }
                else
                {
                    return false;
                }
            }
        }

        public string Kommune
        {
            get
            {
                // Kommune is kept only in this wrapper's field.
                return vKommune;
            }

            set
            {
                vKommune = value;
            }
        }

        public bool VIP
        {
            get
            {
                // VIP maps to the Actor's Protected flag. This is separate from AddressProtection,
                // which is read from the raw data row.
                return this.Actor.Protected;
            }

            set
            {
                this.Actor.Protected = value;
            }
        }

        public string ExternalXRayID
        {
            get
            {
                // ExternalXRayID is a plain pass-through to the Actor field, available for any
                // customer type.
                return this.Actor.ExternalXRayID;
            }

            set
            {
                this.Actor.ExternalXRayID = value;
            }
        }

        public short HandleInsurance
        {
            get
            {
                // HandleInsurance returns 0 for a non-Patient, and the setter is ignored in that
                // case.
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    return ((OPUS.Data.Main.Patient)this.Actor).HandleInsurance;
                }

                return 0;
            }

            set
            {
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    ((OPUS.Data.Main.Patient)this.Actor).HandleInsurance = value;
                }
            }
        }

        public short LastCariesRisk
        {
            get
            {
                // The setter only changes the Patient data object in memory. UpdateLastCariesRisk
                // is the path that goes through the handler.
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    return ((OPUS.Data.Main.Patient)this.Actor).LastCariesRisk;
                }
                else
                {
                    return 0;
                }
            }

            set
            {
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    ((OPUS.Data.Main.Patient)this.Actor).LastCariesRisk = value;
                }
            }
        }

        public short LastParodontitisRisk
        {
            get
            {
                // LastParodontitisRisk has the same in-memory, Patient-only get and set as
                // LastCariesRisk.
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    return ((OPUS.Data.Main.Patient)this.Actor).LastParodontitisRisk;
                }
                else
                {
                    return 0;
                }
            }

            set
            {
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    ((OPUS.Data.Main.Patient)this.Actor).LastParodontitisRisk = value;
                }
            }
        }

        public short LastTechnicalRisk
        {
            get
            {
                // LastTechnicalRisk follows the same Patient-guarded pattern, with 0 for other
                // customer types.
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    return ((OPUS.Data.Main.Patient)this.Actor).LastTechnicalRisk;
                }
                else
                {
                    return 0;
                }
            }

            set
            {
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    ((OPUS.Data.Main.Patient)this.Actor).LastTechnicalRisk = value;
                }
            }
        }

        public short LastGeneralRisk
        {
            get
            {
                // LastGeneralRisk follows the same Patient-guarded pattern, with 0 for other
                // customer types.
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    return ((OPUS.Data.Main.Patient)this.Actor).LastGeneralRisk;
                }
                else
                {
                    return 0;
                }
            }

            set
            {
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    ((OPUS.Data.Main.Patient)this.Actor).LastGeneralRisk = value;
                }
            }
        }

        public bool ProviderWarning
        {
            get
            {
                // ProviderWarning and InlayWarning read Patient flags, giving false otherwise.
                // Their setters only write when the data is a Patient.
                return this.Actor is OPUS.Data.Main.Patient && ((OPUS.Data.Main.Patient)(this.Actor)).ProviderWarning;
            }

            set
            {
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    ((OPUS.Data.Main.Patient)(this.Actor)).ProviderWarning = value;
                }
            }
        }

        public bool InlayWarning
        {
            get
            {
                return this.Actor is OPUS.Data.Main.Patient && ((OPUS.Data.Main.Patient)(this.Actor)).InlayWarning;
            }

            set
            {
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    ((OPUS.Data.Main.Patient)(this.Actor)).InlayWarning = value;
                }
            }
        }

        public bool HarPurring
        {
            get
            {
                // HarPurring maps to HasReminder on the base Customer, so it works for any
                // customer type.
                return this.Actor.HasReminder;
            }

            set
            {
                this.Actor.HasReminder = value;
            }
        }

        public string EskeNr
        {
            get
            {
                // EskeNr reads and writes BoxNo on the Patient data directly. UpdateBoxNumber is
                // the handler-based alternative.
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    return ((OPUS.Data.Main.Patient)(this.Actor)).BoxNo;
                }
                else
                {
                    return "";
                }
            }

            set
            {
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    ((OPUS.Data.Main.Patient)(this.Actor)).BoxNo = value;
                }
            }
        }

        public int KretsID
        {
            get
            {
                // KretsID exposes the Patient's School_ID read-only, with 0 for non-Patients.
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    return ((OPUS.Data.Main.Patient)(this.Actor)).School_ID;
                }
                else
                {
                    return 0;
                }
            }
        }

        public string Email
        {
            get
            {
                return ((Actor)this.Actor).Email;
            }

            set
            {
                ((Actor)this.Actor).Email = value;
            }
        }

        public bool JType
        {
            get
            {
                // JType returns the OrthoRecord flag, the same value that KjOrt reads.
                return this.Actor is OPUS.Data.Main.Patient
                    && ((OPUS.Data.Main.Patient)(this.Actor)).OrthoRecord;
            }
        }

        public DateTime OPGDato
        {
            get
            {
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    // OPGDato, BWDato and SisteUS read back the dates that OppdaterOPG, OppdaterBW
                    // and OppdaterSisteUS set through the handler. Non-Patients get
                    // DateTime.MinValue.
                    return ((OPUS.Data.Main.Patient)(this.Actor)).OPGDate;
                }
                else
                {
                    return DateTime.MinValue;
                }
            }
        }

        public DateTime BWDato
        {
            get
            {
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    return ((OPUS.Data.Main.Patient)(this.Actor)).BWDate;
                }
                else
                {
                    return DateTime.MinValue;
                }
            }
        }

        public DateTime SisteUS
        {
            get
            {
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    // ExaminationDate is the value that both OppdaterSisteUS overloads update.
                    return ((OPUS.Data.Main.Patient)(this.Actor)).ExaminationDate;
                }

                else
                {
                    return DateTime.MinValue;
                }
            }
        }

        /// <summary>
        /// Var brukthet i OPUS9xNO/Java, skal muligens brukes i Opus98 også, men bar per nå er det lagt inn hack i denne
        /// Property, som returnerer KLasse hvis klasse finnes, ellers returner Sikringstype...
        /// </summary>
        public short SikringsType1
        {
            get
            {
                // For a Patient the cache is refreshed from PatientClass. For other customer types
                // the last cached or assigned value is returned, starting from 0.
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    this.vSikringsType1 = ((OPUS.Data.Main.Patient)(this.Actor)).PatientClass;
                }

                return this.vSikringsType1;
            }

            set
            {
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    ((OPUS.Data.Main.Patient)(this.Actor)).PatientClass = value;
                }

                // The cache is written even for non-Patients. Such an object therefore keeps
                // returning the assigned value, unlike Klasse, whose getter clears its cache.
                this.vSikringsType1 = value;
            }
        }

        public short Refusjon
        {
            get
            {
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    // The OrthoRefund enum is exposed as its numeric value. The setter casts a
                    // short straight back to eOrthoRefund with no range check.
                    return (short)((OPUS.Data.Main.Patient)(this.Actor)).OrthoRefund;
                }

                return 0;
            }

            set
            {
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    ((OPUS.Data.Main.Patient)(this.Actor)).OrthoRefund = (OPUS.Main.eOrthoRefund)value;
                }
            }
        }

        public bool SpecialDisease
        {
            get
            {
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    // SpecialDisease uses the same cache pattern as SikringsType1. It refreshes
                    // from the Patient when there is one, and otherwise returns _specialDisease as
                    // last assigned.
                    this._specialDisease = ((OPUS.Data.Main.Patient)(this.Actor)).SpecialDisease;
                }

                return this._specialDisease;
            }

            set
            {
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    ((OPUS.Data.Main.Patient)(this.Actor)).SpecialDisease = value;
                }

                this._specialDisease = value;
            }
        }

        public string PasFKNr
        {
            get
            {
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    // PasFKNr caches SocialSecurityOfficeNo in the same way. A non-Patient gets
                    // the last value written through this property.
                    this.vPasFKNr = ((OPUS.Data.Main.Patient)(this.Actor)).SocialSecurityOfficeNo;
                }

                return this.vPasFKNr;
            }

            set
            {
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    ((OPUS.Data.Main.Patient)(this.Actor)).SocialSecurityOfficeNo = value;
                }

                this.vPasFKNr = value;
            }
        }

        public int AID
        {
            get
            {
                OPUS.Data.Main.Patient pasient = this.Actor as OPUS.Data.Main.Patient;

                return this.vAID;
            }

            set
            {
                // The value is stored only while the current Actor is a Patient; otherwise vAID
                // keeps its previous value.
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    this.vAID = value;
                }
            }
        }

        public DateTime PasFKDato
        {
            get
            {
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    // PasFKDato follows the cache pattern with FreePrescriptionCardDate. Its
                    // starting value is DateTime.MinValue.
                    this.vPasFKDato = ((OPUS.Data.Main.Patient)(this.Actor)).FreePrescriptionCardDate;
                }

                return this.vPasFKDato;
            }

            set
            {
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    ((OPUS.Data.Main.Patient)(this.Actor)).FreePrescriptionCardDate = value;
                }

                this.vPasFKDato = value;
            }
        }

        public string PasFreePrescriptionCardNo
        {
            get
            {
                OPUS.Data.Main.Patient pasient = this.Actor as OPUS.Data.Main.Patient;

                // PasFreePrescriptionCardNo is kept only in this wrapper's field. Load does not
                // touch it, so the value carries over when the loaded patient changes.
                return this.vPasFreePrescriptionCardNo;
            }

            set
            {
                OPUS.Data.Main.Patient pasient = this.Actor as OPUS.Data.Main.Patient;

                this.vPasFreePrescriptionCardNo = value;
            }
        }

        public DateTime PasFKDatoEnd
        {
            get
            {
                OPUS.Data.Main.Patient pasient = this.Actor as OPUS.Data.Main.Patient;

                // PasFKDatoEnd, GreenCard, CertificateNr and PreliminaryAssessmentNr follow the
                // same field-only storage.
                return this.vPasFKDatoEnd;
            }

            set
            {
                OPUS.Data.Main.Patient pasient = this.Actor as OPUS.Data.Main.Patient;

                this.vPasFKDatoEnd = value;
            }
        }

        public string GreenCard
        {
            get
            {
                OPUS.Data.Main.Patient pasient = this.Actor as OPUS.Data.Main.Patient;

                return this.vPasGreenCard;
            }

            set
            {
                OPUS.Data.Main.Patient pasient = this.Actor as OPUS.Data.Main.Patient;

                this.vPasGreenCard = value;
            }
        }

        public string CertificateNr
        {
            get
            {
                OPUS.Data.Main.Patient pasient = this.Actor as OPUS.Data.Main.Patient;

                return this.vPasCertificateNr;
            }

            set
            {
                OPUS.Data.Main.Patient pasient = this.Actor as OPUS.Data.Main.Patient;

                this.vPasCertificateNr = value;
            }
        }

        public string PreliminaryAssessmentNr
        {
            get
            {
                OPUS.Data.Main.Patient pasient = this.Actor as OPUS.Data.Main.Patient;

                return this.vPasPreliminaryAssessmentNr;
            }

            set
            {
                OPUS.Data.Main.Patient pasient = this.Actor as OPUS.Data.Main.Patient;

                this.vPasPreliminaryAssessmentNr = value;
            }
        }

        /// <summary>
        /// Funksjon som returnerer abbonement risiko.
        /// </summary>
        public short LastSubscriptionRisk
        {
            get
            {
                OPUS.Data.Main.Patient pasient = this.Actor as OPUS.Data.Main.Patient;

                // This returns the private field, not the Patient data that
                // UpdateLastSubscriptionRisk writes through the handler. The two are not
                // synchronised here.
                return this.lastSubscriptionRisk;
            }

            set
            {
                OPUS.Data.Main.Patient pasient = this.Actor as OPUS.Data.Main.Patient;

                this.lastSubscriptionRisk = value;
            }
        }

        public string WorkerName
        {
            get
            {
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    // The name comes from the PatientHandler, not from the data object. Reading it
                    // for a non-Patient returns "", and assigning it is ignored.
                    return ((PatientHandler)this.ActorHandler).RespEmployeeFullName;
                }
                else
                {
                    return "";
                }
            }

            set
            {
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    ((PatientHandler)this.ActorHandler).RespEmployeeFullName = value;
                }
            }
        }

        public bool OnskerAnestesi
        {
            get
            {
                // OnskerAnestesi reads the Patient's AnaesthesiaWanted flag and returns false for
                // other customer types. Its setter only writes to a Patient.
                return this.Actor is OPUS.Data.Main.Patient && ((OPUS.Data.Main.Patient)(this.Actor)).AnaesthesiaWanted;
            }

            set
            {
                if (this.Actor is OPUS.Data.Main.Patient)
                {
                    ((OPUS.Data.Main.Patient)(this.Actor)).AnaesthesiaWanted = value;
                }
            }
        }

        public bool Ferdig
        {
            get 
            {
                bool dene = this.Actor.HasQuitted;

                return false;
            }
        }

        /// <summary>
        /// Funksjon som oppdaterer pasient med forandrede tilganger til pasienten.
        /// </summary>
        public void UpdatePatientClass()
        {
        }


    }
}
