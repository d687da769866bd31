/*
 * Fills placeholders in a media text template from patient, clinic, time slot, treatment,
 * clinician, company, policy and code-challenge values. Callers register values through the Add
 * methods, then call Detokenize. Detokenize runs the shared placeholder regex over the template
 * and replaces each match whose first group names a registered token. Token names match ignoring
 * case, and placeholders with no registered value are left exactly as written.
 */
using Rallavik.Online.Infrastructure.Constants;
using Rallavik.Online.OnlineBooking.Model;
using System;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Utilities
{
    public class MediaTextDetokenizer
    {
        private readonly string _tokenizedMediaText;

        /// <summary>
        /// Dictionary.Add throws on a repeated key, so each Add method may be called at most once
        /// per instance.
        /// </summary>
        private readonly Dictionary<string, string> _tokenReplacements =
            new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);

        /// <summary>
        /// The template must be non-null by the time Detokenize runs, because Regex.Replace rejects
        /// a null input.
        /// </summary>
        public MediaTextDetokenizer(string tokenizedMediaText)
        {
            _tokenizedMediaText = tokenizedMediaText;
        }

        public string Detokenize()
        {
            // Registered values are not consumed, so repeated calls give the same result.
            return RegularExpressions.PlaceHolderRegex.Replace(_tokenizedMediaText, match =>
                _tokenReplacements.TryGetValue(match.Groups[1].Value, out string replacement)
                    ? replacement
                    : match.Value);
        }

        /// <summary>
        /// Values are inserted as the entities hold them; the dictionary accepts null values.
        /// </summary>
        public void AddPatient(Patient patient)
        {
            _tokenReplacements.Add("PATIENT_FIRST_NAME", patient.FirstName);
            _tokenReplacements.Add("PATIENT_LAST_NAME", patient.LastName);
            _tokenReplacements.Add("PATIENT_EMAIL", patient.Email);
            _tokenReplacements.Add("PATIENT_MOBILE", patient.MobilePhoneNumber);
        }

        public void AddClinic(Clinic clinic)
        {
            _tokenReplacements.Add("CLINIC_NAME", clinic.Name);
            _tokenReplacements.Add("CLINIC_EMAIL", clinic.Email);
            _tokenReplacements.Add("CLINIC_WORK", clinic.Work);
            _tokenReplacements.Add("CLINIC_POSTALCODE", clinic.Postalcode);
            _tokenReplacements.Add("CLINIC_ADDRESS1", clinic.Address1);
            _tokenReplacements.Add("CLINIC_ADDRESS2", clinic.Address2);
            _tokenReplacements.Add("CLINIC_CITY", clinic.City);
        }

        public void AddTimeslotDates(TimeSlot timeslot)
        {
            DateTime start = timeslot.Start;
            // Dates use two-digit fields and a 24-hour clock, so a start at 9:05 gives hour "09"
            // and minute "05".
            _tokenReplacements.Add("TIMESLOT_START_YEAR", start.ToString("yyyy"));
            _tokenReplacements.Add("TIMESLOT_START_MONTH", start.ToString("MM"));
            _tokenReplacements.Add("TIMESLOT_START_DAY", start.ToString("dd"));
            _tokenReplacements.Add("TIMESLOT_START_HOUR", start.ToString("HH"));
            _tokenReplacements.Add("TIMESLOT_START_MINUTE", start.ToString("mm"));
            DateTime end = timeslot.End;
            _tokenReplacements.Add("TIMESLOT_END_YEAR", end.ToString("yyyy"));
            _tokenReplacements.Add("TIMESLOT_END_MONTH", end.ToString("MM"));
            _tokenReplacements.Add("TIMESLOT_END_DAY", end.ToString("dd"));
            _tokenReplacements.Add("TIMESLOT_END_HOUR", end.ToString("HH"));
            _tokenReplacements.Add("TIMESLOT_END_MINUTE", end.ToString("mm"));
        }

        public void AddTreatmentName(string treatmentName)
        {
            _tokenReplacements.Add("TREATMENT_NAME", treatmentName);
            // The description token is always registered as empty, so its placeholder is blanked.
            _tokenReplacements.Add("TREATMENT_DESCRIPTION", "");
        }

        public void AddClinician(Clinician clinician)
        {
            _tokenReplacements.Add("CLINICIAN_NAME", clinician.Name);
            _tokenReplacements.Add("CLINICIAN_TITLE", clinician.Title);
        }

        public void AddCompany(string company)
        {
            _tokenReplacements.Add("COMPANY", company);
        }

        public void AddCancellationNoShowPolicy(string cancellationNoShowPolicy)
        {
            _tokenReplacements.Add("CANCELLATION_NO_SHOW_POLICY", cancellationNoShowPolicy);
        }

        public void AddCancellationNoShowPolicyUrl(string cancellationNoShowPolicyUrl)
        {
            _tokenReplacements.Add("CANCELLATION_NO_SHOW_POLICY_URL", cancellationNoShowPolicyUrl);
        }

        public void AddCodeChallenge(string codeChallenge)
        {
            // Templates must spell this token exactly this way, case aside.
            _tokenReplacements.Add("CODE_CHALLANGE", codeChallenge);
        }
    }
}
