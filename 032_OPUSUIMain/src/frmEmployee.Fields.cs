/*
 * Declares the instance state of the frmEmployee form, which derives from frmMainActor: its child
 * controls, five numeric group-code constants, the data sets and binding manager it holds, and a
 * set of boolean flags. Apart from the constants, none of these fields has a non-default
 * initializer, so each control, data set and reference starts null and each flag starts false.
 */
using System.Data;
using System.Windows.Forms;

using OPUS.BusinessLogic;
using OPUS.Global;
using Infragistics.Win.UltraWinGrid;
using OPUS.UI.General;

using OPUS.BusinessLogic.Entities;

using DevExpress.XtraEditors.DXErrorProvider;
using OPUS.BusinessLogic.Controllers;
using Newtonsoft.Json;


namespace OPUS.UI.Main
{
    public partial class frmEmployee : frmMainActor
    {
        /// <summary>
        /// Access on the controls below varies between private, public and internal, which decides
        /// whether code outside the class, or outside the assembly, can reach each one.
        /// </summary>
        private OPUS.UI.General.OpusLabel lblTeam;
        private OPUS.UI.General.OpusLabel lblBusiness;
        private OPUS.UI.General.OpusButton cmdBusiness;
        private OPUS.UI.General.OpusButton cmdTeam;
        private OPUS.UI.General.OpusListBox lstBusiness;
        private OPUS.UI.General.OpusGroupBox grpEmployeeNo;
        private OPUS.UI.General.OpusTextBox txtEmployeeNo;
        private OPUS.UI.General.OpusGroupBox groupBox8;
        private OPUS.UI.General.OpusComboBox cboTreatmentlist;
        private OPUS.UI.General.OpusCheckBox chkTreatmentlist;
        private OPUS.UI.General.OpusLabel lblTreatmentlist;
        private OPUS.UI.General.OpusListBox lstTeam;
        private OPUS.UI.General.OpusTextBox txtPrescriptionAuthorizationID;
        private OPUS.UI.General.OpusLabel lblPrescriptionAuthorization;
        private OPUS.UI.General.OpusButton cmdAddGroup;
        private OPUS.UI.General.OpusLabel lblGroup;
        private OPUS.UI.General.OpusListBox lstGroup;
        private OPUS.UI.General.OpusButton cmdRemoveGroup;
        private OPUS.UI.General.OpusLabel lblProviderID;
        private OPUS.UI.General.OpusTextBox txtProviderID;
        private OPUS.UI.General.OpusButton btnFetchHpr;
        /// <summary>
        /// These four buttons are public, so any code holding a frmEmployee reference can reach
        /// them directly.
        /// </summary>
        public OPUS.UI.General.OpusButton cmdClose;
        public OPUS.UI.General.OpusButton cmdUndo;
        public OPUS.UI.General.OpusButton cmdPrint;
        public OPUS.UI.General.OpusButton cmdSave;
        private OPUS.UI.General.OpusButton cmdFirst;
        private OPUS.UI.General.OpusButton cmdLast;
        private OPUS.UI.General.OpusButton cmdPrevious;
        private OPUS.UI.General.OpusButton cmdNext;
        private OPUS.UI.General.OpusCheckBox chkPricelist;
        private OPUS.UI.General.OpusComboBox cboPricelist;
        private OPUS.UI.General.OpusLabel lblPricelist;
        public OPUS.UI.General.OpusGroupBox grpSpeciality;
        /// <summary>
        /// Declared internal, these check boxes are visible to other code in the same assembly but
        /// not beyond it.
        /// </summary>
        internal OPUS.UI.General.OpusCheckBox chkParodontology;
        internal OPUS.UI.General.OpusCheckBox chkPediatricDentistry;
        internal OPUS.UI.General.OpusCheckBox chkCariologyEndodontology;
        internal OPUS.UI.General.OpusCheckBox chkProstheticsStomatognathicPhysiology;
        internal OPUS.UI.General.OpusCheckBox chkOrthodontics;
        internal OPUS.UI.General.OpusCheckBox chkOralSurgery;
        public OPUS.UI.General.OpusCheckBox chkServiceproducer;
        private OPUS.UI.General.OpusLabel lblCountry;
        private OPUS.UI.General.OpusComboBox cboCountry;
        private OPUS.UI.General.OpusTextBox txtSSN2;
        private OPUS.UI.General.OpusLabel lblSSN2;
        internal OPUS.UI.General.OpusCheckBox chkClinicalDentalTreatment;
        private OPUS.UI.General.OpusTextBox txtEmployeeType;
        private OPUS.UI.General.OpusGroupBox grpOptionalEmployeeNo;
        private OPUS.UI.General.OpusTextBox txtOptionalEmployeeNo;
        /// <summary>
        /// Unlike its neighbours, this check box and the group box below use the standard Windows
        /// Forms types rather than the OpusCheckBox and OpusGroupBox wrappers.
        /// </summary>
        private System.Windows.Forms.CheckBox cbUseSpecializedReferencePrice;
        private System.Windows.Forms.GroupBox groupBox1;
        private OPUS.UI.General.OpusLabel lblPreblockmodellist;
        public OPUS.UI.General.OpusCheckBox chkBookingmodellistInternet;
        public OPUS.UI.General.OpusCheckBox chkPreblockmodellist;
        public OPUS.UI.General.OpusCheckBox chkBookingmodellist;
        private OPUS.UI.General.OpusLabel lblBookingmodellistInternet;
        private OPUS.UI.General.OpusLabel lblBookingModellist;
        public OPUS.UI.General.OpusComboBox cboPreblockmodellist;
        public OPUS.UI.General.OpusComboBox cboBookingmodellistInternet;
        public OPUS.UI.General.OpusComboBox cboBookingModellist;
        private OPUS.UI.General.OpusListBox lstEprescriptionUserName;
        private OPUS.UI.General.OpusTextBox txtEPrescriptionUserName;
        private OPUS.UI.General.OpusLabel lblEPrescriptionUserName;
        private OPUS.UI.General.OpusLabel lblBudgetedHourlyRevenue;
        private OPUS.UI.General.OpusTextBox txtBudgetedHourlyRevenue;
        private OPUS.UI.General.OpusCheckBox chkFiIndependentPractitioner;
        private OPUS.UI.General.OpusTextBox txtNationalRegistryId;
        private OPUS.UI.General.OpusLabel lblNationalRegistry;
        /// <summary>
        /// TableLayoutPanel is unqualified and resolves through the System.Windows.Forms using
        /// directive.
        /// </summary>
        private TableLayoutPanel tableLayoutPanel1;
        private OPUS.UI.General.OpusLabel lblHerID;

        /// <summary>
        /// The five group codes run consecutively from 8001 to 8005. As const values they are
        /// compiled into any code that reads them, so changing one means rebuilding that code too.
        /// Only the treatment-list code is private; the other four are public.
        /// </summary>
        private const int TREATMENTLIST_GROUPCODE = 8001;
        public const int PRICELIST_GROUPCODE = 8002;
        public const int BOOKINGMODELLIST_GROUPCODE = 8003;
        public const int BOOKINGMODELLISTINTERNET_GROUPCODE = 8004;
        public const int PREBLOCKMODELLIST_GROUPCODE = 8005;
        /// <summary>
        /// A bool field with no initializer starts false, the same value that
        /// _lstEprescriptionFocus below sets explicitly.
        /// </summary>
        private bool _changedBusinessOrTeam;
        /// <summary>
        /// The data sets are null until assigned; _dsSex alone is declared with the dsSex type
        /// instead of System.Data.DataSet.
        /// </summary>
        private System.Data.DataSet _dsActor;
        private System.Data.DataSet _dsActorGroups;
        private dsSex _dsSex;
        private System.Data.DataSet _dsAddress;
        private System.Data.DataSet _dsMunicipality;
        /// <summary>
        /// Declared as the abstract BindingManagerBase, so it can hold either a CurrencyManager or
        /// a PropertyManager; it stays null until assigned.
        /// </summary>
        private System.Windows.Forms.BindingManagerBase _bindingManager;
        private bool _updatingData;
        private bool _setBusinessOnly;
        private bool _lstEprescriptionFocus = false;

        private bool _hasEconomicTimebookStatisticsLicence;

        /// <summary>
        /// Written with its full namespace, although OPUS.BusinessLogic.Entities is also imported
        /// by a using directive at the top of the file.
        /// </summary>
        private OPUS.BusinessLogic.Entities.HprConfigurationState _hprConfigurationState;
        /// <summary>
        /// Being static, this flag holds one value for the whole application domain, shared by
        /// every frmEmployee instance, and it keeps that value after a form is closed.
        /// </summary>
        private static bool _hprSettingsWarningShown;

        /// <summary>
        /// Starts false like the other flags.
        /// </summary>
        private bool _oldDisconnectTreatmentFromBooking;
    }
}
