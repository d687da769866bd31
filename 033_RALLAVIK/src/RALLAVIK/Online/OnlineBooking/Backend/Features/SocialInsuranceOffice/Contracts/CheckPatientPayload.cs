using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.SocialInsuranceOffice;
using Rallavik.Online.OnlineBooking.SocialInsuranceOffice.Certificates;
using Rallavik.Online.OnlineBooking.SocialInsuranceOffice.StatusView;
using RALLAVIK.DataAccess.Dental.TandenV5;
using System;
using System.Linq;

namespace Rallavik.Online.OnlineBooking.Backend.Features.SocialInsuranceOffice.Contracts {
    public class CheckPatientPayload : ContractPayload<CheckPatientResponse5Type, CheckPatientResponse> {
        private readonly string _clinicNumber;
        private readonly PersonalIdentification _patientSSN;

        /// <summary>
        /// The base constructor runs first, so the clinician SSN is checked before the clinic
        /// number, and the clinic number before the patient SSN. The first failure throws
        /// CoreException and no body is built.
        /// </summary>
        public CheckPatientPayload(PersonalIdentification activeClinicianSSN, string clinicNumber, PersonalIdentification patientSSN) : base(activeClinicianSSN) {
            ValidateClinicNumber(clinicNumber);

            _clinicNumber = clinicNumber;
            _patientSSN = patientSSN;
            ContractBody = PrepareSocialSecurityNumber(patientSSN);
        }

        public override string ContractBody { get; }
        public override string InvokedInterface => "CheckPatientv5";
        public override string ContractName => "FK.TV.CheckPatientRequest.v5";

        public override CheckPatientResponse ToDomain(CheckPatientResponse5Type response) {
            return new CheckPatientResponse(response, _clinicNumber, _patientSSN);
        }
    }

    public class CheckPatientResponse {

        public CheckPatientResponse(CheckPatientResponse5Type response, string clinicNumber, PersonalIdentification patientSSN) {
            Patient = BuildPatient(response, patientSSN);
            Subscription = BuildSubscription(response, clinicNumber);
        }

        private SocialInsuranceOfficePatient BuildPatient(CheckPatientResponse5Type response, PersonalIdentification patientSSN) {
            decimal tmpAmount;
            // A missing or non-numeric available STB amount becomes null instead of throwing. The
            // parse uses the current culture.
            decimal? stbAmount = decimal.TryParse(response.stbamountavailable, out tmpAmount)
                ? tmpAmount
                : null;
            // Sorting by start date makes ATB1 the earliest period. At least two atb entries are
            // needed, or the indexing below throws. Their amounts use Decimal.Parse, so a
            // non-numeric amount throws, unlike the STB amount.
            var atbs = response.atb.OrderBy(a => a.startdate)
                                   .ToArray();
            var atb1 = atbs[0];
            var atb2 = atbs[1];

            // A patient built from a reply is always marked registered, stamped with local time,
            // and given no record messages.
            var patient = new SocialInsuranceOfficePatient() {
                PatientSSN = patientSSN,
                IsRegistered = true,
                IsEligible = response.eligble,
                ATB1StartDate = atb1.startdate,
                ATB1EndDate = atb1.enddate,
                ATB1Amount = Decimal.Parse(atb1.amount),
                ATB1IsUsed = atb1.used,
                ATB2StartDate = atb2.startdate,
                ATB2EndDate = atb2.enddate,
                ATB2Amount = Decimal.Parse(atb2.amount),
                ATB2IsUsed = atb2.used,
                HighCostAmount = response.highcostdetails.amount,
                LastCheckedDate = DateTime.Now,
                HighCostStartDate = response.highcostdetails.startdate,
                HighCostEndDate = response.highcostdetails.enddate,
                LastTreatmentDate = response.highcostdetails.lasttreatmentdate,
                Registration = response.commentary.FirstOrDefault()?.commentary,
                RecordMessageHighCost = RecordMessage.None,
                RecordMessageStartTreatment = RecordMessage.None
            };

            patient.STBAmount = stbAmount;

            // Without a pre-assessment the STB validity dates and id keep their defaults.
            if (response.preassessmentstb != null) {
                patient.STBValidFrom = response.preassessmentstb.validfrom;
                patient.STBValidTo = response.preassessmentstb.validto;
                patient.PatientSTBId = response.preassessmentstb.pastbid;
            }

            return patient;
        }

        private Subscription BuildSubscription(CheckPatientResponse5Type response, string clinicNumber) {
            // When the reply has no subscription, the Subscription property is null.
            if (response.subscription == null) {
                return null;
            }

            // An unparsable price becomes 0, and a non-integer clinic number leaves ClinicNumber
            // null. For example, "0123" parses to 123.
            var parsedPrice = decimal.TryParse(response.subscription.price, out decimal price);
            var parsedClinic = int.TryParse(clinicNumber, out int clinicId);
            var subscription = new Subscription(response.subscription.startdate, response.subscription.enddate) {
                ContractId = response.subscription.contractid,
                Owner = response.subscription.careproviderid,
                Price = parsedPrice ? price : 0m,
                ClinicNumber = parsedClinic ? clinicId : null,
                Type = SubscriptionCreationType.New
            };
            subscription.AddRange(
                response.subscription.diagnosis.Select(
                    x => new SubscriptionDiagnosis() {
                        Code = x
                    }
                )
            );
            return subscription;
        }

        public SocialInsuranceOfficePatient Patient { get; }

        public Subscription Subscription { get; }
    }
}
