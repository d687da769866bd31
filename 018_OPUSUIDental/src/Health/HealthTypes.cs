// The types that frmHealth*.cs, HealthHelper.cs and frmHealthToolBox.cs use, with only the members those files use.
using OPUS.UI.General;

namespace OPUS.UI.Dental.Health
{
    /// <summary>
    /// The state of a health declaration (frmHealth.GetHealthDocumentStatus): a declaration may be edited only on its
    /// registration day while unsigned; a signed one or one of an earlier day is locked.
    /// </summary>
    public enum HealthDocumentStatus
    {
        None,
        UnlockedUnsigned,
        LockedUnsigned,
        LockedSigned
    }

    /// <summary>
    /// Who set the declaration's cave flag: frmHealth.SetCave never clears a cave that the user set by hand.
    /// </summary>
    public enum CaveStatus
    {
        None,
        GeneratedByUser
    }

    /// <summary>
    /// The group of a health field, the [HealthField].HealthFieldType column: the values the database manager
    /// seeds (070 OPUS.DataAccess.DBManager: 0 for the four disorder fields 1230-1260 and 1460-1490, 1 general,
    /// 2 allergies, 3 mouth and teeth) and the toolbox filters ("HealthFieldType = 1" general, 2 allergy, 3 mouth).
    /// </summary>
    public enum HealthFieldType : short
    {
        Div = 0,
        General = 1,
        Allergies = 2,
        MouthTeeth = 3
    }

    /// <summary>
    /// One question of the declaration on screen: its check box and label (frmHealth.initHealthPropList) and the
    /// health field and property code bound to them (frmHealth.SetHealthPropGui).
    /// </summary>
    public class HealthPropObject
    {
        public int healthFieldID;
        public int propCode;
        public bool cave;
        public OpusCheckBox checkBox;
        public OpusLabel label;

        public HealthPropObject(int healthFieldID, OpusCheckBox checkBox, OpusLabel label)
        {
            this.healthFieldID = healthFieldID;
            this.checkBox = checkBox;
            this.label = label;
        }
    }
}
