/*
 * Carries the same treatment fields as SCTreatment2, but without a class-level element name. Where
 * it is embedded, the property's own name decides the element, as with treatment2 in
 * StructuredContentContainer. This is the type AddDentalTreatment takes from callers and wraps in
 * a StructuredContentContainer, and it is the type that container holds in its Treatment2 slot.
 */
using Rallavik.EPrescription.Finnish.Commands.Archive;
using RestSharp.Deserializers;
using RestSharp.Serializers;
using System;
using System.Collections.Generic;

namespace Rallavik.EPrescription.Finnish.Commands.Dental
{
    public class SCTreatment2B
    {
        [SerializeAs(Name = "operation_name")]
        [DeserializeAs(Name = "operation_name")]
        public string OperationName { get; set; }

        [SerializeAs(Name = "code")]
        [DeserializeAs(Name = "code")]
        public SCNamedCode Code { get; set; }

        [SerializeAs(Name = "primarity")]
        [DeserializeAs(Name = "primarity")]
        public string Primarity { get; set; }

        [SerializeAs(Name = "additional_codes")]
        [DeserializeAs(Name = "additional_codes")]
        public List<AdditionalCode> AdditionalCodes { get; set; }

        [SerializeAs(Name = "operating_persons")]
        [DeserializeAs(Name = "operating_persons")]
        public List<SCTreatmentOperatingPerson> OperatingPersons { get; set; }

        [SerializeAs(Name = "time")]
        [DeserializeAs(Name = "time")]
        public string Time { get; set; }

        [SerializeAs(Name = "state")]
        [DeserializeAs(Name = "state")]
        public string State { get; set; }

        [SerializeAs(Name = "type")]
        [DeserializeAs(Name = "type")]
        public string Type { get; set; }

        [SerializeAs(Name = "complication_description")]
        [DeserializeAs(Name = "complication_description")]
        public string ComplicationDescription { get; set; }

        [SerializeAs(Name = "complication_code")]
        [DeserializeAs(Name = "complication_code")]
        public ComplicationCode ComplicationCode { get; set; }

        [SerializeAs(Name = "side_effect_external_reason")]
        [DeserializeAs(Name = "side_effect_external_reason")]
        public SCNamedCode SideEffectExternalReason { get; set; }

        [SerializeAs(Name = "main_operation_diagnose")]
        [DeserializeAs(Name = "main_operation_diagnose")]
        public SCNamedCode MainOperationDiagnose { get; set; }

		[SerializeAs(Name = "teeth")]
	    [DeserializeAs(Name = "teeth")]
		public List<SCTreatmentTooth> Teeth { get; set; }
    }
}
