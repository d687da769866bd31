/*
 * A search form for listing patients and other actor types. Its filter controls are check boxes,
 * date ranges, list boxes and combo boxes, and the results go into an UltraGrid. The constructor
 * first loads the school data set from the main web service. It then builds the controls and fills
 * every selection list through Initialize, before translation and permissions are applied. Two
 * checked combo boxes, for queue category and level, follow one shared rule: item 0 ("None") and
 * item 1 ("All") exclude the concrete entries from index 2 on. Ticking the ended-in-period filter
 * switches the Active filter off and locks it, remembering the state it had. On load, an MDI child
 * fills the client rectangle it was given.
 */
#region Using

using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Data.SqlClient;
using System.Drawing;
using System.Runtime.InteropServices;
using System.Runtime.Remoting.Messaging;
using System.Windows.Forms;

using Infragistics.Win;
using Infragistics.Win.UltraWinGrid;
using Rallavik.DentalInfoIntegration.Server;
using OPUS.Main.Properties;
using OPUS.PayTerminals;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Controllers;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.UI.Main;
using System.Linq;
using log4net;


using Microsoft.VisualBasic;
using System.Security.Cryptography.X509Certificates;
using EnumActorType = OPUS.Data.Main.ActorType;

#endregion
namespace OPUS.Main
{
    public partial class frmArchiveList : frmBase
    {
        #region Private attributes

        #region Constant

        /// <summary>
        /// Read once from the global application object when the form is created, so it holds the
        /// module set that existed at that moment.
        /// </summary>
        private OpusModulesKASTAS _appModules = OpusGlobal.Instance().App.Modules;

        /// <summary>
        /// Evaluated once at construction; a later change in the global state is not seen by this
        /// field.
        /// </summary>
        private bool _isNorwayPublicSector = OpusGlobal.Instance().IsNorwayPublicSector();

        #endregion

        #region Variable

        private DataSet _dsSearchResult;
        private bool _initGrid;
        private int _menuIndex;
        /// <summary>
        /// Set to true while Initialize adds the actor entries to cboActor, and back to false just
        /// before SelectedIndex is set to 0. That first selection therefore happens with the flag
        /// already cleared.
        /// </summary>
        private bool _loadingData;
        private bool _progressBarMaxSet;
        private bool _selectedConsentToMarketing;
        /// <summary>
        /// Given to the constructor and copied into chkRecallProvider.Checked on every Load.
        /// </summary>
        private bool _autoRecall;
        /// <summary>
        /// Filled in the constructor before InitializeComponent runs, so the school data is there
        /// before any control is built.
        /// </summary>
        private DataSet _dsSchool;
        private int _noOfPatients;
        private int _lastActorID;
        private int _noOfRecalls;
        /// <summary>
        /// Client area the form fills when it is shown as an MDI child; only Width and Height are
        /// used.
        /// </summary>
        private Rectangle _rectangleClient;
        private int _lastSearchedActorID;
        /// <summary>
        /// Saves chkActive's state while the ended-in-period filter forces it off, so it can be
        /// restored later. Until first assigned it holds default(CheckState), which is Unchecked.
        /// </summary>
        private CheckState _lastchkActiveState;
        private DataSet _dsSTBPatientGroups;

        #endregion

        public bool IsStartedFromElderix;
        #endregion

        #region Controls

        protected internal OPUS.UI.General.OpusGroupBox grpGeneral;
        protected internal OPUS.UI.General.OpusCheckBox chkSSN;
        protected internal OPUS.UI.General.OpusCheckBox chkRelative;
        protected internal OPUS.UI.General.OpusCheckBox chkTel;
        protected internal OPUS.UI.General.OpusCheckBox chkAddress;
        protected internal OPUS.UI.General.OpusCheckBox chkRecallData;
        protected internal OPUS.UI.General.OpusCheckBox chkRecallNotes;
        protected internal OPUS.UI.General.OpusGroupBox grpSelection;
        protected internal OPUS.UI.General.OpusGroupBox grpSortBy;
        protected internal OPUS.UI.General.OpusListBox lstPatientCat;
        protected internal OPUS.UI.General.OpusLabel lblPatientCat;
        protected internal OPUS.UI.General.OpusButton cmdAddCat;
        protected internal OPUS.UI.General.OpusButton cmdDeleteCat;
        protected internal OPUS.UI.General.OpusRadioButton optLastName;
        protected internal OPUS.UI.General.OpusRadioButton optCustNo;
        protected internal OPUS.UI.General.OpusButton cmdReset;
        protected internal OPUS.UI.General.OpusButton cmdChoose;
        protected internal OPUS.UI.General.OpusButton cmdClose;
        protected internal OPUS.UI.General.OpusPanel panelCheckboxes;
        protected internal OPUS.UI.General.OpusCheckBox chkDeceased;
        protected internal OPUS.UI.General.OpusCheckBox chkWithoutRecall;
        protected internal OPUS.UI.General.OpusCheckBox chkAssignedprovider;
        protected internal OPUS.UI.General.OpusCheckBox chkOrthoTreat;
        protected internal OPUS.UI.General.OpusCheckBox chkRegNo;
        protected internal OPUS.UI.General.OpusCheckBox chkMoved;
        protected internal OPUS.UI.General.OpusCheckBox chkQuitted;
        protected internal OPUS.UI.General.OpusCheckBox chkPatientCall;
        protected internal OPUS.UI.General.OpusGroupBox grpDates;
        protected internal OPUS.UI.General.OpusDateTimePicker dtmOralHealthTo;
        protected internal OPUS.UI.General.OpusDateTimePicker dtmOralHealthFrom;
        protected internal OPUS.UI.General.OpusCheckBox chkOralHealth;
        protected internal OPUS.UI.General.OpusDateTimePicker dtmDateOfBirthTo;
        protected internal OPUS.UI.General.OpusDateTimePicker dtmDateOfBirthFrom;
        protected internal OPUS.UI.General.OpusCheckBox chkDateOfBirth;
        protected internal OPUS.UI.General.OpusDateTimePicker dtmRegTo;
        protected internal OPUS.UI.General.OpusDateTimePicker dtmRegFrom;
        protected internal OPUS.UI.General.OpusCheckBox chkReg;
        protected internal OPUS.UI.General.OpusDateTimePicker dtmRecallProvTo;
        protected internal OPUS.UI.General.OpusDateTimePicker dtmRecallProvFrom;
        protected internal OPUS.UI.General.OpusLabel lblNoOfCaption;
        protected internal OPUS.UI.General.OpusLabel lblNoOf;
        private OPUS.UI.General.OpusLabel lblUnverifiedGuardians;
        protected internal OPUS.UI.General.OpusCheckBox chkRegWithoutNo;
        protected internal OPUS.UI.General.OpusDateTimePicker dtmNextAppointment;
        protected internal OPUS.UI.General.OpusCheckBox chkNextAppointment;
        protected internal OPUS.UI.General.OpusButton cmdMail;
        protected internal OPUS.UI.General.OpusButton cmdChangeProvider;
        protected internal OPUS.UI.General.OpusButton cmdMergeAddress;
        protected internal OPUS.UI.General.OpusButton cmdRecall;
        protected internal OPUS.UI.General.OpusButton cmdPrint;
        protected internal OPUS.UI.General.OpusDateTimePicker dtmRetentionTo;
        protected internal OPUS.UI.General.OpusCheckBox chkRetention;
        protected internal OPUS.UI.General.OpusContextMenu mnuGrid;
        protected internal OPUS.UI.General.OpusCheckBox chkActiveOrtho;
        protected internal Infragistics.Win.UltraWinGrid.UltraGrid gridList;
        protected internal System.Windows.Forms.MenuItem mnuRemove;
        protected internal OPUS.UI.General.OpusComboBox cboActor;
        protected internal System.Windows.Forms.SplitContainer splitContainer1;
        protected internal System.Windows.Forms.MenuItem mnuMoveFrom;
        protected internal System.Windows.Forms.MenuItem mnuMoveTo;
        protected internal OPUS.UI.General.OpusButton cmdChangeRecProvider;
        protected internal OPUS.UI.General.OpusGroupBox grpCPTG;
        protected internal OPUS.UI.General.OpusCheckBox chkGeneral;
        protected internal OPUS.UI.General.OpusCheckBox chkPeriodontitis;
        protected internal OPUS.UI.General.OpusCheckBox chkCaries;
        protected internal OPUS.UI.General.OpusCheckBox chkTechnical;
        protected internal OPUS.UI.General.OpusComboBox cboGeneral;
        protected internal OPUS.UI.General.OpusComboBox cboTechnical;
        protected internal OPUS.UI.General.OpusComboBox cboPeriodontitis;
        protected internal OPUS.UI.General.OpusComboBox cboCaries;
        protected internal OPUS.UI.General.OpusCheckBox chkCPTG;
        protected internal OPUS.UI.General.OpusButton cmdDeleteSchool;
        protected internal OPUS.UI.General.OpusButton cmdAddSchool;
        protected internal OPUS.UI.General.OpusLabel lblSchool;
        protected internal OPUS.UI.General.OpusListBox lstSchool;
        protected internal OPUS.UI.General.OpusButton cmdDeleteMunicipality;
        protected internal OPUS.UI.General.OpusButton cmdAddMunicipality;
        protected internal OPUS.UI.General.OpusLabel lblMunicipality;
        protected internal OPUS.UI.General.OpusListBox lstMunicipality;
        protected internal OPUS.UI.General.OpusCheckBox chkHealthgroup;
        protected internal OPUS.UI.General.OpusCheckBox chkSchool;
        protected internal OPUS.UI.General.OpusLabel lblClass;
        protected internal OPUS.UI.General.OpusTextBox txtClass;
        protected internal OPUS.UI.General.OpusLabel lblYear;
        protected internal OPUS.UI.General.OpusComboBox cboYear;
        protected internal OPUS.UI.General.OpusComboBox cboHealthGroup;
        protected internal OPUS.UI.General.OpusLabel lblHealthGroup;
        protected internal OPUS.UI.General.OpusCheckBox chkUnsigned;
        protected internal OPUS.UI.General.OpusCheckBox chkSubscription;
        protected internal System.Windows.Forms.Label label1;
        protected internal System.Windows.Forms.Label label4;
        protected internal System.Windows.Forms.Label label3;
        protected internal System.Windows.Forms.Label label2;
        protected internal System.Windows.Forms.ProgressBar progressBar;
        protected internal OPUS.UI.General.OpusLabel lblNoOfRecall;
        protected internal OPUS.UI.General.OpusLabel lblNoOfRecallsCaption;
        protected internal OPUS.UI.General.OpusDateTimePicker dtmActiveOrthoTo;
        protected internal OPUS.UI.General.OpusContextMenu mnuPrint;
        private System.Windows.Forms.MenuItem mnuDLetter;
        private System.Windows.Forms.MenuItem mnuGeneralPrint;
        private System.Windows.Forms.MenuItem mnuRecallReminder;
        protected internal OPUS.UI.General.OpusButton cmdSMS;
        protected internal OPUS.UI.General.OpusLabel lblMinutes;
        protected internal OPUS.UI.General.OpusTextBox txtMinutes;
        private OPUS.UI.General.OpusButton cmdExport;
        protected internal OPUS.UI.General.OpusCheckBox chkActiveSpecDentist;
        protected internal OPUS.UI.General.OpusCheckBox chkActive;
        protected internal OPUS.UI.General.OpusButton cmdEXL;
        private OPUS.UI.General.OpusGroupBox grpAbonnemangsRisk;
        private OPUS.UI.General.OpusCheckBox chkAbonnemangsRisk;
        private OPUS.UI.General.OpusComboBox cboAbRisk;
        private System.Windows.Forms.MenuItem mnuDocSystem;
        private System.Windows.Forms.MenuItem mnuDocSystemEdit;
        protected internal System.Windows.Forms.Label label5;
        protected internal OPUS.UI.General.OpusDateTimePicker dtmEndedInPeriodEnd;
        protected internal OPUS.UI.General.OpusDateTimePicker dtmEndedInPeriodStart;
        protected internal OPUS.UI.General.OpusCheckBox chkEndedInPeriod;
        private OPUS.UI.General.OpusComboBox cboRecallProvider;
        protected internal OPUS.UI.General.OpusCheckBox chkRecallProvider;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
        protected internal OPUS.UI.General.OpusCheckBox chkLastExamBW;
        protected internal OPUS.UI.General.OpusCheckBox chkOccupation;
        protected internal OPUS.UI.General.OpusCheckBox chkShowDateOfBirth;
        protected internal System.Windows.Forms.Label label6;
        protected internal OPUS.UI.General.OpusDateTimePicker dtmPatientCategoryTo;
        protected internal OPUS.UI.General.OpusDateTimePicker dtmPatientCategoryFrom;
        protected internal OPUS.UI.General.OpusCheckBox chkPatientCategory;
        protected internal OPUS.UI.General.OpusGroupBox grpQueues;
        protected internal OPUS.UI.General.OpusCheckBox chkQueue;
        protected internal OPUS.UI.General.OpusCheckBox chkLevel;
        /// <summary>
        /// Index 0 is "None", index 1 is "All", and indexes 2 and up are concrete queue categories;
        /// cboCheckedQueue_ItemCheck keeps these exclusive.
        /// </summary>
        private OPUS.UI.General.OpusCheckedComboBox cboCheckedQueue;
        /// <summary>
        /// Same layout as cboCheckedQueue: "None", then "All", then levels shown as "1" to "5" at
        /// indexes 2 to 6.
        /// </summary>
        private OPUS.UI.General.OpusCheckedComboBox cboCheckedLevel;
        protected internal OPUS.UI.General.OpusCheckBox chkAssignedBusiness;
        protected internal OPUS.UI.General.OpusButton cmdDeleteHome;
        protected internal OPUS.UI.General.OpusButton cmdAddHome;
        protected internal OPUS.UI.General.OpusLabel lblHome;
        protected internal OPUS.UI.General.OpusListBox lstHome;
        protected internal OPUS.UI.General.OpusComboBox cboConnectedCounties;
        protected internal OPUS.UI.General.OpusCheckBox chkHome;
        private OPUS.UI.General.OpusCheckBox chkConnectedCounties;
        protected internal OPUS.UI.General.OpusCheckBox chkOrgNo;
        protected internal OPUS.UI.General.OpusCheckBox chkSTBPatientGroup;
        protected internal OPUS.UI.General.OpusCheckBox chkSTB;
        private OPUS.UI.General.OpusComboBox comboBookingModel;
        private OPUS.UI.General.OpusCheckBox chkDemandBookingmodel;
        private OPUS.UI.General.OpusGroupBox grpBookingModel;
        protected internal OPUS.UI.General.OpusCheckBox chkConsentToMarketing;
        protected internal OPUS.UI.General.OpusCheckBox chkSIO;
        private System.ComponentModel.IContainer components;
        private OPUS.UI.General.OpusContextMenu mnuSMS;
        private System.Windows.Forms.MenuItem mnuGeneralSMS;
        private System.Windows.Forms.MenuItem mnuMarketingSMS;
        protected internal OPUS.UI.General.OpusCheckBox chkExcludeSelfCallers;
        protected internal OPUS.UI.General.OpusComboBox cboAddressProtection;
        private OPUS.UI.General.OpusCheckBox chkAddressProtection;
        protected internal OPUS.UI.General.OpusCheckBox chkExcludeAppointment;
        private OPUS.UI.General.OpusComboBox cboNextAppointmentType;

        #endregion

        #region Events

        /// <summary>
        /// The constructor subscribes these three events to the delete handlers for category,
        /// municipality and school. Raising one runs the same code as the matching delete button.
        /// </summary>
        public event EventHandler DeSelectCat;
        public event EventHandler DeSelectMunicipality;
        public event EventHandler DeSelectSchool;
        public event EventHandler ChooseRecallData;
        public event EventHandler Remove_Click;
        public event EventHandler MoveFrom_Click;
        public event EventHandler MoveTo_Click;

        #endregion

        #region General Layout Methods

        /// <summary>
        /// The order matters. School data is fetched first. InitializeComponent creates the
        /// controls that Initialize then fills. Translate and SetPermissions run on the filled
        /// controls. The visibility settings after that are the last ones made in the constructor.
        /// </summary>
        public frmArchiveList(bool autoRecall, Rectangle rectangleClient)
        {
            OpusGlobal opg = OpusGlobal.Instance();

            _rectangleClient = rectangleClient;
            _autoRecall = autoRecall;
            // A double click on a chosen category, municipality or school takes it out, as its "-" button does.
            DeSelectCat += cmdDeleteCat_Click;
            DeSelectMunicipality += cmdDeleteMunicipality_Click;
            DeSelectSchool += cmdDeleteSchool_Click;

            PerformanceLogger.Instance.LogPerformance("frmArchiveList GetSchoolsWithMunicipality", "Start", ".ctor");
            // A synchronous web service call, so creating the form waits until the school list has
            // come back.
            _dsSchool = opg.MainWebService.GetSchoolsWithMunicipality();

            // This Start entry and the End entry at the close of the constructor bracket the whole
            // control setup in the performance log.
            PerformanceLogger.Instance.LogPerformance("frmArchiveList Initialization", "Start", ".ctor");
            InitializeComponent();
            Initialize();
            Translate();
            SetPermissions();

            // The letter menu entry is shown only in accounting programs; in other programs it
            // keeps the visibility it was given earlier.
            if(opg.App.MajorType == MajorApplicationType.AccountingProgram)
            {
                mnuDLetter.Visible = true;
            }

            this.cmdExport.Visible = true;
            
            // Hidden in every case, whatever the designer or SetPermissions set before.
            chkOrgNo.Visible = false;

            cmdExport.Visible = true;

            // Subscribed only after Initialize has filled both lists and checked "None". The
            // SetItemChecked(0, true) calls in the fill methods therefore run without these
            // exclusivity handlers.
            cboCheckedQueue.ItemCheck += cboCheckedQueue_ItemCheck;
            cboCheckedLevel.ItemCheck += cboCheckedLevel_ItemCheck;
            PerformanceLogger.Instance.LogPerformance("frmArchiveList Initialization", "End", ".ctor");
        }

        /// <summary>
        /// Keeps "None" (index 0), "All" (index 1) and the single levels (index 2 and up) mutually
        /// exclusive. Checking None clears everything else. Checking All clears None and every
        /// level. Checking a level clears None and All, so several levels can stay checked
        /// together. Example: levels at indexes 2 and 3 are checked and the user checks All;
        /// SetItemChecked clears index 0 and indexes 2 to 6, and only All remains.
        /// </summary>
        private void cboCheckedLevel_ItemCheck(object sender, ItemCheckEventArgs e)
        {
            if (e.Index == 0 && e.NewValue == CheckState.Checked)
            {
                for (int i=1; i<cboCheckedLevel.Items.Count; i++)
                {
                    cboCheckedLevel.SetItemChecked(i, false);
                }
                
            }
            else if(e.Index == 1 && e.NewValue == CheckState.Checked) //Alle valgt
            {
                cboCheckedLevel.SetItemChecked(0, false);
                for (int i = 2; i < cboCheckedLevel.Items.Count; i++)
                {
                    cboCheckedLevel.SetItemChecked(i, false);
                }
            }
            else if (e.NewValue == CheckState.Checked)
            {
                cboCheckedLevel.SetItemChecked(0, false);
                cboCheckedLevel.SetItemChecked(1, false);
            }
            else
            {
                if (cboCheckedLevel.CheckedItems.Count == 0)
                {
                    cboCheckedLevel.SetItemChecked(0, true);
                }
            }
        }

        /// <summary>
        /// Applies to the queue category list the same None/All/specific rule that
        /// cboCheckedLevel_ItemCheck applies to levels. Here the entries from index 2 on are the
        /// active queue categories.
        /// </summary>
        private void cboCheckedQueue_ItemCheck(object sender, ItemCheckEventArgs e)
        {
            if (e.Index == 0 && e.NewValue == CheckState.Checked)
            {
                for (int i = 1; i < cboCheckedQueue.Items.Count; i++)
                {
                    cboCheckedQueue.SetItemChecked(i, false);
                }

            }
            else if (e.Index == 1 && e.NewValue == CheckState.Checked) //Alle valgt
            {
                cboCheckedQueue.SetItemChecked(0, false);
                for (int i = 2; i < cboCheckedQueue.Items.Count; i++)
                {
                    cboCheckedQueue.SetItemChecked(i, false);
                }
            }
            else if (e.NewValue == CheckState.Checked)
            {
                cboCheckedQueue.SetItemChecked(0, false);
                cboCheckedQueue.SetItemChecked(1, false);
            }
            else
            {
                if (cboCheckedQueue.CheckedItems.Count == 0)
                {
                    cboCheckedQueue.SetItemChecked(0, true);
                }
            }
        }

        //Forbid selecting Actives if isn't ended
        private void chkEndedInPeriod_CheckedChanged(object sender, EventArgs e)
        {
            // Branches on chkActive's current state, not on chkEndedInPeriod's. Example: Active is
            // checked and the user ticks Ended. The state is saved, Active is cleared and
            // disabled. When Ended is unticked, Active is now unchecked, so the else branch
            // restores the saved state and enables Active again.
            if (chkActive.Checked)
            {
                _lastchkActiveState = chkActive.CheckState;
                chkActive.Checked = false;
                chkActive.Enabled = false;
            }
            else
            {
                // Also runs when Active was already unchecked as Ended was ticked. In that case
                // the last saved state is restored, Unchecked if nothing was saved yet, and Active
                // stays enabled.
                chkActive.CheckState = _lastchkActiveState;
                chkActive.Enabled = true;
            }
        }

        /// <summary>
        /// Must run after InitializeComponent, because it fills and configures controls created
        /// there. Its last steps are ResetControls and the date-picker limits.
        /// </summary>
        protected void Initialize()
        {
            _loadingData = true;
            // Each entry pairs the ActorType value, cast to int, with a resource text; the second
            // argument of GetString is the fallback text.
            cboActor.Items.Add(new CboItemOpus((int)EnumActorType.Patient, GetString("ResText_Patient", "Patient")));
            cboActor.Items.Add(new CboItemOpus((int)EnumActorType.Company, GetString("ResText_Company", "Company")));
            cboActor.Items.Add(new CboItemOpus((int)EnumActorType.Speciality, GetString("ResText_Specialist", "Specialist")));
            // Only the Dentist entry's text depends on the minor application type; its ID is the
            // same in both branches.
            if (OpusGlobal.Instance().App.MinorType == MinorApplicationType.DentalProgram)
                cboActor.Items.Add(new CboItemOpus((int)EnumActorType.Dentist, GetString("ResText_DentistDoctor", "Dentist/Doctor")));
            else
                cboActor.Items.Add(new CboItemOpus((int)EnumActorType.Dentist, GetString("ResText_Dentist", "Dentist")));
            cboActor.Items.Add(new CboItemOpus((int)EnumActorType.DentalHygienistCustomer, OPUS.UI.General.Properties.Resources.ResText_DentalHygienistCustomer));
            cboActor.Items.Add(new CboItemOpus((int)EnumActorType.SocialInsuranceOffice, GetString("ResText_SocialInsuranceOffice", "Socialinsuranceoffice")));
            cboActor.Items.Add(new CboItemOpus((int)EnumActorType.SocialService, GetString("ResText_SocialService", "Socialservice")));
            cboActor.Items.Add(new CboItemOpus((int)EnumActorType.Technician, GetString("ResText_Technician", "Technician")));
            cboActor.Items.Add(new CboItemOpus((int)EnumActorType.InsuranceCompany, GetString("ResText_InsuranceCompany", "Insurancecompany")));
            cboActor.Items.Add(new CboItemOpus((int)EnumActorType.County, GetString("ResText_County", "County")));
            cboActor.Items.Add(new CboItemOpus((int)EnumActorType.Home, OPUS.UI.General.Properties.Resources.ResText_ActorType_Home));
            _loadingData = false;


            // Selects the first entry, Patient, before DisplayMember and ValueMember are set.
            cboActor.SelectedIndex = 0;
            cboActor.DisplayMember = "DisplayedName";
            cboActor.ValueMember = "ID";

            FillCboCPTG(cboCaries);
            FillCboCPTG(cboPeriodontitis);
            FillCboCPTG(cboTechnical);
            FillCboCPTG(cboGeneral);
            FillCboYear(cboYear);
            FillCboHealthGroup(cboHealthGroup);
            FillCboRecallProvider(cboRecallProvider);
            FillCboRecallBookingModel(comboBookingModel);
            FillCboNextAppointmentType();

            //Disable BookingModel when demandBooking is unChecked
            comboBookingModel.Enabled = chkDemandBookingmodel.Checked;

            //Not used counties
            cboConnectedCounties.Visible = false;
            chkConnectedCounties.Visible = false;

            // Queue features exist only in the dental program; in every other program the whole
            // queue group box is hidden.
            if (OpusGlobal.Instance().App.MinorType == MinorApplicationType.DentalProgram)
            {

                // Fill in queuecategories
                gridList.DisplayLayout.ValueLists.Add("QueueCategoryList");
                // The grid value list maps a queue category GUID to its name. The first entry maps
                // DBNull to an empty text, so grid rows without a category show a blank cell.
                gridList.DisplayLayout.ValueLists["QueueCategoryList"].ValueListItems.Clear();
                gridList.DisplayLayout.ValueLists["QueueCategoryList"].ValueListItems.Add(DBNull.Value, "");

                foreach (DataRow row in new ScheduleController().GetQueueCategories().Tables[0].Rows)
                {
                    // Boolean.Parse reads the text form of the Active column. Only categories that
                    // parse as true are added to the grid list.
                    if (Boolean.Parse(row["Active"].ToString()))
                    {
                        string name = row["Name"].ToString();
                        gridList.DisplayLayout.ValueLists["QueueCategoryList"].ValueListItems.Add(Guid.Parse(row["QueueCategoryGUID"].ToString()), name);
                    }
                }

                grpQueues.Visible = true;
                // The checked lists are filled here, before the ItemCheck handlers are subscribed
                // in the constructor.
                FillCboCheckedLevel(cboCheckedLevel);
                FillCboCheckedQueue(cboCheckedQueue);
            }
            else
            {
                grpQueues.Visible = false;
            }

            SetSMSVisibility();

            // The address protection filter is shown and filled only with read access to
            // PatientAddressProtection. Without that access this method leaves both controls as
            // they are.
            if (OpusGlobal.Instance().Permission.HasAccess(Entity.PatientAddressProtection, Permission.Read))
            {
                chkAddressProtection.Visible = true;
                cboAddressProtection.Visible = true;
                FillCboAddressProtection();
            }

            //Abonnemangsrisk was never used and has been removed from the UI
            grpAbonnemangsRisk.Visible = false;

            // ResetControls runs before the pickers get their upper limits below.
            ResetControls();
            // Gives each listed picker the same upper date limit. The ended-in-period and
            // patient-category pickers are not changed here.
            dtmNextAppointment.MaxDate = new DateTime(2079, 6, 6);
            dtmActiveOrthoTo.MaxDate = new DateTime(2079, 6, 6);
            dtmRetentionTo.MaxDate = new DateTime(2079, 6, 6);
            dtmOralHealthTo.MaxDate = new DateTime(2079, 6, 6);
            dtmOralHealthFrom.MaxDate = new DateTime(2079, 6, 6);
            dtmDateOfBirthTo.MaxDate = new DateTime(2079, 6, 6);
            dtmDateOfBirthFrom.MaxDate = new DateTime(2079, 6, 6);
            dtmRegTo.MaxDate = new DateTime(2079, 6, 6);
            dtmRegFrom.MaxDate = new DateTime(2079, 6, 6);
            dtmRecallProvTo.MaxDate = new DateTime(2079, 6, 6);
            dtmRecallProvFrom.MaxDate = new DateTime(2079, 6, 6);
        }

        /// <summary>
        /// Four choices whose IDs are AddressProtection values. SelectedIndex -1 leaves none of
        /// them chosen after filling.
        /// </summary>
        private void FillCboAddressProtection()
        {
            var cmbbox = cboAddressProtection;
            cmbbox.Items.Clear();
            cmbbox.Items.Add((new CboItemOpus((int)AddressProtection.PatientsCode6And7, Properties.Resources.frmArchiveList_PatientsCode6and7)));
            cmbbox.Items.Add((new CboItemOpus((int)AddressProtection.PatientsCode7, Properties.Resources.frmArchiveList_PatientsCode7)));
            cmbbox.Items.Add((new CboItemOpus((int)AddressProtection.PatientsCode6, Properties.Resources.frmArchiveList_PatientsCode6)));
            cmbbox.Items.Add((new CboItemOpus((int)AddressProtection.AllPatientInclCode6And7, Properties.Resources.frmArchiveList_AllPatientsInclCode6and7)));
            cmbbox.SelectedIndex = -1;
        }

        /// <summary>
        /// Fill comboBookingModel with the recall booking models
        /// </summary>
        private void FillCboRecallBookingModel(OpusComboBox comboBookingModel)
        {
            // The DataSource is cleared first, because a WinForms combo box does not allow Items
            // to be changed while it is data bound.
            comboBookingModel.DataSource = null;
            comboBookingModel.Items.Clear();
            comboBookingModel.DataSource = OPUS.BusinessLogic.Controllers.ScheduleController.GetRecallBookingModels().Tables["BookingModel"];
            comboBookingModel.DisplayMember = "BookingModelName";
            comboBookingModel.Enabled = true;
        }

        /// <summary>
        /// Adds "None" (ID 0, carrying Guid.Empty) and "All" (ID 1), checks None, then appends
        /// every active category sorted by name. The IDs are numbered from 2 so each ID equals its
        /// list index. Example: three active categories get IDs 2, 3 and 4, which are indexes 2 to
        /// 4.
        /// </summary>
        private void FillCboCheckedQueue(OpusCheckedComboBox cbo)
        {
            DataSet DS = new OPUS.BusinessLogic.Controllers.ScheduleController().GetQueueCategories();

            cbo.Items.Add(new CboItemOpus(0, Guid.Empty, OPUS.UI.General.Properties.Resources.ResText_None));
            cbo.Items.Add(new CboItemOpus(1, OPUS.UI.General.Properties.Resources.ResText_All));
            cbo.SetItemChecked(0, true);


            // DataTable.Select filters on Active = 1 and sorts on Name; inactive categories never
            // reach the list.
            var QueueCategories = DS.Tables[0].Select("Active = 1", "Name");
            int counter = 2;
            foreach (DataRow dr in QueueCategories)
            {
                CboItemOpus itemOpus = new CboItemOpus(counter, new Guid(dr["QueueCategoryGUID"].ToString()), dr["Name"].ToString());
                counter++;

                cbo.Items.Add(itemOpus);
            }

            cbo.DisplayMember = "Name";
            cbo.ValueMember = "QueueCategoryGUID";
        }

        /// <summary>
        /// Rebuilds the level list from scratch: None (ID 0), All (ID 1), then IDs 2 to 6. Each of
        /// these shows its ID minus one, so ID 4 shows "3" and the visible levels run from 1 to 5.
        /// </summary>
        private void FillCboCheckedLevel(OpusCheckedComboBox cbo)
        {
            
            cbo.Items.Clear();
            cbo.Items.Add(new CboItemOpus(0, OPUS.UI.General.Properties.Resources.ResText_None));
            cbo.Items.Add(new CboItemOpus(1, OPUS.UI.General.Properties.Resources.ResText_All));
            cbo.SetItemChecked(0, true);

            // The bound is inclusive, so this adds exactly five level entries.
            for (int i = 2; i <= 6; i++)
            {
                
                cbo.Items.Add(new CboItemOpus(i, (i-1).ToString()));
            }
            cbo.DisplayMember = "DisplayedName";
            cbo.ValueMember = "ID";
        }

        /// <summary>
        /// Builds 12 entries: "(All)" with ID -1, then the values 0 to 10, each shown as its own
        /// number. They are bound to cboAbRisk through DataSource.
        /// </summary>
        private void FillCboAbonnemang()
        {
            List<CboItemOpus> items = new List<CboItemOpus>();

            items.Add(new CboItemOpus(-1, "(" + OPUS.UI.General.Properties.Resources.ResText_All + ")"));

            for (short index = 0; index <= 10; index++)
            {
                items.Add(new CboItemOpus(index, index.ToString()));
            }

            cboAbRisk.DataSource = items;
            cboAbRisk.DisplayMember = "DisplayedName";
            cboAbRisk.ValueMember = "ID";

        }

        /// <summary>
        /// Three fixed choices: All (0), active business (1) and active employee (2). All is
        /// preselected.
        /// </summary>
        private void FillCboNextAppointmentType()
        {
            var cboBox = cboNextAppointmentType;
            cboBox.Items.Clear();
            cboBox.Items.Add(new CboItemOpus(0, OPUS.UI.General.Properties.Resources.ResText_All));
            cboBox.Items.Add(new CboItemOpus(1, OPUS.UI.General.Properties.Resources.ResText_ActiveBusiness));
            cboBox.Items.Add(new CboItemOpus(2, OPUS.UI.General.Properties.Resources.ResText_ActiveEmployee));
            cboBox.DisplayMember = "DisplayedName";
            cboBox.ValueMember = "ID";
            cboBox.SelectedIndex = 0;
        }

        /// <summary>
        /// As an MDI child the form moves to the top left corner and takes the width and height of
        /// the rectangle passed in. ClientSize is then set to that same size, so the final outer
        /// size also includes the form's border and caption.
        /// </summary>
        private void frmArchiveList_Load(object sender, EventArgs e)
        {
            if (IsMdiChild)
            {
                this.Top = 0;
                this.Left = 0;
                this.Width = _rectangleClient.Width;
                this.Height = _rectangleClient.Height;
                this.ClientSize = this.Size;
            }
            // Shown on every load, whatever the designer set.
            chkShowDateOfBirth.Visible = true;
            // Set on Load, after the constructor has finished, so the recall-provider filter
            // starts checked whenever the form was opened with autoRecall true.
            chkRecallProvider.Checked = _autoRecall;
        }
        
        private void cmdClose_Click(object sender, EventArgs e)
        {
            try
            {
                // Any exception raised while the form closes, including one from a closing
                // handler, goes to HandleError instead of escaping the click handler.
                this.Close();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
        #endregion
    }
}
