using System;
using System.Collections.Generic;

namespace OPUS.BusinessLogic.Entities.Sjukra
{
    //Vi bruker denne til begge meldinger!!!
    public class SjukraApplication
    {
        /// <summary>
        /// One class holds both the application and the insurer's reply (Status, ReplySjukraID).
        /// </summary>
        public int JournalID { get; set; }
        public int Status { get; set; }//Statusmelding tilbake fra Sjukra, samme som kvittering!
        public int ReplySjukraID { get; set; } //Id til svarmeldingen fra Sjukra

        public int ApplicationType { get; set; }  //søknadstype
        public bool Test { get; set; }  //Testmelding eller ei
        public int ApplicationNo { get; set; } //Søknadsnr
        public DateTime ApplicationDate { get; set; }  //Søknadsdato
        public bool Confirmed { get; set; }  //Søknaden er bekreftet som riktig
        public string MedicalHistory { get; set; } //Historikk
        public string Comments { get; set; }  //Kommentarer

        public int BusinessNumber { get; set; }
        public string BusinessSSN { get; set; } //Personnr
        public string BusinessName { get; set; } //Klinikknavn
        public string BusinessAddress { get; set; }
        public string BusinessPostAddress { get; set; }

        public string DentistSSN { get; set; } //Personnr
        public string DentistName { get; set; } //Tannlegens navn
        public int DentistType { get; set; } //Tannlegestype
        public string DentistLocation { get; set; } //Behandlingskommune
        public int DentistResidence { get; set; } //Tannlegens hjemsted
        public string DentistResidenceText { get; set; } //Tannlegens hjemsted fritekst
        public string DentistPhone { get; set; }
        public string DentistEmail { get; set; }

        public string PatientSSN { get; set; } //Personnr
        public string PatientName { get; set; } //Pasientnavn
        public string PatientAddress { get; set; }
        public string PatientPostAddress { get; set; }

        public bool AnalysisGumPalateIsCleft { get; set; } //hlaktranslu
        public bool AnalysisSyndrome { get; set; } //hovud og troll
        public bool AnalysisCongenitalLackOfTeeth { get; set; } //manglende tenner
        public bool AnalysisOtherSeriousCase { get; set; } //Ytterligare ukomp
        public bool AnalysisSeriousAccident { get; set; } //Tandskada

        public int TreatmentLocation { get; set; } //Kvar eg vil ha behandlinga
        public DateTime TreatmentStartDate { get; set; } //Når vil eg ha behandling 
        public int TreatmentDuration { get; set; } //Ant timar?
        public decimal TreatmentPredictedCost { get; set; }//Predikert kostnad

        public int AccidentLocation { get; set; } //Kor skjedde ulykka
        public DateTime AccidentDate { get; set; } //Dato for ulykke
        public DateTime AccidentDentistDate { get; set; } //Dato for tannlegebesøk
        public string AccidentNotes { get; set; }
        public string AccidentDamage { get; set; }
        public string AccidentTreatment { get; set; }
        public string AccidentPlannedTreatment { get; set; }
        public string AccidentCondition { get; set; } //Alminneleg tilstand
        public string AccidentOtherWork { get; set; }
        public string AccidentPreviousDentist { get; set; } //Fastlege eller tannlege


        public List<SjukraGridRow> GridRows { get; set; }
        public List<SjukraFile> SjukraFiles { get; set; }
        public List<SjukraReply> SjukraReplies { get; set; }

        public bool SjukraFilesChange { get; set; }
        public bool GridRowsChange { get; set; }
        /// <summary>
        /// The lists start empty, never null, so callers can add rows without checking.
        /// </summary>
        public SjukraApplication()
        {
            GridRows = new List<SjukraGridRow>();
            SjukraFiles = new List<SjukraFile>();
            SjukraReplies = new List<SjukraReply>();
        }
    }
}
