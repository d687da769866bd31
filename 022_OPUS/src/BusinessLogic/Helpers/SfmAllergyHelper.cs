/*
 * Converts a FHIR-style allergy-intolerance bundle into flat Allergy records and renders those
 * records as Norwegian plain text. GetAllergy builds the list that GetKjAllergyText consumes.
 * Codes are copied through as strings in the first step and mapped to display words only in the
 * second. The text starts with a header line holding the latest recorded date when any record has
 * one, followed by one block per record.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using OPUS.BusinessLogic.Entities.SFM;
using OPUS.BusinessLogic.Entities.SFM.KjAllergyIntolerance;

namespace OPUS.BusinessLogic.Helpers
{
    public class SfmAllergyHelper
    {
        public static List<Allergy> GetAllergy(KjAllergyIntolerance kjAllergy)
        {
            var allergyList = new List<Allergy>();
            // Produces one Allergy per bundle entry, in entry order. Only the first category,
            // coding, reaction manifestation and note of each resource are read.
            foreach (var entry in kjAllergy.Entry)
            {
                var resource = entry.Resource;
                var categoryCode = resource.Category.FirstOrDefault();
                var clinicalStatusCode = resource.ClinicalStatus.Coding.FirstOrDefault().Code;
                var criticalityCode = resource.Criticality;
                var medicineName = resource.Code.Coding.FirstOrDefault().Display;
                // The substance counts as an active ingredient when the first coding's system
                // equals the active-substance code system; any other system means a branded
                // product.
                var activeSubstance = resource.Code.Coding.FirstOrDefault().System == "http://privilix.no/kj/fhir/CodeSystem/ActiveSubstance";
                var inactiveIngredient = false;
                if (resource.Code.Extension != null && resource.Code.Extension.Count > 0) 
                { 
                    // The inactive-ingredient flag stays false unless the KjInactiveIngredient
                    // extension is present, in which case its boolean is copied.
                    var ing = resource.Code.Extension.FirstOrDefault(x => x.Url == "http://privilix.no/kj/fhir/StructureDefinition/KjInactiveIngredient");
                    if (ing != null)
                    {
                        inactiveIngredient = ing.ValueBoolean;
                    }
                }
                var reaction = resource.Reaction.FirstOrDefault().Manifestation.FirstOrDefault().Coding.FirstOrDefault().Display;
                var note = "";
                if (resource.Note != null && resource.Note.Count > 0) 
                { 
                    note = resource.Note.FirstOrDefault().Text;
                }
                var onSetDateTime = resource.OnsetDateTime;
                int? onSetAge = null;
                if (resource.OnsetAge != null)
                {
                    onSetAge = resource.OnsetAge.Value;
                }
                // First throws when no extension has the source-of-information URL, so each
                // resource must carry that extension.
                var sourceExtension = resource.Extension.First(x => x.Url == "http://privilix.no/kj/fhir/StructureDefinition/KjSourceOfInformation");
                var source = sourceExtension.ValueCoding.Display;
                var verificationCode =resource.VerificationStatus.Coding.FirstOrDefault().Code;
                if (resource.VerificationStatus.Extension != null && resource.VerificationStatus.Extension.Count > 0)
                {
                    var presumedExtension = resource.VerificationStatus.Extension.FirstOrDefault(x => x.Url == "http://privilix.no/kj/fhir/StructureDefinition/KjPresumed");
                    if (presumedExtension != null)
                    {
                        // When the KjPresumed extension is present it replaces the coded status:
                        // true becomes "likely" and false becomes "unconfirmed", whatever the
                        // first coding said.
                        verificationCode = presumedExtension.ValueBoolean ? "likely" : "unconfirmed";
                    }
                }
                var recordedDate = resource.RecordedDate;
                var allergy = new Allergy()
                {
                    ClinicalStatusCode = clinicalStatusCode,
                    CriticalityCode = criticalityCode,
                    Medicine = medicineName,
                    Reaction = reaction,
                    Note = note,
                    OnSetDateTime = onSetDateTime,
                    OnSetAge = onSetAge,
                    Source = source,
                    VerificationCode = verificationCode,
                    RecordedDate = recordedDate, 
                    ActiveSubstance = activeSubstance, 
                    InactiveIngredient = inactiveIngredient
                };
                allergyList.Add(allergy);
            }
            return allergyList;
        }

        public static string GetKjAllergyText(List<Allergy> allergy)
        {
            if (allergy == null || allergy.Count == 0)
            {
                return "";
            }
            // Collects each recorded date so the latest one can be placed in a header after the
            // loop.
            var lastUpdatedList = new List<DateTime>();
            var itemCount = 1;
            var allergyText = "";
            foreach (var kj in allergy)
            {
                // Only the exact code "active" counts as active. Any other value, including null,
                // gives "Avkreftet" in the heading and "Nei" on the Aktiv line.
                var clinicalStatusText = kj.ClinicalStatusCode == "active" ? "" : "Avkreftet";
                var ingredientText = kj.ActiveSubstance ? "Virkestoff" : "Virkestoff i merkevare";
                if (kj.InactiveIngredient.HasValue)
                {
                    if (kj.InactiveIngredient.Value)
                    {
                        // The inactive-ingredient flag overrides both active-substance texts.
                        ingredientText = "Hjelpestoff i merkevare";
                    }
                }
                var activeText = kj.ClinicalStatusCode == "active" ? "Ja" : "Nei";
                // Only "low" gets the milder wording; every other criticality code, null included,
                // is shown as serious.
                var criticalityText = kj.CriticalityCode == "low" ? "Mindre alvorlig" : "Alvorlig";
                var verificationText = "";
                // Codes other than confirmed, unconfirmed and likely leave the Sannsynlighet line
                // empty.
                if (kj.VerificationCode == "confirmed")
                {
                    verificationText = "Bekreftet";
                }
                else if (kj.VerificationCode == "unconfirmed")
                {
                    verificationText = "Mistenkt";
                }
                else if (kj.VerificationCode == "likely")
                {
                    verificationText = "Sannsynlig";
                }
                    
                var onSetText = "Ikke kjent";
                // The onset date string takes priority over the age. With no date and an age of 45
                // the line reads "45 års alder"; with neither it reads "Ikke kjent".
                if (!String.IsNullOrEmpty(kj.OnSetDateTime))
                {
                    onSetText = kj.OnSetDateTime;
                } else if (kj.OnSetAge.HasValue)
                {
                    onSetText = kj.OnSetAge.Value + " års alder";
                }
                allergyText += "Item " + itemCount + ": " + clinicalStatusText + Environment.NewLine;
                allergyText += ingredientText + Environment.NewLine;
                allergyText += kj.Medicine + Environment.NewLine;
                allergyText += "Aktiv: " + activeText + Environment.NewLine;
                allergyText += "Reaksjontype: " + kj.Reaction + Environment.NewLine;
                allergyText += "Alvorligshetsgrad: " + criticalityText + Environment.NewLine;
                allergyText += "Sannsynlighet: " + verificationText + Environment.NewLine;
                allergyText += "Oppdaget: " + onSetText + Environment.NewLine;
                allergyText += "Kilde: " + kj.Source + Environment.NewLine;
                allergyText += "Kommentar: " + kj.Note + Environment.NewLine;
                // Records without a recorded date get no Endret line and do not affect the header
                // date.
                if (kj.RecordedDate.HasValue)
                {
                    var ld = kj.RecordedDate.Value;
                    allergyText += "Endret: " + ld.ToShortDateString() + Environment.NewLine;
                    lastUpdatedList.Add(ld);
                }
                allergyText += Environment.NewLine;
                itemCount++;
            }
            if (lastUpdatedList.Count > 0)
            {
                var lastUpdated = lastUpdatedList.Max();
                // The header is prepended, so it appears above all item blocks. With two records
                // dated earlier and later, it shows the later date.
                allergyText = "Siste oppdateringsdato: " + lastUpdated.ToShortDateString() + Environment.NewLine + Environment.NewLine + allergyText;
            }
            return allergyText;
        }

    }
}
