/*
 * Keeps one deviation record and its findings in memory as a DataSet loaded through
 * DeviationController. The "Deviation" table holds one header row, and the "DeviationProp" table
 * holds one row per flagged item, keyed by PropCode. On construction the data is read, the edit
 * permission is worked out, and SetCheckBoxes copies each prop row into its bool or text property
 * while _loading blocks any write-back. After that, each finding setter writes its value straight
 * back into the DataSet through UpdateDataset, the Other setter writes the Note column, and both
 * mark Changed. Save hands the DataSet to the controller and reloads it by GUID. FillDataRow
 * flattens the current state into a single row, taking the names, ids and date from a lazily
 * fetched export DataSet.
 */
using System;
using System.Data;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Enums;

namespace OPUS.BusinessLogic.Entities
{
    /// <summary>
    /// The findings fall into nine groups: filling, prosthetics, endodontics, surgery, x-ray,
    /// orthodontics, pedodontics, IT and customer care. Each group has bool flags, an other-text
    /// property and an Expanded property. Only the flags and texts reach the DataSet; the Expanded
    /// properties live in memory only and are derived from the group's values.
    /// </summary>
    public class Deviation
    {
        #region Private Variables

        /// <summary>
        /// Created in each constructor and used for every read, the permission check, the export
        /// lookup and both save calls; each instance creates and keeps its own controller.
        /// </summary>
        private readonly DeviationController _controller;
        /// <summary>
        /// Record id passed to the first constructor. 0 means a new deviation: a blank header row
        /// is added for it, and SetAllowChanges skips its checks. The GUID constructor never
        /// assigns this field, so it stays 0 there.
        /// </summary>
        private readonly int _recordID;

        private bool _allowChanges;

        /// <summary>
        /// Backing fields for the finding flags. They are filled from the DeviationProp rows in
        /// SetCheckBoxes and default to false, so a code with no prop row reads as an unset flag.
        /// </summary>
        private bool _customerCareAudit;
        private bool _customerCareCalculations;
        private bool _customerCareDissatisfaction;
        private bool _customerCareNew;

        /// <summary>
        /// Working copy of the record. Table "Deviation" holds the header row: row 0 gives the
        /// GUID, and, read as Tables[0], the Note. Table "DeviationProp" holds one row per
        /// PropCode. Save replaces the whole DataSet with a freshly loaded one.
        /// </summary>
        private DataSet _deviationData;

        private bool _endodonticsCrownRootFracture;
        private bool _endodonticsInstrumentFracture;
        private bool _endodonticsPerforation;
        private bool _endodonticsProvisoriumDislodged;
        private bool _endodonticsRootFillingExcess;
        private bool _endodonticsShortRootfilling;
        private bool _endodonticsSymptomatic;

        /// <summary>
        /// Cache behind ExportDataSet. It is null until that property is first read and is then
        /// kept for the life of the instance.
        /// </summary>
        private DataSet _exportDataSet;

        private bool _fillingDroppedFractured;
        private bool _fillingGrinding;
        private bool _fillingHypersensibilityPercussion;
        private bool _fillingRemake;

        private bool _itBackUp;
        private bool _itInfringementPrivacy;
        private bool _itSystemOutOfOrder;

        /// <summary>
        /// True only while SetCheckBoxes runs. During that time the setters fill their backing
        /// fields without calling UpdateDataset or writing Note, so loading never marks Changed or
        /// alters the rows it is reading.
        /// </summary>
        private bool _loading;

        private bool _orthodonticsCaries;
        private bool _orthodonticsPulpaNecrosis;
        private bool _orthodonticsRootResorption;
        /// <summary>
        /// Holds the header row's Note text, exposed through the Other property.
        /// </summary>
        private string _other;

        private bool _pedodontics;

        private bool _prostheticsDeliveryDentalLab;
        private bool _prostheticsFitting;
        private bool _prostheticsFracture;
        private bool _prostheticsHyperSensibilityPercussion;
        private bool _prostheticsImpression;
        private bool _prostheticsProvisorium;
        private bool _prostheticsScan;

        private bool _surgeryParesthesia;
        private bool _surgeryPostOpSymptom;

        private bool _xRayCbct;
        private bool _xRayIo;
        private bool _xRayLostRadiograph;
        private bool _xRayOpg;

        #endregion

        #region Public Properties

        /// <summary>
        /// Worked out once by SetAllowChanges in the first constructor. The setters do not consult
        /// it before writing, so callers must check it themselves. After the GUID constructor it
        /// keeps its default of false.
        /// </summary>
        public bool AllowChanges { get; set; }
        /// <summary>
        /// BID and RID are compared with the stored record's BID and RID columns in
        /// SetAllowChanges, which is why the first constructor assigns them before making that
        /// call.
        /// </summary>
        public int BID { get; set; }

        /// <summary>
        /// Read from the first row of the first export table. The first access to any export-backed
        /// property triggers the controller call inside ExportDataSet.
        /// </summary>
        public string BusinessDisplayedName
        {
            get { return ExportDataSet.Tables[0].Rows[0]["BusinessDisplayedName"].ToString(); }
        }

        /// <summary>
        /// Taken from the export row's RID column, not from this instance's RID property, which is
        /// only used in the permission check.
        /// </summary>
        public int BusinessLicenseID
        {
            get { return (int) ExportDataSet.Tables[0].Rows[0]["RID"]; }
        }

        /// <summary>
        /// Set by every write-back through UpdateDataset or the Other setter, even when the new
        /// value equals the old one. The first constructor clears it after loading, and Save leaves
        /// it as it is.
        /// </summary>
        public bool Changed { get; set; }

        /// <summary>
        /// This shape is shared by all finding flags: store the value in the field, then, outside
        /// loading, push it into the DeviationProp row for this code. Setting true adds a row if
        /// none exists yet; setting false on a code that has no row adds nothing.
        /// </summary>
        public bool CustomerCareAudit
        {
            get { return _customerCareAudit; }
            set
            {
                _customerCareAudit = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.CUSTOMERCARE_AUDIT, value);
                }
            }
        }

        public bool CustomerCareCalculations
        {
            get { return _customerCareCalculations; }
            set
            {
                _customerCareCalculations = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.CUSTOMERCARE_CALCULATIONS, value);
                }
            }
        }

        public bool CustomerCareDissatisfaction
        {
            get { return _customerCareDissatisfaction; }
            set
            {
                _customerCareDissatisfaction = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.CUSTOMERCARE_DISSATISFACTION, value);
                }
            }
        }

        /// <summary>
        /// Lives only in memory. SetCheckBoxes raises it when a customer-care row is true, and
        /// SetStartingValues then recomputes it from all four customer-care flags and
        /// CustomerCareOtherText.
        /// </summary>
        public bool CustomerCareExpanded { get; set; }

        public bool CustomerCareNew
        {
            get { return _customerCareNew; }
            set
            {
                _customerCareNew = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.CUSTOMERCARE_NEW, value);
                }
            }
        }

        /// <summary>
        /// Text properties use the string overload of UpdateDataset. Text with visible characters
        /// stores PropValue true along with the text; empty or whitespace-only text stores false
        /// and clears PropText. The value must not be null outside loading, because that overload
        /// calls Trim on it.
        /// </summary>
        public string CustomerCareOtherText
        {
            get { return _customerCareOtherText; }
            set
            {
                _customerCareOtherText = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.CUSTOMERCARE_OTHER, _customerCareOtherText);
                }
            }
        }

        /// <summary>
        /// Comes from the export row's Dato column by a direct cast, so a DBNull in that column
        /// throws an InvalidCastException when read.
        /// </summary>
        public DateTime Date
        {
            get { return (DateTime) ExportDataSet.Tables[0].Rows[0]["Dato"]; }
        }

        /// <summary>
        /// Read from the working DataSet rather than the export one. It is the key used to fetch
        /// ExportDataSet, to link the prop rows that UpdateDataset adds, and for Save's reload. It
        /// needs header row 0, which the first constructor adds itself when recordID is 0.
        /// </summary>
        public Guid DeviationGUID
        {
            get { return (Guid) _deviationData.Tables["Deviation"].Rows[0]["DeviationGUID"]; }
        }

        /// <summary>
        /// Read from the first export row, like BusinessDisplayedName; a DBNull there becomes an
        /// empty string through ToString.
        /// </summary>
        public string EmployeeDisplayedName
        {
            get { return ExportDataSet.Tables[0].Rows[0]["EmployeeDisplayedName"].ToString(); }
        }

        /// <summary>
        /// Taken from the export row's BID column, unboxed as an int.
        /// </summary>
        public int EmployeeLicenseID
        {
            get { return (int) ExportDataSet.Tables[0].Rows[0]["BID"]; }
        }

        /// <summary>
        /// One of the seven endodontics flags that SetStartingValues ORs together with
        /// EndodonticsOtherText to decide EndodonticsExpanded.
        /// </summary>
        public bool EndodonticsCrownRootFracture
        {
            get { return _endodonticsCrownRootFracture; }
            set
            {
                _endodonticsCrownRootFracture = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.ENDODONTICS_CROWN_ROOT_FRACTURE, value);
                }
            }
        }

        /// <summary>
        /// In-memory only; it ends up true after loading when any endodontics flag is set or
        /// EndodonticsOtherText is not empty.
        /// </summary>
        public bool EndodonticsExpanded { get; set; }

        public bool EndodonticsInstrumentFracture
        {
            get { return _endodonticsInstrumentFracture; }
            set
            {
                _endodonticsInstrumentFracture = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.ENDODONTICS_INSTRUMENT_FRACTURE, value);
                }
            }
        }

        public bool EndodonticsPerforation
        {
            get { return _endodonticsPerforation; }
            set
            {
                _endodonticsPerforation = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.ENDODONTICS_PERFORATION, value);
                }
            }
        }

        public bool EndodonticsProvisoriumDislodged
        {
            get { return _endodonticsProvisoriumDislodged; }
            set
            {
                _endodonticsProvisoriumDislodged = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.ENDODONTICS_PROVISORIUM_DISLODGED, value);
                }
            }
        }

        public bool EndodonticsRootFillingExcess
        {
            get { return _endodonticsRootFillingExcess; }
            set
            {
                _endodonticsRootFillingExcess = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.ENDODONTICS_ROOT_FILLING_EXCESS, value);
                }
            }
        }

        public bool EndodonticsShortRootfilling
        {
            get { return _endodonticsShortRootfilling; }
            set
            {
                _endodonticsShortRootfilling = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.ENDODONTICS_SHORT_ROOTFILLING, value);
                }
            }
        }

        public bool EndodonticsSymptomatic
        {
            get { return _endodonticsSymptomatic; }
            set
            {
                _endodonticsSymptomatic = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.ENDODONTICS_SYMPTOMATIC, value);
                }
            }
        }

        /// <summary>
        /// Stored under ENDODONTICS_OTHER. On load the text comes back only if that row's PropValue
        /// is true; otherwise the text stays empty.
        /// </summary>
        public string EndodonticsOtherText
        {
            get { return _endodonticsOtherText; }
            set
            {
                _endodonticsOtherText = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.ENDODONTICS_OTHER, _endodonticsOtherText);
                }
            }
        }

        /// <summary>
        /// Fetched on first use by DeviationGUID and cached in _exportDataSet. Every property that
        /// reads it uses row 0 of table 0, so the controller must return at least one row for this
        /// GUID. Save replaces _deviationData but keeps this cache.
        /// </summary>
        public DataSet ExportDataSet
        {
            get { return _exportDataSet ?? (_exportDataSet = _controller.GetExportDataSetByDeviationGuid(DeviationGUID)); }
        }

        /// <summary>
        /// One of the four filling flags that, together with FillingOtherText, decide
        /// FillingExpanded in SetStartingValues.
        /// </summary>
        public bool FillingDroppedFractured
        {
            get { return _fillingDroppedFractured; }
            set
            {
                _fillingDroppedFractured = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.FILLING_DROPPED_FRACTURED, value);
                }
            }
        }

        /// <summary>
        /// In-memory open state of the filling group, set like the other Expanded properties and
        /// never written to the DataSet.
        /// </summary>
        public bool FillingExpanded { get; set; }

        public bool FillingGrinding
        {
            get { return _fillingGrinding; }
            set
            {
                _fillingGrinding = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.FILLING_GRINDING, value);
                }
            }
        }

        public bool FillingHypersensibilityPercussion
        {
            get { return _fillingHypersensibilityPercussion; }
            set
            {
                _fillingHypersensibilityPercussion = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.FILLING_HYPERSENSIBILITY_PERCUSSION, value);
                }
            }
        }

        public bool FillingRemake
        {
            get { return _fillingRemake; }
            set
            {
                _fillingRemake = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.FILLING_REMAKE, value);
                }
            }
        }

        /// <summary>
        /// Stored under FILLING_OTHER through the text overload. A whitespace-only value counts as
        /// blank, so PropValue becomes false and PropText is cleared.
        /// </summary>
        public string FillingOtherText
        {
            get { return _fillingOtherText; }
            set
            {
                _fillingOtherText = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.FILLING_OTHER, _fillingOtherText);
                }
            }
        }

        /// <summary>
        /// One of three IT flags that, with ITOtherText, decide ITExpanded; FillDataRow writes it
        /// to the ItBackUp column.
        /// </summary>
        public bool ITBackUp
        {
            get { return _itBackUp; }
            set
            {
                _itBackUp = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.IT_BACK_UP, value);
                }
            }
        }

        /// <summary>
        /// In-memory open state of the IT group, recomputed in SetStartingValues.
        /// </summary>
        public bool ITExpanded { get; set; }

        public bool ITInfringementPrivacy
        {
            get { return _itInfringementPrivacy; }
            set
            {
                _itInfringementPrivacy = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.IT_INFRINGEMENT_PRIVACY, value);
                }
            }
        }

        public bool ITSystemOutOfOrder
        {
            get { return _itSystemOutOfOrder; }
            set
            {
                _itSystemOutOfOrder = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.IT_SYSTEM_OUT_OF_ORDER, value);
                }
            }
        }

        /// <summary>
        /// One of three orthodontics flags that, with OrthodonticsOtherText, decide
        /// OrthodonticsExpanded.
        /// </summary>
        public bool OrthodonticsCaries
        {
            get { return _orthodonticsCaries; }
            set
            {
                _orthodonticsCaries = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.ORTHODONTICS_CARIES, value);
                }
            }
        }

        public bool OrthodonticsExpanded { get; set; }

        public bool OrthodonticsPulpaNecrosis
        {
            get { return _orthodonticsPulpaNecrosis; }
            set
            {
                _orthodonticsPulpaNecrosis = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.ORTHODONTICS_PULPA_NECROSIS, value);
                }
            }
        }

        public bool OrthodonticsRootResorption
        {
            get { return _orthodonticsRootResorption; }
            set
            {
                _orthodonticsRootResorption = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.ORTHODONTICS_ROOT_RESORPTION, value);
                }
            }
        }

        /// <summary>
        /// Unlike the findings, this writes straight into the Note column of the first table's
        /// first row and sets Changed itself; no DeviationProp row is involved. During loading it
        /// only fills the field.
        /// </summary>
        public string Other
        {
            get { return _other; }
            set
            {
                _other = value;
                if (!_loading)
                {
                    _deviationData.Tables[0].Rows[0]["Note"] = value;
                    Changed = true;
                }
            }
        }

        /// <summary>
        /// The pedodontics group has this single flag plus PedodonticsOtherText; both feed
        /// PedodonticsExpanded.
        /// </summary>
        public bool Pedodontics
        {
            get { return _pedodontics; }
            set
            {
                _pedodontics = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.PEDODONTICS, value);
                }
            }
        }

        public bool PedodonticsExpanded { get; set; }

        /// <summary>
        /// One of the seven prosthetics flags that, with ProstheticsOtherText, decide
        /// ProstheticsExpanded.
        /// </summary>
        public bool ProstheticsDeliveryDentalLab
        {
            get { return _prostheticsDeliveryDentalLab; }
            set
            {
                _prostheticsDeliveryDentalLab = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.PROSTHETICS_DELIVERY_DENTAL_LAB, value);
                }
            }
        }

        public bool ProstheticsExpanded { get; set; }

        public bool ProstheticsFitting
        {
            get { return _prostheticsFitting; }
            set
            {
                _prostheticsFitting = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.PROSTHETICS_FITTING, value);
                }
            }
        }

        public bool ProstheticsFracture
        {
            get { return _prostheticsFracture; }
            set
            {
                _prostheticsFracture = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.PROSTHETICS_FRACTURE, value);
                }
            }
        }

        /// <summary>
        /// Backed by _prostheticsHyperSensibilityPercussion, whose capital S differs from the
        /// property's spelling. The row code is PROSTHETICS_HYPERSENSIBILITY_PERCUSSION.
        /// </summary>
        public bool ProstheticsHypersensibilityPercussion
        {
            get { return _prostheticsHyperSensibilityPercussion; }
            set
            {
                _prostheticsHyperSensibilityPercussion = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.PROSTHETICS_HYPERSENSIBILITY_PERCUSSION, value);
                }
            }
        }

        public bool ProstheticsImpression
        {
            get { return _prostheticsImpression; }
            set
            {
                _prostheticsImpression = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.PROSTHETICS_IMPRESSION, value);
                }
            }
        }

        public bool ProstheticsProvisorium
        {
            get { return _prostheticsProvisorium; }
            set
            {
                _prostheticsProvisorium = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.PROSTHETICS_PROVISORIUM, value);
                }
            }
        }

        public bool ProstheticsScan
        {
            get { return _prostheticsScan; }
            set
            {
                _prostheticsScan = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.PROSTHETICS_SCAN, value);
                }
            }
        }

        /// <summary>
        /// Stored under PROSTHETICS_OTHER through the text overload, so its PropValue is derived
        /// from whether the text is blank.
        /// </summary>
        public string ProstheticsOtherText
        {
            get { return _prostheticsOtherText; }
            set
            {
                _prostheticsOtherText = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.PROSTHETICS_OTHER, _prostheticsOtherText);
                }
            }
        }

        /// <summary>
        /// Only compared with the stored RID in SetAllowChanges. BusinessLicenseID does not use it;
        /// that property reads RID from the export data.
        /// </summary>
        public int RID { get; set; }

        public bool SurgeryExpanded { get; set; }

        /// <summary>
        /// One of two surgery flags that, with SurgeryOtherText, decide SurgeryExpanded.
        /// </summary>
        public bool SurgeryParesthesia
        {
            get { return _surgeryParesthesia; }
            set
            {
                _surgeryParesthesia = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.SURGERY_PARESTHESIA, value);
                }
            }
        }

        public bool SurgeryPostOpSymptom
        {
            get { return _surgeryPostOpSymptom; }
            set
            {
                _surgeryPostOpSymptom = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.SURGERY_POST_OP_SYMPTOM, value);
                }
            }
        }

        public string SurgeryOtherText
        {
            get { return _surgeryOtherText; }
            set
            {
                _surgeryOtherText = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.SURGERY_OTHER, _surgeryOtherText);
                }
            }
        }

        /// <summary>
        /// One of four x-ray flags that, with XRayOtherText, decide XRayExpanded; FillDataRow
        /// writes it to the XrayCbct column.
        /// </summary>
        public bool XRayCBCT
        {
            get { return _xRayCbct; }
            set
            {
                _xRayCbct = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.XRAY_CBCT, value);
                }
            }
        }

        public bool XRayExpanded { get; set; }

        public bool XRayIO
        {
            get { return _xRayIo; }
            set
            {
                _xRayIo = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.XRAY_IO, value);
                }
            }
        }

        public bool XRayLostRadiograph
        {
            get { return _xRayLostRadiograph; }
            set
            {
                _xRayLostRadiograph = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.XRAY_LOST_RADIOGRAPH, value);
                }
            }
        }

        public bool XRayOPG
        {
            get { return _xRayOpg; }
            set
            {
                _xRayOpg = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.XRAY_OPG, value);
                }
            }
        }

        /// <summary>
        /// Stored under XRAY_OTHER; blank text clears any earlier x-ray note in the prop row.
        /// </summary>
        public string XRayOtherText
        {
            get { return _xRayOtherText; }
            set
            {
                _xRayOtherText = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.XRAY_OTHER, _xRayOtherText);
                }
            }
        }

        /// <summary>
        /// Declared after the x-ray members but handled like every other group text; it is stored
        /// under ORTHODONTICS_OTHER.
        /// </summary>
        public string OrthodonticsOtherText
        {
            get { return _orthodonticsOtherText; }
            set
            {
                _orthodonticsOtherText = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.ORTHODONTICS_OTHER, _orthodonticsOtherText);
                }
            }
        }

        /// <summary>
        /// Stored under PEDODONTICS_OTHER; it alone can open the pedodontics group even when the
        /// Pedodontics flag is false.
        /// </summary>
        public string PedodonticsOtherText
        {
            get { return _pedodonticsOtherText; }
            set
            {
                _pedodonticsOtherText = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.PEDODONTICS_OTHER, _pedodonticsOtherText);
                }
            }
        }

        /// <summary>
        /// Stored under IT_OTHER through the text overload.
        /// </summary>
        public string ITOtherText
        {
            get { return _itOtherText; }
            set
            {
                _itOtherText = value;
                if (_loading == false)
                {
                    UpdateDataset(DeviationPropEnum.IT_OTHER, _itOtherText);
                }
            }
        }

        #endregion

        #region Constructions

        /// <summary>
        /// The order of steps matters. BID and RID are set before SetAllowChanges compares them.
        /// The DataSet, plus a new header row for recordID 0, must exist before SetCheckBoxes reads
        /// it. Changed is cleared after loading. SetStartingValues runs last so the Expanded
        /// properties reflect the loaded values.
        /// </summary>
        public Deviation(int recordID, int rid = 0, int bid = 0)
        {
            _recordID = recordID;
            BID = bid;
            RID = rid;

            _controller = new DeviationController();
            // Loads the header and prop tables for this record. The tables must exist even when
            // recordID is 0, because the new header row is built from the Deviation table's
            // schema.
            _deviationData = _controller.GetDeviationByRecordID(_recordID);
            if (recordID == 0)
            {
                //Create empty row
                DataRow deviationNewRow = _deviationData.Tables["Deviation"].NewRow();
                // Only the GUID is filled here; the other columns keep their defaults until
                // setters or Save fill them. Having the GUID already lets UpdateDataset link new
                // prop rows before the record is ever saved.
                deviationNewRow["DeviationGUID"] = Guid.NewGuid();
                _deviationData.Tables["Deviation"].Rows.Add(deviationNewRow);
            }
            SetAllowChanges();
            SetCheckBoxes();
            // Starts the instance as unchanged, so only edits made after construction raise
            // Changed.
            Changed = false;
            SetStartingValues();
        }

        /// <summary>
        /// Loads by GUID and fills the properties only. It runs no permission check and no group
        /// recomputation, and _recordID, BID and RID stay 0. AllowChanges keeps false, and the
        /// Expanded properties are only those raised by true rows in SetCheckBoxes.
        /// </summary>
        public Deviation(int recordID, Guid deviationGuid)
        {
            _controller = new DeviationController();
            _deviationData = _controller.GetDeviation(deviationGuid);
            SetCheckBoxes();
        }

        #endregion

        #region Public Methods

        /// <summary>
        /// Turns a text into a flag. If the trimmed text is not empty, the value is true and the
        /// untrimmed text is stored; otherwise the value is false. Example: " caries " stores
        /// PropValue true with PropText " caries ", while "  " stores false. The text must not be
        /// null, since Trim is called on it.
        /// </summary>
        public void UpdateDataset(DeviationPropEnum deviationPropEnum, string text = "")
        {
            if (text.Trim() != "")
            {
                UpdateDataset(deviationPropEnum, true, text);
            }
            else
            {
                UpdateDataset(deviationPropEnum, false, text);
            }
        }

        /// <summary>
        /// Applies one code to the DeviationProp table. Every existing row with that PropCode gets
        /// the new value; PropText becomes the given text when the value is true and DBNull when it
        /// is false. If no row matched, a new row linked by the header GUID is added only for a
        /// true value. Changed is set in every case.
        /// </summary>
        public void UpdateDataset(DeviationPropEnum deviationPropEnum, bool value, string text = "")
        {
            bool propCodefound = false;
            // Read up front because a new prop row needs this GUID as its Deviation_GUID link to
            // the header row.
            var deviationGuid = (Guid) _deviationData.Tables["Deviation"].Rows[0]["DeviationGUID"];

            // There is no break after a match, so duplicate rows for one code are all updated the
            // same way.
            foreach (DataRow item in _deviationData.Tables["DeviationProp"].Rows)
            {
                if ((int) item["PropCode"] == (int) deviationPropEnum)
                {
                    propCodefound = true;

                    // Bool flags call this with the default empty text, so a set flag stores an
                    // empty PropText rather than DBNull.
                    item["PropValue"] = value;

                    if (value)
                    {
                        item["PropText"] = text;
                    }
                    else
                    {
                        // Clearing an item drops its text, so a group text that is later switched
                        // off leaves no old text in the row.
                        item["PropText"] = DBNull.Value;
                    }
                }
            }

            if (propCodefound == false)
            {
                // A false value with no row needs no row, because SetCheckBoxes already treats a
                // missing code as an unset flag.
                if (value)
                {
                    //Add new 
                    DataRow dr = _deviationData.Tables["DeviationProp"].NewRow();
                    dr["Deviation_GUID"] = deviationGuid;
                    dr["PropCode"] = (int) deviationPropEnum;
                    dr["PropValue"] = value;
                    dr["PropText"] = text;
                    _deviationData.Tables["DeviationProp"].Rows.Add(dr);
                }
            }
            // Set even when nothing in the table changed, for example when clearing a code that
            // never had a row.
            Changed = true;
        }

        /// <summary>
        /// Saves the header table and then the prop table through the controller, then reloads the
        /// whole record by GUID so that _deviationData mirrors what is now stored. The GUID is
        /// captured first because the reload replaces the DataSet it comes from.
        /// </summary>
        public void Save()
        {
            var deviationGuid = (Guid) _deviationData.Tables["Deviation"].Rows[0]["DeviationGUID"];
            // The header row goes first; the prop rows refer to it through their Deviation_GUID
            // column.
            _controller.SaveDeviation(_deviationData);
            _controller.SaveDeviationProp(_deviationData);

            // The backing fields and Expanded properties are not refreshed here; they already hold
            // the values that were just saved.
            _deviationData = _controller.GetDeviation(deviationGuid);
        }

        #endregion

        #region Private Methods

        /// <summary>
        /// Copies the current state into a row supplied by the caller, whose table must define
        /// every column written here, or the indexer throws. Reading Date and the names triggers
        /// the ExportDataSet fetch on first use, so this method may call the controller.
        /// </summary>
        internal void FillDataRow(DataRow row)
        {
            // Identity comes from the working DataSet. Date, ids and names come from the export
            // row: EmployeeLicenseID is its BID column and BusinessLicenseID is its RID column.
            row["DeviationGUID"] = DeviationGUID;
            row["Date"] = Date;
            row["EmployeeLicenseID"] = EmployeeLicenseID;
            row["EmployeeDisplayedName"] = EmployeeDisplayedName;
            row["BusinessLicenseID"] = BusinessLicenseID;
            row["BusinessDisplayedName"] = BusinessDisplayedName;
            // Filling
            row["FillingDroppedFractured"] = FillingDroppedFractured;
            row["FillingHypersensibilityPercussion"] = FillingHypersensibilityPercussion;
            row["FillingGrinding"] = FillingGrinding;
            row["FillingRemake"] = FillingRemake;
            // Prosthetics
            row["ProstheticsImpression"] = ProstheticsImpression;
            row["ProstheticsScan"] = ProstheticsScan;
            row["ProstheticsFracture"] = ProstheticsFracture;
            row["ProstheticsHypersensibilityPercussion"] = ProstheticsHypersensibilityPercussion;
            row["ProstheticsDeliveryDentalLab"] = ProstheticsDeliveryDentalLab;
            row["ProstheticsFitting"] = ProstheticsFitting;
            row["ProstheticsProvisorium"] = ProstheticsProvisorium;
            // Endodontics
            row["EndodonticsInstrumentFracture"] = EndodonticsInstrumentFracture;
            row["EndodonticsPerforation"] = EndodonticsPerforation;
            row["EndodonticsCrownRootFracture"] = EndodonticsCrownRootFracture;
            row["EndodonticsProvisoriumDislodged"] = EndodonticsProvisoriumDislodged;
            row["EndodonticsShortRootfilling"] = EndodonticsShortRootfilling;
            row["EndodonticsRootFillingExcess"] = EndodonticsRootFillingExcess;
            row["EndodonticsSymptomatic"] = EndodonticsSymptomatic;
            // Surgery
            row["SurgeryPostOpSymptom"] = SurgeryPostOpSymptom;
            row["SurgeryParesthesia"] = SurgeryParesthesia;
            // Xray
            row["XrayLostRadiograph"] = XRayLostRadiograph;
            row["XrayIo"] = XRayIO;
            row["XrayOpg"] = XRayOPG;
            row["XrayCbct"] = XRayCBCT;
            // Orthodontics
            row["OrthodonticsCaries"] = OrthodonticsCaries;
            row["OrthodonticsPulpaNecrosis"] = OrthodonticsPulpaNecrosis;
            row["OrthodonticsRootResorption"] = OrthodonticsRootResorption;
            // Pedodontics
            row["Pedodontics"] = Pedodontics;
            // IT
            row["ItBackUp"] = ITBackUp;
            row["ItInfringementPrivacy"] = ITInfringementPrivacy;
            row["ItSystemOutOfOrder"] = ITSystemOutOfOrder;
            // Customercare
            row["CustomercareNew"] = CustomerCareNew;
            row["CustomercareAudit"] = CustomerCareAudit;
            row["CustomercareCalculations"] = CustomerCareCalculations;
            row["CustomercareDissatisfaction"] = CustomerCareDissatisfaction;

            // No group other-texts are written here; only the Note text goes out, under the Other
            // column.
            row["Other"] = Other;
        }

        /// <summary>
        /// Starts from true. For a stored record (_recordID above 0) it turns false if any check
        /// fails: the record has an export id or a sign date, it is not dated today, or its BID or
        /// RID differs from this instance's. Example: a record dated yesterday with matching ids
        /// and no export or signature gives false. Records with id 0 or below stay editable.
        /// </summary>
        private void SetAllowChanges()
        {
            AllowChanges = true;
            if (_recordID > 0)
            {
                // Row 0 of the first table must exist, or the indexing below throws.
                DataSet exportDataset = _controller.CheckAllowChanges(_recordID);
                if (exportDataset.Tables[0].Rows[0]["DeviationExport_ID"] != DBNull.Value)
                {
                    AllowChanges = false;
                }
                if (exportDataset.Tables[0].Rows[0]["SignDato"] != DBNull.Value)
                {
                    AllowChanges = false;
                }
                // Compares calendar dates on the local clock. A record from earlier today passes,
                // while one from just before midnight yesterday fails.
                if (((DateTime) exportDataset.Tables[0].Rows[0]["Dato"]).Date != DateTime.Now.Date)
                {
                    AllowChanges = false;
                }
                // Unboxing casts: the BID and RID columns must hold int values, because a DBNull
                // would throw here.
                if ((int) exportDataset.Tables[0].Rows[0]["BID"] != BID)
                {
                    AllowChanges = false;
                }
                if ((int) exportDataset.Tables[0].Rows[0]["RID"] != RID)
                {
                    AllowChanges = false;
                }
            }
        }

        /// <summary>
        /// Walks every prop row and copies its value into the matching property, with _loading set
        /// so the setters only fill their backing fields. A true PropValue also raises its group's
        /// Expanded property, while a false or DBNull value leaves the flag false. Codes not listed
        /// in the switch are ignored. Other is filled from Note at the end.
        /// </summary>
        private void SetCheckBoxes()
        {
            _loading = true;

            foreach (DataRow item in _deviationData.Tables["DeviationProp"].Rows)
            {
                // PropCode holds the enum's int value; the unboxing cast needs an int column.
                var val = (DeviationPropEnum) item["PropCode"];

                switch (val)
                {
                    case DeviationPropEnum.FILLING_DROPPED_FRACTURED:
                        // Equals(true) on the boxed value is true only for a stored boolean true;
                        // false and DBNull both take the else branch.
                        if (item["PropValue"].Equals(true))
                        {
                            FillingDroppedFractured = true;
                            FillingExpanded = true;
                        }
                        else
                        {
                            // Setting the flag false does not lower FillingExpanded, since another
                            // row of the same group may already have raised it.
                            FillingDroppedFractured = false;
                        }
                        break;

                    case DeviationPropEnum.FILLING_HYPERSENSIBILITY_PERCUSSION:
                        if (item["PropValue"].Equals(true))
                        {
                            FillingHypersensibilityPercussion = true;
                            FillingExpanded = true;
                        }
                        else
                        {
                            FillingHypersensibilityPercussion = false;
                        }
                        break;

                    case DeviationPropEnum.FILLING_GRINDING:
                        if (item["PropValue"].Equals(true))
                        {
                            FillingGrinding = true;
                            FillingExpanded = true;
                        }
                        else
                        {
                            FillingGrinding = false;
                        }
                        break;

                    case DeviationPropEnum.FILLING_REMAKE:
                        if (item["PropValue"].Equals(true))
                        {
                            FillingRemake = true;
                            FillingExpanded = true;
                        }
                        else
                        {
                            FillingRemake = false;
                        }
                        break;

                    // Prosthetics rows follow the same shape as the filling ones: a true row sets
                    // its flag and opens the group.
                    case DeviationPropEnum.PROSTHETICS_IMPRESSION:
                        if (item["PropValue"].Equals(true))
                        {
                            ProstheticsImpression = true;
                            ProstheticsExpanded = true;
                        }
                        else
                        {
                            ProstheticsImpression = false;
                        }
                        break;

                    case DeviationPropEnum.PROSTHETICS_SCAN:
                        if (item["PropValue"].Equals(true))
                        {
                            ProstheticsScan = true;
                            ProstheticsExpanded = true;
                        }
                        else
                        {
                            ProstheticsScan = false;
                        }
                        break;

                    case DeviationPropEnum.PROSTHETICS_FRACTURE:
                        if (item["PropValue"].Equals(true))
                        {
                            ProstheticsFracture = true;
                            ProstheticsExpanded = true;
                        }
                        else
                        {
                            ProstheticsFracture = false;
                        }
                        break;

                    case DeviationPropEnum.PROSTHETICS_HYPERSENSIBILITY_PERCUSSION:
                        if (item["PropValue"].Equals(true))
                        {
                            ProstheticsHypersensibilityPercussion = true;
                            ProstheticsExpanded = true;
                        }
                        else
                        {
                            ProstheticsHypersensibilityPercussion = false;
                        }
                        break;

                    case DeviationPropEnum.PROSTHETICS_DELIVERY_DENTAL_LAB:
                        if (item["PropValue"].Equals(true))
                        {
                            ProstheticsDeliveryDentalLab = true;
                            ProstheticsExpanded = true;
                        }
                        else
                        {
                            ProstheticsDeliveryDentalLab = false;
                        }
                        break;

                    case DeviationPropEnum.PROSTHETICS_FITTING:
                        if (item["PropValue"].Equals(true))
                        {
                            ProstheticsFitting = true;
                            ProstheticsExpanded = true;
                        }
                        else
                        {
                            ProstheticsFitting = false;
                        }
                        break;

                    case DeviationPropEnum.PROSTHETICS_PROVISORIUM:
                        if (item["PropValue"].Equals(true))
                        {
                            ProstheticsProvisorium = true;
                            ProstheticsExpanded = true;
                        }
                        else
                        {
                            ProstheticsProvisorium = false;
                        }
                        break;

                    // Endodontics rows map one to one onto their properties in the same way.
                    case DeviationPropEnum.ENDODONTICS_INSTRUMENT_FRACTURE:
                        if (item["PropValue"].Equals(true))
                        {
                            EndodonticsInstrumentFracture = true;
                            EndodonticsExpanded = true;
                        }
                        else
                        {
                            EndodonticsInstrumentFracture = false;
                        }
                        break;

                    case DeviationPropEnum.ENDODONTICS_PERFORATION:
                        if (item["PropValue"].Equals(true))
                        {
                            EndodonticsPerforation = true;
                            EndodonticsExpanded = true;
                        }
                        else
                        {
                            EndodonticsPerforation = false;
                        }
                        break;

                    case DeviationPropEnum.ENDODONTICS_CROWN_ROOT_FRACTURE:
                        if (item["PropValue"].Equals(true))
                        {
                            EndodonticsCrownRootFracture = true;
                            EndodonticsExpanded = true;
                        }
                        else
                        {
                            EndodonticsCrownRootFracture = false;
                        }
                        break;

                    case DeviationPropEnum.ENDODONTICS_PROVISORIUM_DISLODGED:
                        if (item["PropValue"].Equals(true))
                        {
                            EndodonticsProvisoriumDislodged = true;
                            EndodonticsExpanded = true;
                        }
                        else
                        {
                            EndodonticsProvisoriumDislodged = false;
                        }
                        break;

                    case DeviationPropEnum.ENDODONTICS_SHORT_ROOTFILLING:
                        if (item["PropValue"].Equals(true))
                        {
                            EndodonticsShortRootfilling = true;
                            EndodonticsExpanded = true;
                        }
                        else
                        {
                            EndodonticsShortRootfilling = false;
                        }
                        break;

                    case DeviationPropEnum.ENDODONTICS_ROOT_FILLING_EXCESS:
                        if (item["PropValue"].Equals(true))
                        {
                            EndodonticsRootFillingExcess = true;
                            EndodonticsExpanded = true;
                        }
                        else
                        {
                            EndodonticsRootFillingExcess = false;
                        }
                        break;

                    case DeviationPropEnum.ENDODONTICS_SYMPTOMATIC:
                        if (item["PropValue"].Equals(true))
                        {
                            EndodonticsSymptomatic = true;
                            EndodonticsExpanded = true;
                        }
                        else
                        {
                            EndodonticsSymptomatic = false;
                        }
                        break;

                    // Surgery has only two codes besides SURGERY_OTHER.
                    case DeviationPropEnum.SURGERY_POST_OP_SYMPTOM:
                        if (item["PropValue"].Equals(true))
                        {
                            SurgeryPostOpSymptom = true;
                            SurgeryExpanded = true;
                        }
                        else
                        {
                            SurgeryPostOpSymptom = false;
                        }
                        break;

                    case DeviationPropEnum.SURGERY_PARESTHESIA:
                        if (item["PropValue"].Equals(true))
                        {
                            SurgeryParesthesia = true;
                            SurgeryExpanded = true;
                        }
                        else
                        {
                            SurgeryParesthesia = false;
                        }
                        break;

                    // X-ray codes map onto properties with different casing (XRayIO, XRayOPG,
                    // XRayCBCT).
                    case DeviationPropEnum.XRAY_LOST_RADIOGRAPH:
                        if (item["PropValue"].Equals(true))
                        {
                            XRayLostRadiograph = true;
                            XRayExpanded = true;
                        }
                        else
                        {
                            XRayLostRadiograph = false;
                        }
                        break;

                    case DeviationPropEnum.XRAY_IO:
                        if (item["PropValue"].Equals(true))
                        {
                            XRayIO = true;
                            XRayExpanded = true;
                        }
                        else
                        {
                            XRayIO = false;
                        }
                        break;

                    case DeviationPropEnum.XRAY_OPG:
                        if (item["PropValue"].Equals(true))
                        {
                            XRayOPG = true;
                            XRayExpanded = true;
                        }
                        else
                        {
                            XRayOPG = false;
                        }
                        break;

                    case DeviationPropEnum.XRAY_CBCT:
                        if (item["PropValue"].Equals(true))
                        {
                            XRayCBCT = true;
                            XRayExpanded = true;
                        }
                        else
                        {
                            XRayCBCT = false;
                        }
                        break;

                    case DeviationPropEnum.ORTHODONTICS_CARIES:
                        if (item["PropValue"].Equals(true))
                        {
                            OrthodonticsCaries = true;
                            OrthodonticsExpanded = true;
                        }
                        else
                        {
                            OrthodonticsCaries = false;
                        }
                        break;

                    case DeviationPropEnum.ORTHODONTICS_PULPA_NECROSIS:
                        if (item["PropValue"].Equals(true))
                        {
                            OrthodonticsPulpaNecrosis = true;
                            OrthodonticsExpanded = true;
                        }
                        else
                        {
                            OrthodonticsPulpaNecrosis = false;
                        }
                        break;

                    case DeviationPropEnum.ORTHODONTICS_ROOT_RESORPTION:
                        if (item["PropValue"].Equals(true))
                        {
                            OrthodonticsRootResorption = true;
                            OrthodonticsExpanded = true;
                        }
                        else
                        {
                            OrthodonticsRootResorption = false;
                        }
                        break;

                    // Pedodontics is a single code that both sets its flag and opens its group.
                    case DeviationPropEnum.PEDODONTICS:
                        if (item["PropValue"].Equals(true))
                        {
                            Pedodontics = true;
                            PedodonticsExpanded = true;
                        }
                        else
                        {
                            Pedodontics = false;
                        }
                        break;

                    // IT rows map onto the three IT flags and open ITExpanded when true.
                    case DeviationPropEnum.IT_BACK_UP:
                        if (item["PropValue"].Equals(true))
                        {
                            ITBackUp = true;
                            ITExpanded = true;
                        }
                        else
                        {
                            ITBackUp = false;
                        }
                        break;

                    case DeviationPropEnum.IT_INFRINGEMENT_PRIVACY:
                        if (item["PropValue"].Equals(true))
                        {
                            ITInfringementPrivacy = true;
                            ITExpanded = true;
                        }
                        else
                        {
                            ITInfringementPrivacy = false;
                        }
                        break;

                    case DeviationPropEnum.IT_SYSTEM_OUT_OF_ORDER:
                        if (item["PropValue"].Equals(true))
                        {
                            ITSystemOutOfOrder = true;
                            ITExpanded = true;
                        }
                        else
                        {
                            ITSystemOutOfOrder = false;
                        }
                        break;

                    // Customer-care rows map onto the four customer-care flags in the same way.
                    case DeviationPropEnum.CUSTOMERCARE_NEW:
                        if (item["PropValue"].Equals(true))
                        {
                            CustomerCareNew = true;
                            CustomerCareExpanded = true;
                        }
                        else
                        {
                            CustomerCareNew = false;
                        }
                        break;

                    case DeviationPropEnum.CUSTOMERCARE_AUDIT:
                        if (item["PropValue"].Equals(true))
                        {
                            CustomerCareAudit = true;
                            CustomerCareExpanded = true;
                        }
                        else
                        {
                            CustomerCareAudit = false;
                        }
                        break;

                    case DeviationPropEnum.CUSTOMERCARE_CALCULATIONS:
                        if (item["PropValue"].Equals(true))
                        {
                            CustomerCareCalculations = true;
                            CustomerCareExpanded = true;
                        }
                        else
                        {
                            CustomerCareCalculations = false;
                        }
                        break;

                    case DeviationPropEnum.CUSTOMERCARE_DISSATISFACTION:
                        if (item["PropValue"].Equals(true))
                        {
                            CustomerCareDissatisfaction = true;
                            CustomerCareExpanded = true;
                        }
                        else
                        {
                            CustomerCareDissatisfaction = false;
                        }
                        break;

                    // Other-text codes load their text only when PropValue is true; otherwise the
                    // text keeps its current value, empty by default. A DBNull PropText becomes an
                    // empty string through ToString.
                    case DeviationPropEnum.FILLING_OTHER:
                        if (item["PropValue"].Equals(true))
                        {
                            FillingOtherText = item["PropText"].ToString();
                            FillingExpanded = true;
                        }
                        break;

                    case DeviationPropEnum.PROSTHETICS_OTHER:
                        if (item["PropValue"].Equals(true))
                        {
                            ProstheticsOtherText = item["PropText"].ToString();
                            ProstheticsExpanded = true;
                        }
                        break;

                    case DeviationPropEnum.ENDODONTICS_OTHER:
                        if (item["PropValue"].Equals(true))
                        {
                            EndodonticsOtherText = item["PropText"].ToString();
                            EndodonticsExpanded = true;
                        }
                        break;

                    case DeviationPropEnum.SURGERY_OTHER:
                        if (item["PropValue"].Equals(true))
                        {
                            SurgeryOtherText = item["PropText"].ToString();
                            SurgeryExpanded = true;
                        }
                        break;

                    case DeviationPropEnum.XRAY_OTHER:
                        if (item["PropValue"].Equals(true))
                        {
                            XRayOtherText = item["PropText"].ToString();
                            XRayExpanded = true;
                        }
                        break;

                    case DeviationPropEnum.ORTHODONTICS_OTHER:
                        if (item["PropValue"].Equals(true))
                        {
                            OrthodonticsOtherText = item["PropText"].ToString();
                            OrthodonticsExpanded = true;
                        }
                        break;

                    case DeviationPropEnum.PEDODONTICS_OTHER:
                        if (item["PropValue"].Equals(true))
                        {
                            PedodonticsOtherText = item["PropText"].ToString();
                            PedodonticsExpanded = true;
                        }
                        break;

                    case DeviationPropEnum.IT_OTHER:
                        if (item["PropValue"].Equals(true))
                        {
                            ITOtherText = item["PropText"].ToString();
                            ITExpanded = true;
                        }
                        break;

                    // Last case of the switch; any code after this one in the enum is skipped
                    // silently.
                    case DeviationPropEnum.CUSTOMERCARE_OTHER:
                        if (item["PropValue"].Equals(true))
                        {
                            CustomerCareOtherText = item["PropText"].ToString();
                            CustomerCareExpanded = true;
                        }
                        break;
                }
            }

            // Note is read from table index 0, which must be the Deviation header table, and a
            // DBNull becomes an empty string. Assigning through Other while _loading is still true
            // keeps it from writing back or marking Changed.
            Other = _deviationData.Tables[0].Rows[0]["Note"].ToString();
            // Cleared only here, so setter calls made after loading write back to the DataSet
            // again.
            _loading = false;
        }

        /// <summary>
        /// Recomputes every group's Expanded property from the current values: true if any flag in
        /// the group is set or its other-text is not empty, otherwise false. This also settles the
        /// Expanded properties that SetCheckBoxes raised. Example: if only XRayOPG is true,
        /// XRayExpanded becomes true and all other groups become false.
        /// </summary>
        private void SetStartingValues()
        {
            //FILLING
            if (FillingDroppedFractured == true || FillingGrinding == true
                || FillingHypersensibilityPercussion == true || FillingRemake == true || FillingOtherText != "")
            {
                // The filling group opens on any of its four flags or a non-empty
                // FillingOtherText.
                FillingExpanded = true;
            }
            else
            {
                FillingExpanded = false;
            }

            //PROSTHETICS
            if (ProstheticsDeliveryDentalLab == true || ProstheticsFitting == true
                || ProstheticsFracture == true || ProstheticsHypersensibilityPercussion == true
                || ProstheticsImpression == true || ProstheticsProvisorium == true || ProstheticsScan == true
                || ProstheticsOtherText != "")
            {
                // The prosthetics group opens on any of its seven flags or its text.
                ProstheticsExpanded = true;
            }
            else
            {
                ProstheticsExpanded = false;
            }

            //ENDODONTICS
            if (EndodonticsCrownRootFracture || EndodonticsInstrumentFracture
                || EndodonticsPerforation || EndodonticsProvisoriumDislodged
                || EndodonticsRootFillingExcess || EndodonticsShortRootfilling
                || EndodonticsSymptomatic || EndodonticsOtherText != "")
            {
                // The endodontics group opens on any of its seven flags or its text.
                EndodonticsExpanded = true;
            }
            else
            {
                EndodonticsExpanded = false;
            }

            //SURGERY
            if (SurgeryParesthesia || SurgeryPostOpSymptom || SurgeryOtherText != "")
            {
                // The surgery group opens on either of its two flags or its text.
                SurgeryExpanded = true;
            }
            else
            {
                SurgeryExpanded = false;
            }

            //XRAY
            if (XRayCBCT || XRayIO || XRayLostRadiograph || XRayOPG || XRayOtherText != "")
            {
                // The x-ray group opens on any of its four flags or its text.
                XRayExpanded = true;
            }
            else
            {
                XRayExpanded = false;
            }

            //ORTHODONTICS
            if (OrthodonticsCaries || OrthodonticsPulpaNecrosis || OrthodonticsRootResorption
                || OrthodonticsOtherText != "")
            {
                // The orthodontics group opens on any of its three flags or its text.
                OrthodonticsExpanded = true;
            }
            else
            {
                OrthodonticsExpanded = false;
            }

            //PEDODONTICS
            if (Pedodontics || PedodonticsOtherText != "")
            {
                // The pedodontics group opens on its single flag or its text.
                PedodonticsExpanded = true;
            }
            else
            {
                PedodonticsExpanded = false;
            }

            //IT
            if (ITBackUp || ITInfringementPrivacy || ITSystemOutOfOrder || ITOtherText != "")
            {
                // The IT group opens on any of its three flags or its text.
                ITExpanded = true;
            }
            else
            {
                ITExpanded = false;
            }

            //CUSTOMERCARE
            if (CustomerCareAudit || CustomerCareCalculations || CustomerCareDissatisfaction || CustomerCareNew
                || CustomerCareOtherText != "")
            {
                // The customer-care group opens on any of its four flags or its text.
                CustomerCareExpanded = true;
            }
            else
            {
                CustomerCareExpanded = false;
            }
        }

        #endregion

        #region Private Variables

        /// <summary>
        /// The text backing fields start empty, so SetStartingValues sees an unset group text as
        /// empty. Loading assigns ToString results, and ToString of a DBNull is an empty string as
        /// well.
        /// </summary>
        private string _fillingOtherText = "";
        private string _prostheticsOtherText = "";
        private string _endodonticsOtherText = "";
        private string _surgeryOtherText = "";
        private string _xRayOtherText = "";
        private string _orthodonticsOtherText = "";
        private string _pedodonticsOtherText = "";
        private string _itOtherText = "";
        private string _customerCareOtherText = "";

        #endregion
    }
}
