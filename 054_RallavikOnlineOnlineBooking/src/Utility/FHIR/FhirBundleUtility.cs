/*
 * Turns booking clinicians into a FHIR bundle of practitioner resources, one entry per clinician
 * in input order; an empty sequence gives an empty bundle.
 */
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.FHIR.HelseNorge.Clinicians;
using Hl7.Fhir.Model;
using System.Collections.Generic;
using Practitioner = Rallavik.Online.OnlineBooking.Model.FHIR.HelseNorge.Clinicians.Practitioner;

namespace Rallavik.Online.OnlineBooking.Utility.FHIR
{
    public class FhirBundleUtility
    {

        public FhirClinicianBundle CreateFhirCliniciansBundle(IEnumerable<Clinician> clinicians)
        {
            var bundle = new FhirClinicianBundle();
            foreach (var clinician in clinicians)
            {
                // Practitioner is the local HelseNorge type aliased above, and the clinician's
                // single title is wrapped in a one-element array.
                var clinicianResources = new Practitioner(clinician.FirstName, clinician.LastName, clinician.ExternalID, new[] { clinician.Title });
                bundle.AddResourceEntry(clinicianResources, null); // If we specify an ID here, the server will rewrite references to us using that ID
            }
            return bundle;
        }
    }
}
