/*
 * Describes one tooth in a treatment: its number, a supernumerary flag, its surfaces and an
 * optional prosthetic type.
 */
using Rallavik.EPrescription.Finnish.Commands.Archive;
using RestSharp.Deserializers;
using RestSharp.Serializers;
using System;
using System.Collections.Generic;

namespace Rallavik.EPrescription.Finnish.Commands.Dental
{
    [SerializeAs(Name = "tooth")]
    [DeserializeAs(Name = "tooth")]
    public class SCTreatmentTooth
    {
        /// <summary>
        /// Leaves every property unset, so Surfaces and Supernumerary stay null. The numbered
        /// constructor is the one that fills in defaults.
        /// </summary>
        public SCTreatmentTooth()
        {
        }

        public SCTreatmentTooth(int toothNumber, string internalCode = "")
        {
            ToothNumber = toothNumber;
            Surfaces = new List<SCToothSurface>();
            Supernumerary = "0";
            // Only an exact, case-sensitive match sets a prosthetic type. For example, new
            // SCTreatmentTooth(11, "SPB28") gets dental_abutment, while the default empty code, or
            // null, leaves ProstheticType null.
            if (internalCode == "SPB28")
            {
                ProstheticType = ProstheticToothType.Dental_abutment.ToString().ToLower();
            }
        }

        [SerializeAs(Name = "number")]
        [DeserializeAs(Name = "number")]
        public int ToothNumber { get; set; }

        [SerializeAs(Name = "supernumerary")]
        [DeserializeAs(Name = "supernumerary")]
        public string Supernumerary { get; set; }

        [SerializeAs(Name = "surfaces")]
        [DeserializeAs(Name = "surfaces")]
        public List<SCToothSurface> Surfaces { get; set; }

        [SerializeAs(Name = "prosthetic_type")]
        [DeserializeAs(Name = "prosthetic_type")]
        public string ProstheticType { get; set; }
    }
}
