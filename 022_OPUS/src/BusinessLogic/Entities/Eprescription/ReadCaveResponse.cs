/*
 * Formats CAVE entries as Norwegian plain text. GetFullDescription numbers each entry and lets
 * each CaveItem append its labelled lines to the shared StringBuilder. CaveItem hands the drug
 * section to CaveBrandedDrug and turns reaction, source, probability, severity and discovery into
 * text through CvItem, CsItem and CaveDiscovery. Empty texts are skipped so no blank labels
 * appear. Unlike ReadNotificationResponse, this class holds a Response in a field instead of
 * deriving from it.
 */
using System;
using System.Linq;
using System.Collections.Generic;
using System.Text;

namespace OPUS.BusinessLogic.Entities.Eprescription
{

    public class ReadCaveResponse
    {
        public List<CaveItem> CaveList;
        public Response Response;

        /// <summary>
        /// CaveList starts empty so GetFullDescription can loop without a null check. Response is
        /// left null.
        /// </summary>
        public ReadCaveResponse()
        {
            CaveList = new List<CaveItem>();
        }
        /// <summary>
        /// Returns a string representation of all cave
        /// </summary>
        /// <returns></returns>
        public string GetFullDescription()
        {
            StringBuilder stringBuilder = new StringBuilder();

            // Two entries give "CAVE 1:", its lines, a blank line, then "CAVE 2:", its lines and a
            // blank line. An empty list returns "".
            for (int i = 0; i < CaveList.Count; i++)
            {
                stringBuilder.AppendLine("CAVE " + (i + 1).ToString() + ":");
                CaveList[i].GetDescription(stringBuilder);
                stringBuilder.AppendLine("");
            }
            return stringBuilder.ToString();
        }
    }
    public class CaveItem
    {
        public string CaveId { get; set; }
        public bool? ExcipientReaction { get; set; }
        public string BasisForCave { get; set; }
        public DateTime RegistrationDate { get; set; }
        public string Signature { get; set; }
        public bool? Inactive { get; set; }
        public object Item { get; set; }
        public CvItem Reaction { get; set; }
        public CvItem Source { get; set; }
        public CvItem Probability { get; set; }
        public CsItem Severity { get; set; }
        public bool? Denied { get; set; }
        public CaveDiscovery Discovery { get; set; }

        /// <summary>
        /// Appends to the caller's builder. Reaction, Source, Severity and Discovery must be set,
        /// and Probability must be set unless Denied is true, because their descriptions are read
        /// without null checks.
        /// </summary>
        internal void GetDescription(StringBuilder stringBuilder)
        {
            if (ExcipientReaction != null)
                stringBuilder.AppendLine("Hjelpestoff reaksjon: " + GetYesOrNoText((bool)ExcipientReaction));
            if (!string.IsNullOrWhiteSpace(BasisForCave))
                stringBuilder.AppendLine("Grunnlag for CAVE: " + BasisForCave);
            // Written unconditionally, so an unset date prints as DateTime.MinValue's short date.
            stringBuilder.AppendLine("Registerings dato: " + RegistrationDate.ToShortDateString());
            if (!string.IsNullOrWhiteSpace(Signature))
                stringBuilder.AppendLine("Signatur: " + Signature);
            if (Inactive != null)
                stringBuilder.AppendLine("Innaktiv: " + GetYesOrNoText((bool)Inactive));
            // A non-null Item is cast to CaveBrandedDrug, so any other type here, such as CaveAtc,
            // throws InvalidCastException.
            if (Item == null)
                stringBuilder.AppendLine("Legemiddel: ukjent");
            else
                ((CaveBrandedDrug)Item).GetDescription(stringBuilder);
            string reaction = Reaction.GetDescription();
            if (!string.IsNullOrWhiteSpace(reaction))
                stringBuilder.AppendLine("Reaksjon: " + reaction);
            string source = Source.GetDescription();
            if (!string.IsNullOrWhiteSpace(source))
                stringBuilder.AppendLine("Kilde: " + source);
            // A confirmed denial replaces the probability text, and Probability is then not read
            // at all.
            if (Denied != null && (bool)Denied == true)
                stringBuilder.AppendLine("Sannsynlighet: Avkreftet");
            else
            {
                string probability = Probability.GetDescription();
                if (!string.IsNullOrWhiteSpace(probability))
                    stringBuilder.AppendLine("Sannsynlighet: " + probability);
            }
            string severity = Severity.GetDescription();
            if (!string.IsNullOrWhiteSpace(severity))
                stringBuilder.AppendLine("Alvorlighetsgrad: " + severity);
            string discovery = Discovery.GetDescription();
            if (!string.IsNullOrWhiteSpace(discovery))
                stringBuilder.AppendLine("Først oppdaget: " + discovery);

         }
        /// <summary>
        /// Yields the Norwegian "Ja" or "Nei" used for the nullable flags above.
        /// </summary>
        private string GetYesOrNoText(bool value)
        {
            if (value)
                return "Ja";
            return "Nei";
        }
    }

    public class CaveAtc
    {
        public CvItem AtcCode { get; set; }
    }
    
    public class CaveBrandedDrug
    {
        public EPrescriptionCaveItemType ItemType;
        public string BrandedDrugId { get; set; }
        public string BrandedDrugName { get; set; }
        public CvItem AtcCode {get; set; }
        public List<ActiveSubstance> ActiveSubstanceList {get; set; }

        /// <summary>
        /// The name line appears only for the BrandedDrug item type. The ATC line appears whenever
        /// AtcCode is set. Active substances are listed on one line only when BrandedDrugId is
        /// blank; for example, names A and B give "Virkestoff: A, B".
        /// </summary>
        internal void GetDescription(StringBuilder stringBuilder)
        {
            if (ItemType == EPrescriptionCaveItemType.BrandedDrug)
            {
                // A blank name is overwritten in the stored property with "", so the line reads
                // "Legemiddel: ".
                if (string.IsNullOrWhiteSpace(BrandedDrugName))
                    BrandedDrugName = "";
                stringBuilder.AppendLine("Legemiddel: " + BrandedDrugName);
            }
            if (AtcCode != null)
                stringBuilder.AppendLine("ATC: " + AtcCode.GetDescription());
            if (string.IsNullOrWhiteSpace(BrandedDrugId) && ActiveSubstanceList != null && ActiveSubstanceList.Count > 0)
            {
                stringBuilder.Append("Virkestoff: " + ActiveSubstanceList[0].GetDescription());
                for (int i = 1; i < ActiveSubstanceList.Count; i++)
                {
                    stringBuilder.Append(", " + ActiveSubstanceList[i].GetDescription());
                }
                stringBuilder.AppendLine("");
            }
                
        }
    }
    public class ActiveSubstance
    {
        public string ActiveSubstanceId { get; set; }
        public string ActiveSubstanceName { get; set; }
        internal string GetDescription()
        {
            return ActiveSubstanceName;
        }
    }
    public class CsItem
    {
        public string V { get; set; }
        public string DN { get; set; }

        /// <summary>
        /// Only DN contributes, and V is never used. A blank or id-like DN gives "", so CaveItem
        /// drops the severity line.
        /// </summary>
        internal string GetDescription()
        {
            string description = "";
            if (!string.IsNullOrWhiteSpace(DN) &&  ! IsKindOfId(DN))
                description += DN.Trim();
            return description;
        }
        
        /// <summary>
        /// Same digit, '.' and ',' test as CvItem's, kept private here.
        /// </summary>
        private bool IsKindOfId(string str)
        {
            foreach (char c in str)
            {
                if (!Char.IsDigit(c) && c != '.' && c != ',')
                    return false; 
            }  
            return true;
        }
    }
    public class CaveDiscovery
    {
        public string Description { get; set; }
        public string Value { get; set; }

        /// <summary>
        /// "Alder" with Value "5" gives "Først oppdaget ved 5 år". Any unrecognized Description,
        /// including null, gives "", which CaveItem omits.
        /// </summary>
        internal string GetDescription()
        {
            switch (Description)
            {
                case "Alder":
                    return "Først oppdaget ved " + Value + " år";
                case "Dato":
                    // Parsed with the current culture. A null Value gives DateTime.MinValue, and
                    // an unparseable one throws FormatException.
                    DateTime date = Convert.ToDateTime(Value);
                    return date.ToShortDateString();
                case "IkkeOppgitt":
                    return "Ikke oppgitt";
                case "Ukjent":
                    return "Ikke kjent";
                default:
                    return "";
            }
        }
    }
}
