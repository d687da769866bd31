namespace OPUS.Main
{
    /// <summary>
    /// Used only in use of fiServices.
    /// Represents an edikt code according to a speciality.
    /// </summary>
    public enum eFiSpeciality
    {
        /// <summary>
        /// None.
        /// </summary>
        None = 0,
        /// <summary>
        /// 1 - OralSurgery - Kjevekirurgi.
        /// </summary>
        OralSurgery = 1,
        /// <summary>
        /// 2 - Orthodontics - Ortodonti.
        /// </summary>
        Orthodontics = 2,
        /// <summary>
        /// 4 - ClinicalDental - Klinisk odontologi.
        /// </summary>
        ClinicalDental = 4,
        /// <summary>
        /// 8 - ProstheticsStomatognathicPhysiology - Protetikk og stomatognatifysiologi.
        /// </summary>
        ProstheticsStomatognathicPhysiology = 8,
        /// <summary>
        /// 16 - CariologyEndodontology - Kariologi endodonti.
        /// </summary>
        CariologyEndodontology = 16,
        /// <summary>
        /// 32 - Pediatric - Pediatrikk.
        /// </summary>
        Pediatric = 32,
        /// <summary>
        /// 64 - Parodontologia.
        /// </summary>
        Parodontologia = 64,
        // 032's frmEmployee (the speciality boxes of the employee card) names three of them so.
        ClinicalDentalTreatment = ClinicalDental,
        PediatricDentistry = Pediatric,
        Parodontology = Parodontologia
    }
}
