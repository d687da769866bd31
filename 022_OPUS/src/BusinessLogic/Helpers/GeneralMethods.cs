/*
 * Groups unrelated static rule helpers. There is a parental-responsibility check over integer
 * codes cast to enums, a scope test on health ID profile JSON, and helpers for an SIO validation
 * flow. The SIO helpers decide whether to prevalidate a fee, turn per-tooth validation results
 * into one message plus a warning flag, and choose a fallback message when the validation service
 * fails. The classes share no state beyond two static fields and do not call one another.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using OPUS.BusinessLogic.Enums;
using System.Drawing;

namespace OPUS.BusinessLogic.Helpers
{

    public static class ParentalResponsibilityRules
    {
        /// <summary>
        /// Any value other than the five listed types, including integers outside the enum, means
        /// no responsibility.
        /// </summary>
        public static bool HasParentalResponsibility(int parentalResponsibilityType)
        {
            switch ((ParentalResponsibilityTypeEnum)parentalResponsibilityType)
            {
                case ParentalResponsibilityTypeEnum.Joint:
                case ParentalResponsibilityTypeEnum.Mother:
                case ParentalResponsibilityTypeEnum.Father:
                case ParentalResponsibilityTypeEnum.Guardian:
                case ParentalResponsibilityTypeEnum.Other:
                    return true;
                default:
                    return false;
            }
        }

        /// <summary>
        /// A null role or the Other role never has responsibility. Joint responsibility covers any
        /// remaining role. Otherwise the responsibility type integer must equal the role integer,
        /// so it relies on the two enums sharing numeric values.
        /// </summary>
        public static bool HasParentalResponsibility(int parentalResponsibilityType, int? parentRole)
        {
            if (parentRole == null || (ParentEnum)parentRole.Value == ParentEnum.Other)
                return false;

            if (!HasParentalResponsibility(parentalResponsibilityType))
                return false;

            if ((ParentalResponsibilityTypeEnum)parentalResponsibilityType == ParentalResponsibilityTypeEnum.Joint)
                return true;

            return parentalResponsibilityType == parentRole.Value;
        }
    }

    public static class HealthIdScopes
    {
        /// <summary>
        /// Parses the JSON and searches the text of the "scopes" token case-insensitively, so it
        /// matches whether scopes is a string or an array. Blank input, a missing token, or any
        /// parse exception, including a root that is not an object, returns false.
        /// </summary>
        public static bool HasPersonServiceScope(string healthIdJson)
        {
            if (string.IsNullOrWhiteSpace(healthIdJson))
                return false;

            try
            {
                var profileJson = Newtonsoft.Json.Linq.JObject.Parse(healthIdJson);
                var scopes = profileJson["scopes"];
                if (scopes == null)
                    return false;

                return scopes.ToString().IndexOf("persontjenesten", StringComparison.OrdinalIgnoreCase) >= 0;
            }
            catch (Exception)
            {
                return false;
            }
        }
    }

    public static class SioValidatorHelper
    {
        /// <summary>
        /// Static fields are initialized once per process. The resource string below is read at
        /// that moment, not on each access as the EeaMessages properties are.
        /// </summary>
        public static Color ColorNotApproved = ColorTranslator.FromHtml("#F0AD4E");

        public static string ValidationServiceIsOfflineTryAgain = Properties.Resources.SioValidatorHelper_ValidationServiceIsOfflineTryAgain;
    
        /// <summary>
        /// Compares only the date part against a fixed cutoff. The cutoff depends on
        /// Const.General.IsRelease, and the non-release build switches on earlier.
        /// </summary>
        public static bool ShowSTEOnReceipt(DateTime receiptDate)
        {

            if (OPUS.BusinessLogic.Const.General.IsRelease)
            {
                return receiptDate.Date >= new DateTime(2026, 1, 1);
            }

            return receiptDate.Date >= new DateTime(2025, 12, 1);
        }

        /// <summary>
        /// True only for distribution "N" or "S", and uses the same year-only test as the overload
        /// below.
        /// </summary>
        public static bool IsCompentation67(DateTime birthdate, string distribution)
        {
            if (distribution == "N" || distribution == "S")
                return DateTime.Today.Year - birthdate.Year >= 67;
            else
                return false;
        }

        /// <summary>
        /// Subtracts calendar years only, ignoring month and day. Anyone born in a given year
        /// counts as 67 from the first day of the year they turn 67.
        /// </summary>
        public static bool IsCompentation67(DateTime birthdate)
        {
            return DateTime.Today.Year - birthdate.Year >= 67;
        }

        /// <summary>
        /// A single result chooses its text from eligibility and validity alone, and warning is the
        /// negation of IsValid. Several results, or none, take the multi-tooth path below.
        /// </summary>
        public static String GetValidationText(List<OPUS.UI.Dental.Services.SioValidationHttpClient.ValidationResult> validationResults,
            String amount, String referencePrice, out bool warning)
        {
            String validationText;
            if (validationResults.Count == 1)
            {
                validationText = "";
                var validationResult = validationResults[0];
                var isValid = validationResult.IsValid;
                var eligibleForSpecialSubsidy = validationResult.EligibleForSpecialSubsidy;

                if (eligibleForSpecialSubsidy && isValid)
                {
                    validationText = string.Format(Properties.Resources.SioValidatorHelper_SingleTreatmentFeeWithinLimit, amount, referencePrice);
                }
                else if (eligibleForSpecialSubsidy && !isValid)
                {
                    validationText = string.Format(Properties.Resources.SioValidatorHelper_SingleTreatmentFeeExceedsRefPrice, amount, referencePrice);
                }
                else if (!eligibleForSpecialSubsidy)
                {
                    validationText = Properties.Resources.SioValidatorHelper_SingleTreatmentRegularSubsidy;
                }
                warning = !isValid;

                return validationText;
            }

            // taa collects tooth positions eligible for special subsidy, and nss collects the
            // ineligible ones. Both lists are inserted into the partially covered messages.
            var taa = new List<string>();
            var nss = new List<string>();

            var atLeastOneNotValid = false;
            var atLeastOneNotEligibleForSpecialSubsidy = false;
            var allTeethNotEligible = true;

            foreach (var validationResult in validationResults)
            {
                var isValid = validationResult.IsValid;
                var eligibleForSpecialSubsidy = validationResult.EligibleForSpecialSubsidy;

                if (!isValid)
                {
                    atLeastOneNotValid = true;
                }

                if (!eligibleForSpecialSubsidy)
                {
                    atLeastOneNotEligibleForSpecialSubsidy = true;
                    nss.Add(validationResult.Treatment.ToothPosition.ToString());
                }
                else
                {
                    allTeethNotEligible = false;
                    taa.Add(validationResult.Treatment.ToothPosition.ToString());
                }
            }

            validationText = "";

            // Also reached with an empty list, because allTeethNotEligible starts true; warning is
            // then false. Otherwise the four branches below cover every combination of the two
            // flags. Example: two eligible teeth and one ineligible, with one invalid, gives
            // SomeTeethCoveredFeeExceedsRefPrice and warning true.
            if (allTeethNotEligible)
            {
                validationText = Properties.Resources.SioValidatorHelper_NoTeethCovered;
            }
            else
            {
                var treatmentsAmountString = String.Join(", ", taa);
                var notEligibleSpecialSubsidyString = String.Join(", ", nss);
                
                if (atLeastOneNotEligibleForSpecialSubsidy && atLeastOneNotValid)
                {
                    validationText =
                        string.Format(Properties.Resources.SioValidatorHelper_SomeTeethCoveredFeeExceedsRefPrice,
                            treatmentsAmountString, notEligibleSpecialSubsidyString, referencePrice);
                }
                else if (atLeastOneNotEligibleForSpecialSubsidy && !atLeastOneNotValid)
                {
                    validationText =
                        string.Format(Properties.Resources.SioValidatorHelper_SomeTeethCoveredFeeWithinLimit,
                            treatmentsAmountString, notEligibleSpecialSubsidyString, referencePrice);
                }
                else if (!atLeastOneNotEligibleForSpecialSubsidy && atLeastOneNotValid)
                {
                    // When every tooth is eligible, the total amount is reported instead of tooth
                    // positions.
                    validationText = string.Format(
                        Properties.Resources.SioValidatorHelper_AllTeethCoveredFeeExceedsRefPrice,
                        amount, referencePrice);
                }
                else if (!atLeastOneNotEligibleForSpecialSubsidy && !atLeastOneNotValid)
                {
                    validationText =
                        string.Format(Properties.Resources.SioValidatorHelper_AllTeethCoveredFeeWithinLimit, amount,
                            referencePrice);
                }
            }

            warning = atLeastOneNotValid;

            return validationText;
        }

        /// <summary>
        /// Returns true only when both codes are non-zero, amount is at least 10, compensation67 is
        /// true and amountFocused is false. Each failed condition returns false on its own.
        /// </summary>
        public static bool Prevalidation(int procedureCode, int conditionCode, double amount, bool compensation67, bool amountFocused)
        {
            if (procedureCode == 0 || conditionCode == 0 || amount < 10)
                return false;

            if (!compensation67)
                return false;

            if (amountFocused)
                return false;

            return true;
        }

        /// <summary>
        /// Chooses a fallback when validation fails. An amount below the reference price is kept
        /// (resetPrice false). An amount equal to or above it asks the caller to reset the price
        /// and returns the matching message.
        /// </summary>
        public static string HandleValidationException(double amount, double referencePrice, out bool resetPrice)
        {
            if (amount < referencePrice)
            {
                resetPrice = false;
                return Properties.Resources.SioValidatorHelper_ValidationServiceIsOffline;
            }
            
            resetPrice = true;
            return Properties.Resources.SioValidatorHelper_ValidationServiceIsOfflineResetPrice;
        }
    }
}
