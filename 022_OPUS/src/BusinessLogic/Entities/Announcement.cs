namespace OPUS.BusinessLogic.Entities
{
    using OPUS.BusinessLogic.Attributes;
    /// <summary>
    /// Holds one person's record from a population-register notice, plus guardian details when a
    /// guardian is given.
    /// </summary>
    public class Announcement
    {
        /// <summary>
        /// Every string starts as empty rather than null so that consumers can concatenate or pad
        /// fields without null checks; Reason 0 means a new notice.
        /// </summary>
        public Announcement()
        {
            this.Address1 = "";
            this.Address1_2 = "";
            this.Address2 = "";
            this.AnnouncementType = "";
            this.AnnouncmentDateString = "";
            this.City = "";
            this.ClinikCode = "";
            this.FirstName = "";
            this.Forsamling = "";
            this.GuardianName = "";
            this.GuardianPersonalNo = "";
            this.GuardianCity = "";
            this.GuardianAddress = "";
            this.GuardianAddress2 = "";
            this.GuardianPostalCode = "";
            this.KeyCode = "";
            this.Kommun = "";
            this.Lan = "";
            this.LastName = "";
            this.OldPersonalNo = "";
            this.PersonalNo = "";
            this.PostalCode = "";
            this.Reason = 0;
            this.TermCode = "";
            this.UnregisterType = "";
        }

        /// <summary>
        /// Nedan fält appliceras på alla CivilRegistrationEntries
        /// </summary>
        public string AnnouncmentDateString
        {
            get;
            set;
        }
        public string AnnouncementType
        {
            get;
            set;
        }
        public string TermCode
        {
            get;
            set;
        }
        /// <summary>
        /// Tolvsiffrigt kontrollnummer (personens unika identitet tioställig i SPAR)
        /// </summary>
        public string PersonalNo
        {
            get;
            set;
        }
        /// <summary>
        /// Filled when a notice gives a new personal number, so the earlier record can still be
        /// matched.
        /// </summary>
        public string OldPersonalNo
        {
            get;
            set;
        }
        /// <summary>
        /// Personens förnamn
        /// </summary>
        public string FirstName
        {
            get;
            set;
        }
        /// <summary>
        /// Personens efternamn
        /// </summary>
        public string LastName
        {
            get;
            set;
        }
        public string Address1
        {
            get;
            set;
        }
        /// <summary>
        /// Adress på raden ovanför, innan gatunummer
        /// </summary>
        public string Address1_2
        {
            get;
            set;
        }
        /// <summary>
        /// Ofta c/o namn
        /// </summary>
        public string Address2
        {
            get;
            set;
        }
        public string PostalCode
        {
            get;
            set;
        }
        /// <summary>
        /// Postort: Uppgiften anges med stor bokstav och med (i förekommande fall) efterföljande Å, Ä eller Ö.
        /// </summary>
        public string City
        {
            get;
            set;
        }
        /// <summary>
        /// Reg.2 För postadressen.
        /// För senaste kända lands kod
        /// </summary>
        public string Lan
        {
            get;
            set;
        }
        /// <summary>
        /// Reg.3 För postadressen.
        /// </summary>
        public string Kommun
        {
            get;
            set;
        }
        /// <summary>
        /// Reg.4 För postadressen.
        /// </summary>
        public string Forsamling
        {
            get;
            set;
        }
        /// <summary>
        /// Reg.5 För postadressen.
        /// Sekretesskod 1 betyder obegränsat utlämnande.
        /// Sekretesskod 2, sekretessmarkering enligt sekretesslagen (1980:100). Eventuell information i fälten
        /// ”Utdelningsadress under programraden” eller ”Utdelningsadress i Post 24” överensstämmer inte nödvändigtvis med den uppgifter som används i SPAR.
        /// </summary>
        public string KeyCode
        {
            get;
            set;
        }
        /// <summary>
        /// Reg.6 För postadressen.
        /// Ramadress. Satsen anges första gången för alla, vars postadress avviker från folkbokföringsadressen
        /// </summary>
        public string ClinikCode
        {
            get;
            set;
        }
        /// <summary>
        /// Kod anklagelse ändring
        /// 0 = ny anmälan
        /// 1 = borttagande av sekretessmarkering eller koppling
        /// 2= ändrade personuppgifter. I detta fall vill vi uppmärksamma er på att oftast kommer förändringen att registreras antingen i SPAR eller kyrkan. Inte i både och.
        /// 9= nytt personnummer och namn pga felaktiga uppgifter
        /// 
        /// Features
        /// a)  Det åläggs uppdragstagare att, i fråga om adressutdrag som avses i 13 § SPAR-förordningen,
        ///     i fall av sekretessmarkering eller annan förut förekommande korrigeringsmarkering omedelbart
        ///     meddela alla registermyndigheter som skulle ha fått adressutdraget utan sekretessmarkering.
        ///     Markeringen för överföring till SCB sköter Skatteverket.
        /// </summary>
        public short Reason
        {
            get;
            set;
        }
        /// <summary>
        /// Undantag från folkbokföring (RINT) =1
        /// 
        /// "+ Vid fullt undantag från folkbokföringen uppges personnummer enligt 19 §
        /// 1Postadressflik= RINT
        /// 2Postadressflik= 1
        /// 4Postadressflik= Helsingborg
        /// 
        /// Vid delvis undantag från folkbokföringsskyldigheten (undantag endast från viss registreringsskyldighet)
        /// 1Postadressflik= Kod i registren från vilka undantag gäller (RFYL och/eller kommunregistret). Vid undantag från flyttningsdatum
        /// uppges dock RINT
        /// 2Postadressflik= 1
        /// 4Postadressflik= Helsingborg
        /// 
        /// Vid undantag från en viss registreringsgrupp, se 5.2.3."
        /// 
        /// + I ”Koden i postadressens första flik, programrad = Personnummer, undantas det fullständiga personnumret, dvs.
        /// först det person- eller samordningsnummer som faktiskt står i databasen. Detta följs av ett bindestreck samt de
        /// två eller fyra sista siffrorna i födelsedatumet, d.v.s. samma kontrollnummer som finns i 01-raden i programraden.
        /// </summary>
        public string UnregisterType
        {
            get;
            set;
        }
        public string GuardianPersonalNo
        {
            get;
            set;
        }
        public string GuardianName
        {
            get;
            set;
        }
        public string GuardianAddress
        {
            get;
            set;
        }
        public string GuardianAddress2
        {
            get;
            set;
        }
        public string GuardianPostalCode
        {
            get;
            set;
        }
        public string GuardianCity
        {
            get;
            set;
        }
        /// <summary>
        /// Shows the personal number when there is one and otherwise the name in brackets. An entry
        /// with neither shows as "[ ]", and a name set to null prints as empty.
        /// </summary>
        public override string ToString()
        {
            if (!string.IsNullOrEmpty(this.PersonalNo))
            {
                return "PersonalNo: " + this.PersonalNo;
            }
            else
            {
                return "[" + this.FirstName + " " + this.LastName + "]";
            }
        }
    }
}
