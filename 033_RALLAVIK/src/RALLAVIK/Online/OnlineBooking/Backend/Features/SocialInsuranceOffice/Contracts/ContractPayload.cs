using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.Infrastructure.Utils.Specifications;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.SocialInsuranceOffice.Certificates;
using Rallavik.Online.OnlineBooking.Specifications;
using Rallavik.i18n;
using System;

namespace Rallavik.Online.OnlineBooking.Backend.Features.SocialInsuranceOffice.Contracts {
    public abstract class ContractPayload<TResponseType, TDomainType> {
        protected ContractPayload(PersonalIdentification activeClinicianSSN) {
            RequestId = Guid.NewGuid();

            if (activeClinicianSSN == null || activeClinicianSSN == null) {
                throw new CoreException(Rallavik.i18n.SocialInsuranceOffice.User_SIO_SocialSecurityNumberRequired);
            }

            ClinicianSSN = activeClinicianSSN;
        }

        public PersonalIdentification ClinicianSSN { get; }
        public Guid RequestId { get; protected set; }

        public abstract string ContractBody { get; }
        public abstract string InvokedInterface { get; }
        public abstract string ContractName { get; }

        public abstract TDomainType ToDomain(TResponseType response);

        protected void ValidateClinicNumber(string number) {
            if (!new ClinicNumberSpecification().IsSatisfied(number)) {
                throw new CoreException(Rallavik.i18n.SocialInsuranceOffice.Business_SIO_InvalidClinicNumber);
            }
        }

        /// <summary>
        /// Reserve numbers are tested first, so they get the dedicated temporary-number message
        /// rather than the generic invalid-SSN one. The accepted number is inserted into the
        /// element as its string form.
        /// </summary>
        protected string PrepareSocialSecurityNumber(PersonalIdentification patientSSN) {
            if (new ReserveSocialSecurityNumberSpecification().IsSatisfied(patientSSN)) {
                throw new CoreException(Rallavik.i18n.SocialInsuranceOffice.CheckPatient_SocialSecurityNumber_Temporary);
            }

            if (!new NormalSocialSecurityNumberSpecification().IsSatisfied(patientSSN)) {
                throw new CoreException(Resource.SocialSecurityNumber_ErrorMessage_InvalidSSN);
            }

            return "<tan:social-security-number>" + patientSSN + "</tan:social-security-number>";
        }
    }
}
