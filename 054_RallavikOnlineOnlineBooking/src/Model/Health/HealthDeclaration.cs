/*
 * Defines the stored, data-contract-serialized forms of a health declaration, its field
 * definitions, its answers and its medication uses. A HealthDeclaration owns a list of
 * HealthProperty answers, each pointing by HealthFieldId at a HealthField, and a list of
 * UseOfMedicament rows, each pointing by MedicationId at a Medication. ValidateHealthProperties
 * checks the answers against a lookup of field definitions and the previous declaration, and
 * throws on the first answer that breaks its rules. DataMember Order values fix the element order
 * in serialized output.
 */
using Rallavik.Online.OnlineBooking.Model.Health;
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model.Health
{
    [DataContract]
    public class HealthDeclaration : IEntity<int>
    {
        /// <summary>
        /// Id is both a validation requirement and the first required contract member.
        /// </summary>
        [Required]
        [DataMember(IsRequired = true, Order = 0)]
        public int Id { get; set; }

        [DataMember(Order = 1)]
        public int PatientId { get; set; }

        [DataMember(Order = 2)]
        public int? EmployeeId { get; set; }

        [DataMember(Order = 3)]
        public int? SignEmployeeId { get; set; }
 
        [DataMember(Order = 4)]
        public int UserId { get; set; }

        [DataMember(Order = 5)]
        public DateTime RegistrationDate { get; set; }

        [DataMember(Order = 6)]
        public DateTime? SignDate { get; set; }

        [DataMember(Order = 7)]
        public bool MedicalTreatment { get; set; }

        [DataMember(Order = 8)]
        public string MTNotes { get; set; }

        [DataMember(Order = 9)]
        public StateOfHealth? StateOfHealth { get; set; }

        [DataMember(Order = 10)]
        public bool Cave { get; set; }

        [DataMember(Order = 11)]
        public string MedicationFreeText { get; set; }

        [DataMember(Order = 12)]
        public string Pregnant { get; set; }

        [DataMember(Order = 13)]
        public string LastTreatment { get; set; }

        [DataMember(Order = 14)]
        public string VisitCause { get; set; }

        [DataMember(Order = 15)]
        public string Notes { get; set; }

        [DataMember(Order = 16)]
        public bool Locked { get; set; }

        [DataMember(Order = 17)]
        public bool Invalid { get; set; }

        [DataMember(Order = 18)]
        public string InvalidationReason { get; set; }

        [DataMember(Order = 19)]
        public string GeneralPractitionerName { get; set; }

        [DataMember(Order = 20)]
        public string GeneralPractitionerHPR { get; set; }

        [DataMember(Order = 21)]
        public List<HealthProperty> HealthPropertiesList { get; set; }

        [DataMember(Order = 22)]
        public List<UseOfMedicament> Medications { get; set; }

        [DataMember(Order = 23)]
        public PersonalIdentification PersonalNumber { get; set; }

        /// <summary>
        /// Both lists start empty, so enumerating them right after construction never meets null.
        /// </summary>
        public HealthDeclaration()
        {
            HealthPropertiesList = new List<HealthProperty>();
            Medications = new List<UseOfMedicament>();
        }

        /// <summary>
        /// Walks the answers in list order. An answer passes at once only when it is false on an
        /// in-use standard field. Any other answer needs a previous declaration and an in-use
        /// field, and the previous declaration's answer for the same field must be true. Example: a
        /// true answer on in-use field 4 passes only if lastDeclaration has field 4 set true, while
        /// any answer on a field with InUse false throws.
        /// </summary>
        public void ValidateHealthProperties(Dictionary<int, HealthField> fields, HealthDeclaration lastDeclaration)
        {
            foreach (var property in HealthPropertiesList)
            {
                // fields must hold every HealthFieldId in the list; a missing key throws
                // KeyNotFoundException from the dictionary indexer.
                if (!(property.PropertyValue == false && fields[property.HealthFieldId].IsUsedStandard()))
                {
                    if (lastDeclaration == null || fields[property.HealthFieldId].InUse == false)
                    {
                        throw new Exception("You can not change the value for a custom healthfield that is not one of the current, unless it is part of an earlier registration.");
                    }

                    // Find returns null when the previous declaration has no answer for this
                    // field, and reading PropertyValue then throws NullReferenceException.
                    if (lastDeclaration.HealthPropertiesList.Find(prop => prop.HealthFieldId == property.HealthFieldId).PropertyValue == false)
                    {
                        throw new Exception("You can not change the value for a custom healthfield that is not one of the current, unless it is part of an earlier registration.");
                    }
                }
            }
        }
    }

    /// <summary>
    /// Definition of one question on the declaration; NameEnglish is the only optional member in
    /// the contract.
    /// </summary>
    [DataContract]
    public class HealthField : IEntity<int>
    {
        [Required]
        [DataMember(IsRequired = true, Order = 0)]
        public int Id { get; set; }

        [DataMember(IsRequired = true, Order = 1)]
        public string Name { get; set; }

        [DataMember(IsRequired = true, Order = 2)]
        public int Priority { get; set; }

        [DataMember(IsRequired = true, Order = 3)]
        public bool IsCave { get; set; }

        [DataMember(IsRequired = true, Order = 4)]
        public int Code { get; set; }

        [DataMember(IsRequired = true, Order = 5)]
        public bool IsStandard { get; set; }
        [DataMember(IsRequired = true, Order = 6)]
        public bool InUse { get; set; }
        [DataMember(IsRequired = true, Order = 7)]
        public DateTime CreationDate { get; set; }
        [DataMember(IsRequired = true, Order = 8)]
        public HealthFieldType Type { get; set; }
        [DataMember(IsRequired = false, Order = 9)]
        public string NameEnglish { get; set; }

        /// <summary>
        /// ValidateHealthProperties uses this to let false answers through without looking at the
        /// previous declaration.
        /// </summary>
        public bool IsUsedStandard()
        {
            return InUse && IsStandard;
        }
    }

    /// <summary>
    /// One answer: HealthFieldId is the key used to find its field definition in
    /// ValidateHealthProperties, and PropertyValue is the value checked there.
    /// </summary>
    [DataContract]
    public class HealthProperty : IEntity<int>
    {
        [Required]
        [DataMember(IsRequired = true, Order = 0)]
        public int Id { get; set; }

        [DataMember(IsRequired = true, Order = 1)]
        public int HealthId { get; set; }

        [DataMember(IsRequired = true, Order = 2)]
        public HealthField HealthField { get; set; }

        [DataMember(IsRequired = true, Order = 3)]
        public int HealthFieldId { get; set; }

        [DataMember(IsRequired = true, Order = 4)]
        public bool PropertyValue { get; set; }

        [DataMember(IsRequired = true, Order = 5)]
        public int PropertyCode { get; set; }

        [DataMember(IsRequired = true, Order = 6)]
        public bool IsEarlierCondition { get; set; }

        [DataMember(IsRequired = true, Order = 7)]
        public string PropNB { get; set; }
    }

    /// <summary>
    /// MedicationId is a required contract member, while the Medication object itself is optional.
    /// </summary>
    [DataContract]
    public class UseOfMedicament : IEntity<int>
    {
        [DataMember(IsRequired = true, Order = 0)]
        public int Id { get; set; }

        [DataMember(IsRequired = true, Order = 1)]
        public int HealthId { get; set; }

        [DataMember(Order = 2)]
        public string Notes { get; set; }

        [DataMember(IsRequired = true, Order = 3)]
        public int MedicationId { get; set; }

        [DataMember(Order = 4)]
        public Medication Medication { get; set; }
    }
}
