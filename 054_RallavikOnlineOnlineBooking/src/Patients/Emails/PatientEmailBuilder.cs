/*
 * Fills an email template's subject and body with booking data and produces an Email. The subject
 * and body each get their own detokenizer, and every Add method passes the same value to both, so
 * a token can resolve in either text. Callers add the data and set the sender properties first,
 * then call Build, which detokenizes both texts and copies the remaining settings.
 */
using Rallavik.Online.OnlineBooking.Constants;
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.Emails;
using Rallavik.Online.OnlineBooking.Model.Templates.EmailTemplates;
using Rallavik.Online.OnlineBooking.Utilities;
using System;

namespace Rallavik.Online.OnlineBooking.Patients.Emails
{
    public class PatientEmailBuilder
    {
        private readonly bool _isHtml;
        private readonly MediaTextDetokenizer _subjectMediaTextDetokenizer;
        private readonly MediaTextDetokenizer _bodyMediaTextDetokenizer;

        /// <summary>
        /// The template is read only here: its HTML flag is kept, and its subject and body texts
        /// seed the two detokenizers.
        /// </summary>
        public PatientEmailBuilder(in EmailTemplate emailTemplate)
        {
            _isHtml = emailTemplate.IsHTML;
            _subjectMediaTextDetokenizer = new MediaTextDetokenizer(emailTemplate.Subject);
            _bodyMediaTextDetokenizer = new MediaTextDetokenizer(emailTemplate.Body);
        }

        public string FromAddress { get; set; }
        public string SenderDescription { get; set; }

        /// <summary>
        /// Build stores this enum's name as text in the email's Type.
        /// </summary>
        public SMSMediaTextEnum EmailPurpose { get; set; }

        public void AddClinic(Clinic clinic)
        {
            _subjectMediaTextDetokenizer.AddClinic(clinic);
            _bodyMediaTextDetokenizer.AddClinic(clinic);
        }

        public void AddClinician(Clinician clinician)
        {
            _subjectMediaTextDetokenizer.AddClinician(clinician);
            _bodyMediaTextDetokenizer.AddClinician(clinician);
        }

        public void AddCompany(string company)
        {
            _subjectMediaTextDetokenizer.AddCompany(company);
            _bodyMediaTextDetokenizer.AddCompany(company);
        }

        public void AddPatient(Patient patient)
        {
            _subjectMediaTextDetokenizer.AddPatient(patient);
            _bodyMediaTextDetokenizer.AddPatient(patient);
        }

        public void AddTimeslot(TimeSlot timeSlot)
        {
            _subjectMediaTextDetokenizer.AddTimeslotDates(timeSlot);
            _bodyMediaTextDetokenizer.AddTimeslotDates(timeSlot);
        }

        public void AddTreatmentName(string treatmentName)
        {
            _subjectMediaTextDetokenizer.AddTreatmentName(treatmentName);
            _bodyMediaTextDetokenizer.AddTreatmentName(treatmentName);
        }

        public void AddCancellationNoShowPolicy(string cancellationNoShowPolicy)
        {
            _subjectMediaTextDetokenizer.AddCancellationNoShowPolicy(cancellationNoShowPolicy);
            _bodyMediaTextDetokenizer.AddCancellationNoShowPolicy(cancellationNoShowPolicy);
        }

        public void AddCodeChallange(string codeChallange)
        {
            _subjectMediaTextDetokenizer.AddCodeChallenge(codeChallange);
            _bodyMediaTextDetokenizer.AddCodeChallenge(codeChallange);
        }

        /// <summary>
        /// Each call runs Detokenize again with whatever data has been added so far; sender
        /// properties left unset are copied as null.
        /// </summary>
        public Email Build()
            => new Email
            {
                Subject = _subjectMediaTextDetokenizer.Detokenize(),
                Body = _bodyMediaTextDetokenizer.Detokenize(),
                IsHtml = _isHtml,
                FromAddress = FromAddress,
                SenderDescription = SenderDescription,
                Type = EmailPurpose.ToString()
            };
    }
}
