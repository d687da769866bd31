/*
 * Collection bundle whose constructor assigns a new random GUID as its Id, so each instance gets a
 * different id.
 */
using System;
using System.Runtime.Serialization;
using Hl7.Fhir.Introspection;

namespace Rallavik.Online.OnlineBooking.Model.FHIR.HelseNorge.Clinicians
{
    [DataContract]
    [FhirType("Bundle", IsResource = true)]
    public class FhirClinicianBundle : Hl7.Fhir.Model.Bundle
    {
        public FhirClinicianBundle()
        {
            Type = BundleType.Collection;
            Id = Guid.NewGuid().ToString();
        }
    }
}
