/*
 * Defines the value sets for archive and dental records: consent, release, entries, diagnoses,
 * tooth and periodontal findings, content types and title codes. Almost every enum takes implicit
 * values counted from 0 in declaration order. So inserting or moving a member renumbers those
 * after it, and a field left unset reads as the first member. TitleCodes instead uses explicit
 * numeric codes, and ErrorType gives one value two names.
 */
using System;

namespace Rallavik.EPrescription.Finnish
{
    public enum ArchiveConsentType
    {
        /// <summary>
        /// An unset ArchiveConsentType field is 0, which reads as Electronic rather than as no
        /// consent.
        /// </summary>
        Electronic,
        Written,
        Contextual,
        Law_enforced_release_without_consent,
        Oral
    }

    public enum ArchiveDataReleaseReason
    {
        /// <summary>
        /// Healthcare is 0 and so the default; Dead_patient_information, last, is 7.
        /// </summary>
        Healthcare,
        Other_actor_with_law_enforcement,
        Other_actor_with_patient_consent,
        Research,
        Research_with_permission_from_THL,
        Supervision_rights,
        Family_in_treatment,
        Dead_patient_information
    }

    public enum ArchiveDocumentReleaseDelayType
    {
        /// <summary>
        /// Has the same three members as ReleaseDelayType but capitalised; both types use values 0
        /// to 2 in the same order, so a cast between them keeps the meaning.
        /// </summary>
        None,
        Custom,
        Permanent
    }

    public enum ArchiveDocumentReleaseType
    {
        Electronic_by_archive,
        Electronic_by_service_producer,
        Electronic_by_patient,
        Paper_by_service_producer,
        Paper_by_patient
    }
    public enum ArchiveRegistryType
    {
        Public_healthcare,
        Private_healthcare,
        Occupational_healthcare,
        Occupational_documents
    }

    public enum ArchiveTreatmentOperatingPersonRole
    {
        Primary,
        Assistant
    }

    public enum ArchiveTreatmentState
    {
        Proposed,
        Planned,
        Scheduled,
        Performed
    }
    public enum ArchiveTreatmentType
    {
        /// <summary>
        /// Other is 0, the value an unset field holds, and Normal, added last, is 5.
        /// </summary>
        Other,
        Small_operation,
        Mouth_operation,
        Advanced_operation,
        Imaging_study,
        // sent by 032's EArchiveFunctions (the lower-cased name is the value sent)
        Normal
    }

    public enum BoneAmountAroundImplant
    {
        Normal,
        Under_3mm_missing,
        Over_3mm_missing
    }

    public enum CariesActivity
    {
        Inactive,
        Active
    }
    public enum Certainty
    {
        /// <summary>
        /// The member names are lower-case, as in several enums here; ToString returns a name
        /// exactly as spelled, so these give lower-case text while the capitalised enums do not.
        /// </summary>
        suspect,
        probable_or_definite,
        definite,
        corrected
    }

    public enum CodedItemStatus
    {
        /// <summary>
        /// The @ prefix only lets the keyword new serve as a member name; the member is still named
        /// new and is 0.
        /// </summary>
        @new,
        modified,
        deleted
    }
    public enum CodedSystemType
    {
        /// <summary>
        /// Twenty-four systems run from icd10 at 0 to oral_treatment at 23; none sits at 19, so an
        /// unset value reads as icd10, not none.
        /// </summary>
        icd10,
        icpc2,
        treatment,
        atc,
        risk_type,
        treatment_action_30,
        treatment_need_30,
        data_view,
        section_title,
        radiology_operation,
        microbe_nomenclature,
        physiological_measurements,
        data_viewing_reason,
        organization,
        independent_practitioner,
        municipality,
        laboratory_operation,
        abo_blood_group,
        rhd_blood_group,
        none,
        tooth_observation_and_finding,
        tooth_prosthetic_structure_type,
        dental_prosthetic_type,
        oral_treatment
    }

    public enum ContentEditMode
    {
        /// <summary>
        /// No_change is 0, so an unset ContentEditMode reads as no change.
        /// </summary>
        No_change,
        New,
        Modified,
        Deleted
    }

    public enum DentalArchsOuterOrInnerSide
    {
        Buccal_or_labial,
        Lingual_or_palatal
    }
    public enum DentalStatusEditMode
    {
        New_full,
        New_partial,
        Edit_existing,
        Continue_unfinished
    }

    public enum DiagnosisPrimarity
    {
        /// <summary>
        /// With both members on one line, Primary is 0 and is the value an unset field holds.
        /// </summary>
        Primary, Secondary
    }
    public enum EntryQueryPurpose
    {
        Pms_internal_use,
        Display_to_user,
        Release
    }
    public enum EntryQueryType
    {
        /// <summary>
        /// The two Emergency_ members come last, at 5 and 6.
        /// </summary>
        Only_own_registry,
        Only_other_registries,
        Only_shared_registry,
        Only_other_shared_registries,
        All_registries,
        Emergency_only_other_registries,
        Emergency_all_registries
    }
    public enum EntryStatus
    {
        /// <summary>
        /// Private_note is 0, so an unset EntryStatus reads as a private note.
        /// </summary>
        Private_note,
        Draft,
        Complete,
        Archived,
        Invalidated,
        Automatic
    }

    public enum EntryType
    {
        Normal,
        Form,
        Health_and_treatment_plan,
        Referral
    }
    public enum ErrorType
    {
        /// <summary>
        /// ErrorResponse is 1, and the EraProtocol alias below shares that value. So 1 compares
        /// equal to both names and ToString may show either of them; OtherError stays 2.
        /// </summary>
        Exception,
        ErrorResponse,
        OtherError,
        // 032's EArchiveFunctions reads the eRA's error response (its protocol codes 407/409) under this name.
        EraProtocol = ErrorResponse
    }
    public enum FurcationDefectGrade
    {
        /// <summary>
        /// gradeI is 0, not 1, so each numeric value is one less than its grade: gradeIV is 3.
        /// </summary>
        gradeI,
        gradeII,
        gradeIII,
        gradeIV
    }
    public enum GingivalFindings
    {
        Gum_bleeding,
        Gum_wet_bleeding,
        Gum_hypertrophy,
        Tooth_surface_biofilm,
        Tooth_surface_tartar,
        Under_gum_tartar
    }
    /// <summary>
    /// Available Health information change reasons
    /// </summary>
    public enum HealthInformationChangeReason
    {
        other,
        temporary,
        healed,
        precised,
        error
    }
    public enum HealthcareProcessPhase
    {
        None,
        Preparation,
        Planning,
        Execution,
        Evaluation
    }

    public enum HealthcareUnderageDataRelease
    {
        /// <summary>
        /// Not_selected_in_opus is 0, so an unset value reads as not selected.
        /// </summary>
        Not_selected_in_opus,
        Incapable_to_decide,
        Release_allowed,
        Release_denied,
        Will_unresolved,
        Referral_chain_has_prohibition
    }

    public enum IdentificationType
    {
        /// <summary>
        /// None is 0 and External_temporary is 3.
        /// </summary>
        None,
        Permanent,
        Temporary,
        External_temporary
    }


    public enum InformationSource
    {
        mother,
        advocate,
        organization,
        father,
        other,
        patient,
        other_organization,
        official
    }
    public enum InterfaceEventType
    {
        /// <summary>
        /// This is the only member, so it is also the 0 an unset field holds.
        /// </summary>
        prescriptions_sent
    }
    public enum JournalRowType
    {
        status,
        diagnosis,
        planned,
        completed
    }

    public enum PartialProsthesisType
    {
        Acrylic,
        Metallic
    }
    public enum PatientClosePrescriptionCheckMode
    {
        /// <summary>
        /// Block_close_if_exists is 0 and so the default mode.
        /// </summary>
        Block_close_if_exists,
        Save_prescriptions,
        Delete_prescriptions
    }

    /// <summary>
    /// Enum of Patient info access reason codes
    /// </summary>
    public enum PatientInfoAccessReason
    {
        Need_of_care_evaluation,
        Patient_care,
        Care_related_phone_call,
        Consultation,
        Document_correction,
        Technical,
        Emergency
    }

    public enum PatientNotificationChange
    {
        /// <summary>
        /// No_change is 0, and Cancel, last, is 5.
        /// </summary>
        No_change,
        Verbal_given_to_patient,
        Written_given_to_patient,
        Verbal_given_to_parent,
        Written_given_to_parent,
        Cancel
    }
    public enum PeriodontalPocketDepth
    {
        /// <summary>
        /// The first two members are 0 and 1, and Depth follows at 2.
        /// </summary>
        At_least_4mm_but_not_to_apex,
        To_apex,
        // sent by 032's EArchiveFunctions (the lower-cased name is the value sent)
        Depth
    }
    public enum PeriodontalPocketMeasurementPoint
    {
        Distobuccal,
        Buccal,
        Mesiobuccal,
        Mesiolingual_or_palatal,
        Lingual_or_palatal,
        Distolingual_or_palatal
    }
    public enum Permanence
    {
        temporary,
        permanent
    }

    public enum ProsthesisLocation
    {
        Upper_jaw,
        Lower_jaw
    }

    public enum ProstheticToothType
    {
        Prosthetic_tooth,
        Dental_abutment,
        Premolar_tooth,
        Bridge_outer_tooth
    }
    public enum RadiationMeasurementMethod
    {
        Entrance_surface_dose,
        Dose_area_product,
        Weighted_dose_length_product,
        Weighted_multiple_scan_average_dose
    }
    public enum ReleaseDelayType
    {
        /// <summary>
        /// This is the lower-case counterpart of ArchiveDocumentReleaseDelayType: none 0, custom 1,
        /// permanent 2. The two types are distinct, so one needs a cast to be assigned to the
        /// other.
        /// </summary>
        none,
        custom,
        permanent
    }

    public enum ServiceEventStatus
    {
        pending,
        active,
        closed,
        old,
        cancelled,
        invalidated
    }
    public enum StructuredContentType
    {
        /// <summary>
        /// Unknown_content is 0, the value an unset field holds. The numbered variants follow all
        /// the original members, so the originals keep 0 to 25, Treatment2 starts at 26 and
        /// Dental_prosthetic2 ends at 39.
        /// </summary>
        Unknown_content,
        Text,
        Imaging_request,
        Imaging_result,
        Imaging_report,
        Labtest_request,
        Labtest_result,
        Labtest_report,
        Diagnosis,
        Treatment,
        Risk_info,
        Treatment_need,
        Medication,
        Vaccination,
        Physiological_measurement,
        Treatment_action,
        Treatment_result,
        Medication_check_status,
        Excluded_diagnosis,
        Hidden_content,
        Dental_prosthetic,
        Oral_anamnesis,
        Dental_status,
        Oral_measurement,
        Community_periodontal_index,
        Saliva_measurement,
        Treatment2,
        Physiological_measurement2,
        Diagnosis2,
        Risk_info2,
        Vaccination2,
        Labtest_request2,
        Labtest_result2,
        Labtest_report2,
        Imaging_request2,
        Imaging_result2,
        Imaging_report2,
        Dental_status2,
        Oral_measurement2,
        Dental_prosthetic2
    }

    public enum TitleCodes
    {
        /// <summary>
        /// Each member carries an explicit code, so order does not matter here. No member is 0 and
        /// the codes have gaps, such as 14 to 16 and 29 to 37. An unset field, or a cast of a
        /// number such as 15, gives a value with no name, for which Enum.IsDefined returns false.
        /// </summary>
        Diagnosis = 13,
        Medical_history = 14,
        Care_results = 16,
        Care_class = 18,
        Care_needs = 21,
        Details_of_the_arrangement_of_continuing_care = 23,
        Consultation_and_Referral = 26,
        Rehabilitation = 27,
        Final_score_epicrisis = 29,
        Status = 37,
        Problem = 39,
        Risk_management = 43,
        Measures = 51,
        Investigations = 53,
        Drug_treatment = 55,
        Health_activities = 61,
        Opinion = 62,
        Aids_and_medical_supplies = 63,
        Physiological_measurements = 64,
        Reason_for_care = 65,
        Care_feedback = 66,
        Preventive_care_prevention = 68,
        Health_check = 69,
        Health_factors = 70,
        Test_and_evaluation_results = 71,
        Functional_ability = 72,
        Between_score = 73,
        Summary = 74,
        Plan = 75,
        Another_note = 76,
        Daily_note_decursus = 77,
        Distance_contact = 78,
        Arrival_cause = 79,
        Care_goal = 99
    }

    public enum ToothAddedMaterial
    {
        /// <summary>
        /// None is 0, Other is 12, and the Metal and Microfilm members after it are 13 and 14.
        /// </summary>
        None,
        Gold,
        Amalgam,
        Steel,
        Composite_plastic,
        Glass_ionomer,
        Compomer,
        Fiber_composite,
        Metalloceramic,
        Ceramic,
        Acrylic,
        Temporary_material,
        Other,
        // sent by 032's EArchiveFunctions (the lower-cased name is the value sent)
        Metal,
        Microfilm
    }

    public enum ToothAddedMaterialPurpose
    {
        /// <summary>
        /// Other is 3, and the two members added after it are 4 and 5.
        /// </summary>
        Filling,
        Facade,
        Coating,
        Other,
        // sent by 032's EArchiveFunctions (the lower-cased name is the value sent)
        OcclusalStructures,
        MesiaNearsidedRestoration
    }
    public enum ToothCrownType
    {
        /// <summary>
        /// Screwed is 0, and Supercrown, added last, is 2.
        /// </summary>
        Screwed,
        Cementable,
        // sent by 032's EArchiveFunctions (the lower-cased name is the value sent)
        Supercrown
    }
    public enum ToothDevelopmentStage
    {
        Root_tip_open,
        Root_tip_closed,
        Follicle_state,
        // sent by 032's EArchiveFunctions (the lower-cased name is the value sent)
        EarlyMixedDentition
    }
    public enum ToothDevelopmentalDisorder
    {
        Morphological_disorder,
        Ankylosis,
        Peg_tooth,
        Double_tooth,
        Extra_cusp,
        Other
    }
    public enum ToothDisplacementAndMovement
    {
        Accidental_extrusion,
        Accidental_intrusion,
        Lingual_or_palatal_transition,
        Buccal_or_labial_transition,
        Functional_movement,
        Passive_movement,
        Rotation
    }
    public enum ToothInnerMaterial
    {
        Parapulpal_pin,
        Root_canal_pin,
        Foreign_object,
        Root_canal_drug,
        No_root_canal_filling,
        Root_canal_filling,
        Other_treatment_material
    }

    public enum ToothOcclusion
    {
        Pre_contact,
        Lowered_tooth,
        Crossbite,
        Scissorbite
    }

    public enum ToothPart
    {
        /// <summary>
        /// Tooth is 0, and Prosthesis follows Partial at 4, so it is 5.
        /// </summary>
        Tooth,
        Root,
        Implant,
        Missing,
        Partial,
        // sent by 032's EArchiveFunctions (the lower-cased name is the value sent)
        Prosthesis
    }
    public enum ToothRootCanalFillingMaterial
    {
        /// <summary>
        /// Gutta_percha is 0, so an unset filling material reads as gutta-percha.
        /// </summary>
        Gutta_percha,
        Other
    }
    public enum ToothRootCanalFillingType
    {
        Under_2mm_from_apex,
        Over_2mm_from_apex,
        Over_apex
    }
    public enum ToothSurface
    {
        Occlusal,
        Mesial,
        Buccal_or_labial,
        Distal,
        Lingual_or_palatal,
        Retrograde
    }
    public enum ToothTissue
    {
        /// <summary>
        /// DeepDentin follows Pulpa at 3, so it is 4.
        /// </summary>
        Enamel,
        Dentin,
        Cement,
        Pulpa,
        // sent by 032's EArchiveFunctions (the lower-cased name is the value sent)
        DeepDentin
    }
}
