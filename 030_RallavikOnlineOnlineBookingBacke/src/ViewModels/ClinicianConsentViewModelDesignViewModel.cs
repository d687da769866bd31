/*
 * Supplies fixed sample data with the same ClinicianConsents and Title members as
 * ClinicianConsentViewModel, but raises no property-change notifications because it derives from
 * no observable base.
 */
using System.Collections.ObjectModel;
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities;
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Module.ViewModels
{
    // ReSharper disable once InconsistentNaming
    public class ClinicianConsentViewModelDesignViewModel
    {
        /// <summary>
        /// Four sample consents over clinics named a and b, with clinician IDs 1 to 4, each
        /// clinician carrying a single NoConsent entry; the private setter means the list is only
        /// replaced from inside the class.
        /// </summary>
        public ObservableCollection<ClinicianConsent> ClinicianConsents { get; private set; } =
            new ObservableCollection<ClinicianConsent>()
            {
                new ClinicianConsent(new Clinic { Name = "a" },
                    new Clinician { ID = 1, Name = "Only picture", ClinicianPersonalDataConsents = new System.Collections.Generic.List<ClinicianPersonalDataType>{ClinicianPersonalDataType.NoConsent} }), new ClinicianConsent(new Clinic { Name = "b" }, new Clinician { ID = 2, Name = "Only title", ClinicianPersonalDataConsents = new System.Collections.Generic.List<ClinicianPersonalDataType>{ClinicianPersonalDataType.NoConsent}  }), new ClinicianConsent(new Clinic { Name = "a" }, new Clinician { ID = 3, Name = "None", ClinicianPersonalDataConsents = new System.Collections.Generic.List<ClinicianPersonalDataType>{ClinicianPersonalDataType.NoConsent}  }), new ClinicianConsent(new Clinic { Name = "a" }, new Clinician { ID = 4, Name = "All", ClinicianPersonalDataConsents = new System.Collections.Generic.List<ClinicianPersonalDataType>{ClinicianPersonalDataType.NoConsent}  })
            };

        /// <summary>
        /// Unlike the runtime title, this one has a public setter.
        /// </summary>
        public string Title { get; set; } = "Manage personal data consents for TestClinic";
    }
}
