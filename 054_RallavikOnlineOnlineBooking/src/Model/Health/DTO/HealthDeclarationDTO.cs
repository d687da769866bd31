/*
 * Carries a health declaration and its parts as plain objects with no serialization attributes.
 * HealthDeclarationDTO holds the answers and two sets of child items. Each HealthPropertyDTO links
 * one yes/no answer to a HealthFieldDTO, and each MedicationUsageDTO wraps a Medication entity
 * with notes. HealthFieldDTO picks its displayed name from the current thread's UI culture, so the
 * same object can read differently on different threads.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Text;
using Rallavik.Online.Infrastructure.Extensions;
using Rallavik.Online.OnlineBooking.Model;
using i18n = Rallavik.i18n;
namespace Rallavik.Online.OnlineBooking.Model.Health.DTO
{
    public class HealthDeclarationDTO
    {
        public int Id { get; set; }
        public PersonalIdentification PersonalNumber { get; set; }
        public DateTime RegistrationDate { get; set; }
        public DateTime? SignDate { get; set; }
        public bool MedicalTreatment { get; set; }

        public string MTNotes { get; set; }

        public StateOfHealth? StateOfHealth { get; set; }

        public bool Cave { get; set; }

        public string MedicationFreeText { get; set; }

        public string Pregnant { get; set; }

        public string LastTreatment { get; set; }

        public string VisitCause { get; set; }

        public string Notes { get; set; }

        public bool Locked { get; set; }

        public bool Invalid { get; set; }

        public string InvalidationReason { get; set; }


        /// <summary>
        /// HashSet uses default reference equality here, since HealthPropertyDTO overrides neither
        /// Equals nor GetHashCode, so two instances with equal values both stay in the set.
        /// </summary>
        public HashSet<HealthPropertyDTO> HealthPropertiesList { get; set; }

        public HashSet<MedicationUsageDTO> Medications { get; set; }

        /// <summary>
        /// Only HealthPropertiesList starts as an empty set; Medications stays null until it is
        /// assigned.
        /// </summary>
        public HealthDeclarationDTO()
        {
            HealthPropertiesList = new HashSet<HealthPropertyDTO>();
        }
    }

    public class HealthFieldDTO
    {
        public int ID { get; set; }
        private string _name;
        private string _nameEnglish;
        /// <summary>
        /// Name returns the stored name unless the UI culture name starts with "en". In English, a
        /// non-standard field falls back from the English name to the stored name. A standard field
        /// looks up the resource key "HealthField" plus Code, e.g. Code 12 under "en-US" reads
        /// "HealthField12", and uses the stored name when that lookup has no value.
        /// </summary>
        public string Name
        {
            get
            {
                if (!System.Threading.Thread.CurrentThread.CurrentUICulture.Name.StartsWith("en", StringComparison.OrdinalIgnoreCase))
                {
                    return _name;
                }

                if (!IsStandard)
                {
                    return _nameEnglish ?? _name;
                }

                var englishName = i18n.HealthDeclaration.ResourceManager.GetString(string.Intern("HealthField" + Code));

                return englishName.HasValue() ? englishName : _name;
            }
            set
            {
                _name = value;
            }
        }

        /// <summary>
        /// Write-only; its value is read back only through Name, for English cultures and
        /// non-standard fields.
        /// </summary>
        public string NameEnglish
        {
            set
            {
                _nameEnglish = value;
            }
        }

        public int Priority { get; set; }
        public bool IsCave { get; set; }
        public int Code { get; set; }

        public bool IsStandard { get; set; }
        public bool InUse { get; set; }
        public DateTime CreationDate { get; set; }
        public HealthFieldType Type { get; set; }

        /// <summary>
        /// True only when the field is both in use and standard.
        /// </summary>
        public bool IsUsedStandard()
        {
            return InUse && IsStandard;
        }


    }

    public class HealthPropertyDTO
    {
        public int ID { get; set; }
        public int HealthId { get; set; }
        public HealthFieldDTO HealthField { get; set; }
        public int HealthFieldId { get; set; }
        public bool PropertyValue { get; set; }
        public int PropertyCode { get; set; }
        public bool IsEarlierCondition { get; set; }
        public string PropNB { get; set; }
    }


    public class MedicationDTO
    {
        public int Id { get; set; }
        public string Name { get; set; }
        public bool IsActive { get; set; }

        public override string ToString()
        {
            return Name;
        }
    }

    public class MedicationUsageDTO
    {
        public int Id { get; set; }

        public string Notes { get; set; }

        public Medication Medication { get; set; }
    }
}
