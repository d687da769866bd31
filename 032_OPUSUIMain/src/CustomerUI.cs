/*
 * Drives a WinForms customer editor for several customer kinds, chosen by efrmCustomerType, over
 * one "Customer" row held in dsActor and reached through the binding manager bmActor. A
 * constructor fixes the kind, creates frmCustomer, then either adds a blank record or loads one
 * through the main web service; RebindDataSets then attaches controls to row columns. Form events
 * land in handlers that write straight into the current DataRowView and raise _dirty, unless the
 * loading flag is set. Save stamps and commits pending edits, sends only the changed rows, merges
 * the server reply back and rebinds. The loading flag and the dirty flag are shared by nearly
 * every method.
 */
using OPUS.Data.Main;
using OPUS.Main;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;

namespace OPUS.UI.Main
{
    public partial class CustomerUI : OPUS.UI.General.CustomerUIBase
    {
        /// <summary>
        /// Builds two inputs for the invoicing reference dialog: a six-digit date string and an
        /// eight-digit number padded from txtFirmBaseNo. If the dialog returns OK, the reference is
        /// written into the current row only when the InvoicingRefNo column is still DBNull, so an
        /// existing reference is never replaced from here.
        /// </summary>
        private void cmdInvoicingRefNo_Click(object sender, EventArgs e)
        {
            bool fixRefNoCh = true;

            string aar = "";
            string patNo = "";
            // Last two digits of the four-digit year, then the month and day each zero-padded to
            // two digits, so month 3 gives "03" and the result is always six characters.
            aar = DateTime.Today.Year.ToString().Substring(2, 2) + DateTime.Today.Month.ToString("00") + DateTime.Today.Day.ToString("00");

            // An empty firm base number shows an error and stops, so the dialog only ever opens
            // for a record that already has that number.
            if (this.frmCustomerBase.txtFirmBaseNo.TextLength != 0)
            {

                // The parse result is discarded; it only checks that the text is numeric, and any
                // text int.Parse rejects ends the handler with a warning.
                try
                {
                    int fbase = int.Parse(this.frmCustomerBase.txtFirmBaseNo.Text);
                }
                catch
                {
                    fixRefNoCh = false;
                    OPUS.UI.General.UserMessage.ShowError(OPUS.UI.Main.Properties.Resources.ResText_Warn_PatNoNotNumeric);
                    return;
                }

                // Leading zeros are prepended and dashes removed before cutting, so "1234" becomes
                // "000000001234" and the last eight characters give "00001234".
                patNo = "00000000" + this.frmCustomerBase.txtFirmBaseNo.Text.Replace("-", "").Trim();
                
                // Inputs longer than eight digits keep only their last eight characters, for
                // example "1234567890" gives "34567890".
                if (patNo.Length > 8)
                    patNo = patNo.Substring(patNo.Length - 8, 8);
            }
            else
            {
                fixRefNoCh = false;
                OPUS.UI.General.UserMessage.ShowError("Save the patient to retrieve a customernumber");
                return;
            }

            // Both paths that set the flag to false return first, so the dialog opens whenever the
            // number check has passed.
            if (fixRefNoCh)
            {
                var iRefNo = new OPUS.UI.Main.frmInvoicingReferenceNumber(aar, patNo);
                // The dialog is shown only if it is not already disposed straight after
                // construction; any result other than OK leaves the row untouched.
                if (!iRefNo.IsDisposed && DialogResult.OK == iRefNo.ShowDialog())
                {
                    // With no current row, the position is -1 and the chosen reference is dropped.
                    if (bmActor.Position >= 0)
                    {
                        DataRowView drv = (DataRowView)bmActor.Current;
                        if (drv.Row["InvoicingRefNo"] == DBNull.Value)
                        {
                            drv.Row["InvoicingRefNo"] = iRefNo._refNo;
                            // Raising _dirty makes OKToContinue offer to save the new reference.
                            _dirty = true;
                        }
                    }
                }
            }
        }

        #region Declarations
        /// <summary>
        /// Each member name is also parsed by name into OPUS.Data.Main.ActorType in Save when
        /// activateMode is on, so renaming a member here without a matching ActorType name makes
        /// that Enum.Parse throw. The value is also written into the ActorType column of new rows
        /// by EndCurrentUpdate.
        /// </summary>
        public enum efrmCustomerType 
        { 
            SpecialistCustomer=-1, 
            DentistCustomer=-2, 
            SocialInsuranceOffice=-3, 
            SocialService=-4, 
            TechnicianCustomer=-5, 
            InsuranceCompany=-6,
            County=-7,
            Municipality=-8,
            CompanyCustomer=-9,
            DentalHygienistCustomer=-15,
            CommunicationParty=-16,
            SocialInsurance=-32000
        }

        /// <summary>
        /// Chosen in the constructors before any other setup. It drives the visible groups, the
        /// caption, the focus target, the County-only bindings and the speciality handling.
        /// </summary>
        private efrmCustomerType _custType;
        /// <summary>
        /// Group rows fetched next to the customer in GetActor for the same actor ID.
        /// </summary>
        private System.Data.DataSet _dsActorGroups;
        /// <summary>
        /// Holds the CTakt username data loaded by GetCTakt; SaveCTakt edits and sends this same
        /// dataset, so it must be loaded before a save.
        /// </summary>
        private System.Data.DataSet _dsCTakt;
        /// <summary>
        /// GetCTakt and SaveCTakt both return at once while this is false.
        /// </summary>
        private bool _useCtakt = false;
        #endregion

        #region prop

        /// <summary>
        /// Wraps the base field frm with a cast, so frm must hold a frmCustomer, or any read throws
        /// InvalidCastException.
        /// </summary>
        internal frmCustomer frmCustomer
        {
            get { return (frmCustomer)frm; }
            set { frm = value; }
        }

        /// <summary>
        /// Used as the table name inside dsActor and as the prefix of every binding path, such as
        /// "Customer.AlternativeID".
        /// </summary>
        protected override String tableName
        {
            get { return "Customer"; }
        }

        #endregion

        protected CustomerUI()
        {   
        }

        /// <summary>
        /// Opens the editor on a new blank record. The order matters: the kind and the form must
        /// exist before InitActor and AddNewCustomer run, and Translate runs last so the caption
        /// reflects the kind.
        /// </summary>
        public CustomerUI(efrmCustomerType custType)
        {
            _custType = custType;
            frmCustomer = new frmCustomer();
            frmCustomer.txtEmailPRIVILIX.Visible = true;
            checkCTakt();
            InitActor();
            AddNewCustomer();
            Translate();
        }


        /// <summary>
        /// Opens either a new record, when actorID is below 1, or the stored customer with that ID.
        /// activate is kept in activateMode, so Save will make the saved customer the active one.
        /// </summary>
        public CustomerUI(efrmCustomerType custType, int actorID, bool activate)
        {
            activateMode = activate;
            _custType = custType;
            frmCustomer = new frmCustomer();
            frmCustomer.txtEmailPRIVILIX.Visible = true;
            checkCTakt();
            InitActor();
            if (actorID < 1)
                AddNewCustomer();
            else
                GetActor(actorID);
            
            // A Communication Party gets its control initialised with the given ID, which may be 0
            // or negative for a new record; Save re-initialises it once the record has a real
            // ActorID.
            if (_custType == efrmCustomerType.CommunicationParty)
                frmCustomer.ctrlCommunicationParty.Initialize(actorID);
            else
                frmCustomer.ctrlCommunicationParty.Visible = false;

            Translate();

        }

        /// <summary>
        /// Subscribes every frmCustomer event to its handler in this class, then hides the optional
        /// groups and turns back on only what the kind needs. Dentist and Specialist get speciality
        /// and HPR groups, Dental Hygienist only the HPR group, and Communication Party gets its
        /// own layout. The two social insurance kinds hide personal fields and the delete button
        /// and show municipality fields. Social Insurance also hides New and shows the social
        /// security office lookup. Kinds with no case keep the default layout set just before the
        /// switch.
        /// </summary>
        protected override void InitializeComponent()
        {
            base.InitializeComponent();

          
            this.frmCustomer.Speciality_Click += new EventHandler(Speciality_Click);
            this.frmCustomer.AddGroup_Click += new System.EventHandler(cmdAddGroup_Click);
            this.frmCustomer.RemoveGroup_Click += new System.EventHandler(cmdRemoveGroup_Click);
            this.frmCustomer.CTaktUsername_Changed += new System.EventHandler(txtCTakt_TextChanged);
            this.frmCustomer.SocialsecurityOffice_Click += btnSocialsecurityOffice_Click;
            this.frmCustomer.InvoicingRefNo_Click += new EventHandler(cmdInvoicingRefNo_Click);
            this.frmCustomer.CountyPriceList_Changed += new EventHandler(CountyPriceList_Changed);
            this.frmCustomer.CountyTreatmentListDentist_Changed += new EventHandler(CountyTreatmentListDentist_Changed);
            this.frmCustomer.CountyTreatmentListHygienistChanged += new EventHandler(CountyTreatmentListHygienistChanged);
            this.frmCustomer.DemandCertificateNr_Changed += new System.EventHandler(DemandCertificateNr_Changed);
            this.frmCustomer.CheckCertificateNr_Changed += new System.EventHandler(CheckCertificateNr_Changed);
            this.frmCustomer.PeriodStart_Changed += new EventHandler(PeriodStart_Changed);
            this.frmCustomer.InvoiceExportType_Changed += new EventHandler(InvoiceExportType_Changed);
            this.frmCustomer.DemandSpecialCondition_Changed += new System.EventHandler(DemandSpecialCondition_Changed);
            this.frmCustomer.CountyCareModel_Changed += new EventHandler(CountyCareModel_Changed);
            this.frmCustomer.HPRNumber_TextChanged += new EventHandler(HPRNumber_TextChanged);

            this.frmCustomer.grpVip.Visible = false;
            this.frmCustomer.buttonPanel1.Delete_Button.Visible = false;
            this.frmCustomer.grpSpeciality.Visible = false;
            this.frmCustomer.grpCountySettings.Visible = false;
            this.frmCustomer.grpInvoiceExport.Visible = false;
            this.frmCustomer.grpCareModel.Visible = false;
            this.frmCustomer.grpMunter.Visible = false;
            switch (_custType)
            {
                case efrmCustomerType.CommunicationParty:
                    SetCommunicationPartyGui();
                    break;
                case efrmCustomerType.DentalHygienistCustomer:
                    this.frmCustomer.grpBoxHPRNumber.Visible = true;
                    break;
                case efrmCustomerType.DentistCustomer:
                case efrmCustomerType.SpecialistCustomer:
                    this.frmCustomer.grpSpeciality.Visible = true;
                    this.frmCustomer.grpBoxHPRNumber.Visible = true;
                    break;
                case efrmCustomerType.SocialInsuranceOffice:
                    frmCustomer.groupBox1.Visible = false;
                    this.frmCustomer.opusPhone1.ShowHomeTel = false;
                    this.frmCustomer.grbStatus.Visible = false;
                    this.frmCustomer.fraEmployee.Visible = false;
                    this.frmCustomer.buttonPanel1.Delete_Button.Visible = false;
                    showMunicipalityInfo();
                    break;
                case efrmCustomerType.SocialInsurance:
                    frmCustomer.groupBox1.Visible = false;
                    this.frmCustomer.opusPhone1.ShowHomeTel = false;
                    this.frmCustomer.grbStatus.Visible = false;
                    this.frmCustomer.fraEmployee.Visible = false;
                    this.frmCustomer.buttonPanel1.Delete_Button.Visible = false;
                    this.frmCustomer.buttonPanel1.New_Button.Visible = false;
                    showMunicipalityInfo();
                    this.frmCustomer.lblSocialSecurityOfficeNo.Visible = true;
                    this.frmCustomer.txtSocialSecurityOffice.Visible = true;
                    this.frmCustomer.btnSocialsecurityOffice.Visible = true;
                    break;
            }
        }

        /// <summary>
        /// Moves existing controls rather than creating new ones: the speciality group takes the
        /// CTakt group's place, and the HPR label and textbox move out of their own group box into
        /// opusGroupBox5. There they sit where the social security office label and textbox would
        /// be.
        /// </summary>
        private void SetCommunicationPartyGui()
        {
            var forumButtons = frmCustomer;
            // Takes the CTakt group's location, and the separator below is placed relative to the
            // moved group.
            forumButtons.grpSpeciality.Location = forumButtons.grbCTakt.Location;
            forumButtons.grpSpeciality.Visible = true;
            // Places the separator 8 pixels under the speciality group; for example, a group at
            // Top 100 with Height 80 puts the line at 188.
            forumButtons.lblLine1.Top = forumButtons.grpSpeciality.Top + forumButtons.grpSpeciality.Height + 8;

            // The label is removed from grpBoxHPRNumber before being added to opusGroupBox5, and
            // it then borrows the social security office label's coordinates inside its new
            // parent.
            var lblHPRNumber = forumButtons.lblHPRNumber;
            forumButtons.grpBoxHPRNumber.Controls.Remove(lblHPRNumber);
            forumButtons.opusGroupBox5.Controls.Add(lblHPRNumber);
            lblHPRNumber.Location = forumButtons.lblSocialSecurityOfficeNo.Location;
            lblHPRNumber.Visible = true;


            // The textbox is moved in the same way as the label, so the pair stays aligned on the
            // same row.
            var TextBoxHPRNumber = forumButtons.txtHPRNumber;
            forumButtons.grpBoxHPRNumber.Controls.Remove(TextBoxHPRNumber);
            forumButtons.opusGroupBox5.Controls.Add(TextBoxHPRNumber);
            TextBoxHPRNumber.Location = forumButtons.txtSocialSecurityOffice.Location;
            TextBoxHPRNumber.Visible = true;

            // Stacks the communication party control 8 pixels below the separator and lines it up
            // with the CTakt group's left edge.
            forumButtons.ctrlCommunicationParty.Top = forumButtons.lblLine1.Top + forumButtons.lblLine1.Height + 8;
            forumButtons.ctrlCommunicationParty.Left = forumButtons.grbCTakt.Left;
        }

        #region Events

        /// <summary>
        /// Maps the radio that raised the event to an InvoiceExportID code: 1 for product ID, 2 for
        /// price code and 3 for taxa. setInvoiceExportType uses the same codes to pick the radio
        /// when loading.
        /// </summary>
        private void InvoiceExportType_Changed(object sender, EventArgs e)
        {
            // Ignored during loading so that programmatic radio changes do not mark the record as
            // edited.
            if (!_loadingData)
            {
                _dirty = true;

                if (bmActor.Position >= 0)
                {
                    DataRowView DRV = (DataRowView)bmActor.Current;

                    // The sender is compared by reference with the radio controls; any other
                    // sender marks the record dirty but writes nothing.
                    if (sender == this.frmCustomer.radioProductID)
                    {
                        DRV.Row["InvoiceExportID"] = (short)1;
                    }
                    else if (sender == this.frmCustomer.radioPriceCode)
                    {
                        DRV.Row["InvoiceExportID"] = (short)2;
                    }
                    else if (sender == this.frmCustomer.radioTaxa)
                    {
                        DRV.Row["InvoiceExportID"] = (short)3;
                    }
                }
            }
        }

        /// <summary>
        /// Dentists and specialists start in the title field; every other kind starts in the
        /// company name field.
        /// </summary>
        public override void SetFocus()
        {
            switch (_custType)
            {
                case efrmCustomerType.DentistCustomer:
                case efrmCustomerType.SpecialistCustomer:
                    this.frmCustomer.txtTitle.Focus();
                    break;
                default:
                    this.frmCustomer.txtCompanyName.Focus();
                    break;
            }
        }

        //--------------------------------------------------------------------------------
        private void Translate()
        {
            // The invoicing button text is set for every kind; the switch then gives the window a
            // caption that depends on the kind.
            this.frmCustomer.cmdInvoicingRefNo.Text = OPUS.UI.Main.Properties.Resources.frmCustomerBase_cmdInvoicingRefNo_Text;
            // Every member of efrmCustomerType has a case here; a value outside the enum would
            // leave the caption as it was.
            switch (_custType)
            {
                case efrmCustomerType.DentistCustomer:
                    this.frmCustomer.Text = OPUS.UI.General.Properties.Resources.ResText_Dentist;
                    break;
                case efrmCustomerType.DentalHygienistCustomer:
                    this.frmCustomer.Text = OPUS.UI.General.Properties.Resources.ResText_DentalHygienistCustomer;
                    break;
                case efrmCustomerType.SpecialistCustomer:
                    this.frmCustomer.Text = OPUS.UI.General.Properties.Resources.ResText_Specialist;
                    break;
                // Both social insurance kinds also relabel the first phone field, matching their
                // layout in InitializeComponent, where the home phone is hidden.
                case efrmCustomerType.SocialInsuranceOffice:
                    this.frmCustomer.Text = OPUS.UI.General.Properties.Resources.ResText_SocialInsuranceOffice;
                    this.frmCustomer.opusPhone1.LabelTextOne = OPUS.UI.Main.Properties.Resources.frmCustomer_PhoneLabelOne_Text;
                    break;
                case efrmCustomerType.SocialService:
                    this.frmCustomer.Text = OPUS.UI.General.Properties.Resources.ResText_SocialService;
                    break;
                case efrmCustomerType.TechnicianCustomer:
                    this.frmCustomer.Text = OPUS.UI.General.Properties.Resources.ResText_Technician;
                    break;
                case efrmCustomerType.CompanyCustomer:
                    this.frmCustomer.Text = OPUS.UI.General.Properties.Resources.ResText_Company;
                    break;
                case efrmCustomerType.SocialInsurance:
                    this.frmCustomer.Text = OPUS.UI.General.Properties.Resources.ResText_SocialInsuranceFull;
                    this.frmCustomer.opusPhone1.LabelTextOne = OPUS.UI.Main.Properties.Resources.frmCustomer_PhoneLabelOne_Text;
                    break;
                case efrmCustomerType.InsuranceCompany:
                    this.frmCustomer.Text = OPUS.UI.General.Properties.Resources.ResText_InsuranceCompany;
                    break;
                case efrmCustomerType.Municipality:
                    this.frmCustomer.Text = OPUS.UI.General.Properties.Resources.ResText_Municipality;
                    break;
                case efrmCustomerType.County:
                    this.frmCustomer.Text = OPUS.UI.General.Properties.Resources.ResText_County;
                    break;
                case efrmCustomerType.CommunicationParty:
                    this.frmCustomer.Text = OPUS.UI.General.Properties.Resources.ResText_CommunicationParty;
                    break;
            }
        }

        #endregion

        #region SuperMethod
        /// <summary>
        /// Replaces the current data with a fresh blank customer row and marks it dirty, so leaving
        /// without saving prompts even if nothing was typed.
        /// </summary>
        private void AddNewCustomer()
        {
            // Loading with ID -1 puts a dataset and its bindings in place before a row is added to
            // it.
            GetActor(-1);
            // Commits any half-finished edit before the new row is added.
            EndCurrentUpdate();
            // AddNew goes through the form's binding context for the "Customer" table, so the new
            // row becomes the current position of the bound controls.
            frmCustomer.BindingContext[dsActor, tableName].AddNew();
            // The second commit sees the new row and stamps its ActorType with the current kind
            // before ending the edit.
            EndCurrentUpdate();
            frmCustomer.opusPhone1.Refresh();
            SetFocus();
            dirty = true;
        }

        /// <summary>
        /// Sends a dataset of changed rows to the main web service and returns the dataset the
        /// service sends back; Save merges that reply into dsActor.
        /// </summary>
        private System.Data.DataSet SaveCustomer(System.Data.DataSet _dsUpdatedRows)
        {
            System.Data.DataSet retDS = new System.Data.DataSet();
            retDS = OPUS.Global.OpusGlobal.Instance().MainWebService.SaveCustomerDynamic(_dsUpdatedRows);
            return retDS;
        }

        private int getCurrentActorID()
        {
            return -1;
        }

        /// <summary>
        /// Fetches the customer and its groups for the ID, then rebinds. It is called with -1 for a
        /// blank record and with the stored ID when opening an existing one.
        /// </summary>
        public override void GetActor(int actorID)
        {
            dsActor = OPUS.Global.OpusGlobal.Instance().MainWebService.GetCustomerByID(actorID);
            _dsActorGroups = OPUS.Global.OpusGlobal.Instance().MainWebService.GetActorGroups(actorID);
            RebindDataSets();
        }

        /// <summary>
        /// Attaches controls to columns of the current dsActor. WinForms refuses a second binding
        /// to the same property of a control, so the earlier bindings must already be cleared when
        /// this runs again after Save or the office lookup.
        /// </summary>
        protected override void RebindDataSets()
        {
            base.RebindDataSets();

            // The list shows GroupName through the lnkActorGroup relation of dsActor, so removing
            // a group deletes a row in dsActor itself.
            this.frmCustomer.lstCustomerGroups.DataSource = dsActor;
            this.frmCustomer.lstCustomerGroups.DisplayMember = "lnkActorGroup.GroupName";
            frmCustomer.txtSocialSecurityOffice.DataBindings.Add("Text", _dsActor, tableName + ".SocialSecurityOfficeNo");

            // The HPR textbox is bound to AlternativeID for every kind; only the formatting
            // depends on the country.
            Binding bindAlternativeID = new Binding("Text", _dsActor, tableName + ".AlternativeID");
            if (OPUS.Global.OpusGlobal.Instance().App.Country == OpusCountry.Norway)
            {
                // In Norway a numeric value is shown with six digits, so a stored 1234 appears as
                // "001234"; DBNull appears as an empty box, and typing is capped at six
                // characters.
                bindAlternativeID.FormatString = "000000";
                bindAlternativeID.FormattingEnabled = true;
                bindAlternativeID.NullValue = "";
                frmCustomer.txtHPRNumber.MaxLength = 6;
            }
            frmCustomer.txtHPRNumber.DataBindings.Add(bindAlternativeID);
            // Raised while checkboxes, radios and the CTakt username are set from the row, so
            // handlers that check the flag, such as txtCTakt_TextChanged, do not treat these
            // updates as user edits.
            loadingData = true;
            // Fee, certificate, assessment, warning, motivation code, period start, invoice export
            // and special condition fields are bound or loaded only for County customers.
            if (_custType == efrmCustomerType.County)
            {
                frmCustomer.txtDentistFee.DataBindings.Add("Text", _dsActor, tableName + ".DentistFee");
                frmCustomer.txtHygienistFee.DataBindings.Add("Text", _dsActor, tableName + ".HygienistFee");
                setChkDemandCertificateNr();
                setChkCheckCertificateNr();
                frmCustomer.txtRegExCertificateNr.DataBindings.Add("Text", _dsActor, tableName + ".RegExCertificateNr");
                frmCustomer.txtPreliminaryAssessmentLevel.DataBindings.Add("Text", _dsActor, tableName + ".PreliminaryAssessmentLevel");
                frmCustomer.txtWarningLevel.DataBindings.Add("Text", _dsActor, tableName + ".WarningLevel");
                frmCustomer.txtMunterMotivationCodes.DataBindings.Add("Text", _dsActor, tableName + ".MotivationCodes");
                setOptPeriodStart();
                setInvoiceExportType();
                setChkDemandSpecialCondition();
                if (OPUS.Global.OpusGlobal.Instance().App.Country == OpusCountry.Sweden)
                {
                    // These two checkboxes write back on validation and show the null value 0 for
                    // DBNull. Save fills DBNull in these columns from the checkboxes, so an
                    // untouched checkbox still gets stored.
                    frmCustomer.chkMarkPatientInvoicesAsFinal.DataBindings.Add("Checked", _dsActor, tableName + ".AskIfFinalInvoice", true, DataSourceUpdateMode.OnValidation, 0);
                    frmCustomer.chkIncludeHsaID.DataBindings.Add("Checked", _dsActor, tableName + ".IncludeHsaID", true, DataSourceUpdateMode.OnValidation, 0);
                }
            }
            // Called before the flag is lowered, so setting the CTakt username text does not mark
            // the record dirty.
            GetCTakt();
            loadingData = false;
        }

        /// <summary>
        /// Copies the DemandCertificateNr column into its checkbox; DBNull counts as unchecked and
        /// a non-null value is cast to bool.
        /// </summary>
        private void setChkDemandCertificateNr()
        {
            try
            {
                bool chkChecked = false;

                // With no current row the checkbox keeps its previous state.
                if (bmActor.Position < 0) return;
                DataRowView drv = (DataRowView)bmActor.Current;

                // Any failure, including a value that cannot be cast to bool, goes to HandleError
                // instead of stopping the rebind.
                if (drv["DemandCertificateNr"] == DBNull.Value)
                    chkChecked = false;
                else
                    chkChecked = (bool)drv["DemandCertificateNr"];

                if (chkChecked)
                {
                    frmCustomer.chkDemandCertificateNr.Checked = true;
                }
                else
                {
                    frmCustomer.chkDemandCertificateNr.Checked = false;
                }
            }
            catch (Exception e)
            {
                HandleError(e);
            }
        }

        /// <summary>
        /// Works the same way as setChkDemandCertificateNr, but for the CheckCertificateNr column
        /// and its checkbox.
        /// </summary>
        private void setChkCheckCertificateNr()
        {
            try
            {
                bool chkChecked = false;

                if (bmActor.Position < 0) return;
                DataRowView drv = (DataRowView)bmActor.Current;

                if (drv["CheckCertificateNr"] == DBNull.Value)
                    chkChecked = false;
                else
                    chkChecked = (bool)drv["CheckCertificateNr"];

                if (chkChecked)
                {
                    frmCustomer.chkCheckCertificateNr.Checked = true;
                }
                else
                {
                    frmCustomer.chkCheckCertificateNr.Checked = false;
                }
            }
            catch (Exception e)
            {
                HandleError(e);
            }
        }

        /// <summary>
        /// Works the same way as setChkDemandCertificateNr, but for the DemandSpecialCondition
        /// column and its checkbox.
        /// </summary>
        private void setChkDemandSpecialCondition()
        {
            try
            {
                bool chkChecked = false;

                if (bmActor.Position < 0) return;
                DataRowView drv = (DataRowView)bmActor.Current;

                if (drv["DemandSpecialCondition"] == DBNull.Value)
                    chkChecked = false;
                else
                    chkChecked = (bool)drv["DemandSpecialCondition"];

                if (chkChecked)
                {
                    frmCustomer.chkDemandSpecialCondition.Checked = true;
                }
                else
                {
                    frmCustomer.chkDemandSpecialCondition.Checked = false;
                }
            }
            catch (Exception e)
            {
                HandleError(e);
            }
        }

        /// <summary>
        /// Checks the period start radio that matches the stored code, compared as text: "1" is
        /// start of year and "2" is last US.
        /// </summary>
        private void setOptPeriodStart()
        {
            try
            {
                // DBNull leaves the default "-1", which matches no case, so neither radio is
                // changed.
                string PeriodStart = "-1";

                if (bmActor.Position < 0) return;

                if (((DataRowView)bmActor.Current)["PeriodStart"] != DBNull.Value)
                {
                    PeriodStart = ((DataRowView)bmActor.Current)["PeriodStart"].ToString();
                }

                switch (PeriodStart)
                {
                    case "1":
                        frmCustomer.radioStartOfYear.Checked = true;
                        break;
                    case "2":
                        frmCustomer.radioLastUS.Checked = true;
                        break;
                    default:
                        break;
                }
            }
            catch (Exception e)
            {
                HandleError(e);
            }
        }

        /// <summary>
        /// Checks the invoice export radio for the stored code, using the same 1, 2, 3 mapping that
        /// InvoiceExportType_Changed writes.
        /// </summary>
        private void setInvoiceExportType()
        {
            try
            {
                // DBNull falls back to "3", so a customer with no stored export type shows the
                // taxa radio checked; a code outside 1 to 3 changes nothing.
                string InvoiceExport = "3";

                if (bmActor.Position < 0) return;

                if (((DataRowView)bmActor.Current)["InvoiceExportID"] != DBNull.Value)
                {
                    InvoiceExport = ((DataRowView)bmActor.Current)["InvoiceExportID"].ToString();
                }

                switch (InvoiceExport)
                {
                    case "1":
                        frmCustomer.radioProductID.Checked = true;
                        break;
                    case "2":
                        frmCustomer.radioPriceCode.Checked = true;
                        break;
                    case "3":
                        frmCustomer.radioTaxa.Checked = true;
                        break;
                }
            }
            catch (Exception e)
            {
                HandleError(e);
            }
        }

        /// <summary>
        /// Returns the "TreatmentList" table from the web service, or null when the service returns
        /// null or throws; a thrown error is reported through HandleError first.
        /// </summary>
        private DataTable getDSTreatment()
        {
            try
            {
                DataSet ds = OPUS.Global.OpusGlobal.Instance().MainWebService.GetTreatmentLists(OPUS.Data.Main.TreatmentListSelection.AssignedToActor, getCurrentActorID(), null);
                if (ds != null)
                {
                    return ds.Tables["TreatmentList"];
                }
                else
                    return null;
            }
            catch (Exception e)
            {
                HandleError(e);
                return null;
            }
        }

        /// <summary>
        /// Commits, validates and saves the current customer, then brings dsActor up to date with
        /// what the server returned. Every exception is reported through HandleError, and then
        /// dirty stays set.
        /// </summary>
        public void Save(object sender, EventArgs e)
        {
            try
            {
                // Read before saving, so a value of 0 or below marks a record that has not been
                // stored yet; this is checked again at the end for Communication Party.
                int actorID = (int)((DataRowView)bmActor.Current)["ActorID"];
                // Rows[0] of the Customer table is used directly, assuming the edited customer is
                // the first row.
                if (OPUS.Global.OpusGlobal.Instance().App.Country == OpusCountry.Sweden)
                {
                    if (dsActor.Tables["Customer"].Rows[0]["AskIfFinalInvoice"] == DBNull.Value)
                    {
                        dsActor.Tables["Customer"].Rows[0]["AskIfFinalInvoice"] = frmCustomer.chkMarkPatientInvoicesAsFinal.Checked;
                    }
                    if (dsActor.Tables["Customer"].Rows[0]["IncludeHsaID"] == DBNull.Value)
                    {
                        dsActor.Tables["Customer"].Rows[0]["IncludeHsaID"] = frmCustomer.chkIncludeHsaID.Checked;
                    }
                }
                // Commits pending control edits into the row, so HasChanges and GetChanges below
                // see them.
                EndCurrentUpdate();
                // OKToSave skips the base validation when the SSN field is blank, and any answer
                // other than OK leaves everything unsaved and dirty.
                if (OKToSave() == DialogResult.OK)
                {
                    // RevDate is stamped only when something changed, so saving an untouched
                    // record does not create a change by itself.
                    if (dsActor.HasChanges())
                    {
                        if (bmActor.Position >= 0)
                        {
                            ((DataRowView)bmActor.Current).Row["RevDate"] = DateTime.Now;
                        }
                    }

                    // GetChanges returns null when nothing changed; the server call and merge are
                    // then skipped, but CTakt is still saved and the controls are rebound.
                    System.Data.DataSet dscd = dsActor.GetChanges();
                    // Runs before the customer row is sent, so a new customer's CTakt row takes
                    // the ActorID the local row holds at that moment.
                    SaveCTakt();
                    if (dscd != null)
                    {
                        dscd = SaveCustomer(dscd);
                        if (dscd.Tables[0].Rows != null && dscd.Tables[0].Rows.Count > 0)
                        {
                            // Copies the first column of the returned first row onto the local
                            // first row. Merge pairs rows by primary key, so when that column is
                            // the key the reply lands on the local row instead of being added next
                            // to it.
                            dsActor.Tables[0].Rows[0][0] = dscd.Tables[0].Rows[0][0];
                        }
                        MergeUpdatedData(dscd);
                        // Clears all row states after the merge, so HasChanges is false until the
                        // next edit.
                        dsActor.AcceptChanges();

                        // With activateMode, the saved customer becomes the active customer; the
                        // kind is converted by member name, so each name must also exist in
                        // ActorType.
                        if (activateMode)
                        {
                            DataRowView drv = (DataRowView)bmActor.Current;
                            OPUS.Global.OpusGlobal.Instance().ChangeActiveCustomer(this,
                                (OPUS.Data.Main.ActorType)Enum.Parse(typeof(OPUS.Data.Main.ActorType), _custType.ToString()),
                                (int)drv["ActorID"],
                                false, false, false, false);
                        }

                    }

                    // Cleared only on the path that reaches here; an exception above skips it,
                    // which OKToContinue relies on.
                    dirty = false;
                    RebindDataSets();

                    // A Communication Party saved for the first time gets its control
                    // re-initialised with the ActorID now in the row.
                    if (actorID <= 0 && _custType == efrmCustomerType.CommunicationParty)
                    {
                        //Get new ActorID to Communication Party
                        actorID = (int)((DataRowView)bmActor.Current)["ActorID"];
                        frmCustomer.ctrlCommunicationParty.Initialize(actorID);
                    }
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Merges the server's reply into dsActor. preserveChanges is false, so the incoming values
        /// replace the local current values of matching rows, and a constraint violation throws
        /// when enforcement is switched back on.
        /// </summary>
        protected virtual void MergeUpdatedData(System.Data.DataSet _dsUpdatedRows)
        {
            if (_dsUpdatedRows != null)
            {
                dsActor.Merge(_dsUpdatedRows, false);
            }
            dsActor.EnforceConstraints = true;
        }

        public void Print()
        {
            //Do Nothing
        }

        /// <summary>
        /// Shows the municipality code and name fields and makes room for them by growing and
        /// shifting nearby controls. The offsets are relative to current positions, so each call
        /// shifts them again.
        /// </summary>
        public void showMunicipalityInfo()
        {
            // The address group grows by 20 pixels, the group below moves down 17 and the
            // address-differ checkbox moves down 23, so the new fields fit between them.
            this.frmCustomer.grpAddress.Height += 20;
            this.frmCustomer.opusGroupBox1.Top += 17;
            this.frmCustomer.lblMunicipalityCode.Visible = true;
            this.frmCustomer.txtMunicipalityCode.Visible = true;
            this.frmCustomer.lblMunicipality.Visible = true;
            this.frmCustomer.txtMunicipality.Visible = true;
            this.frmCustomer.chkAddressDiffer.Top += 23;

        }

        /// <summary>
        /// Decides whether the user may leave the current record. It returns OK when nothing is
        /// pending or the save worked, No after discarding edits, and Cancel when the user cancels
        /// or the save fails.
        /// </summary>
        public override DialogResult OKToContinue()
        {
            // Any result from the base other than OK is passed through unchanged, and no save
            // prompt appears.
            DialogResult retVal = base.OKToContinue();
            if (retVal == DialogResult.OK)
            {
                // Edits made without raising the flag, such as values copied in by the social
                // security office lookup, are still caught by committing and checking HasChanges.
                if (!dirty)
                {
                    EndCurrentUpdate();
                    if (dsActor.HasChanges()) dirty = true;
                }
                if (dirty)
                {
                    DialogResult answer = OPUS.UI.General.UserMessage.ShowWarningQuestionCancel(frmCustomer, OPUS.UI.General.Properties.Resources.ResText_SaveChanges);

                    if (answer == DialogResult.Yes)
                    {
                        Save(this, new EventArgs());
                        // Save reports errors itself instead of throwing and clears dirty only on
                        // success, so a record still dirty means the save did not go through.
                        return dirty ? DialogResult.Cancel : DialogResult.OK;
                    }
                    else if (answer == DialogResult.No)
                    {
                        // RejectChanges restores original values and removes added rows;
                        // AcceptChanges then clears row states so the dataset reads as unchanged.
                        dsActor.RejectChanges();
                        dsActor.AcceptChanges();
                        return DialogResult.No;
                    }
                    else if (answer == DialogResult.Cancel)
                    {
                        return DialogResult.Cancel;
                    }
                }
                return DialogResult.OK;
            }
            else
                return retVal;
        }

        #endregion

        #region Events
        /// <summary>
        /// Save catches its own errors, so the base OK handler runs whether or not the save worked.
        /// </summary>
        protected override void cmdOKButton_Click(Object sender, System.EventArgs e)
        {
            Save(sender, e);
            base.cmdOKButton_Click(sender, e);
        }

        /// <summary>
        /// As with OK, the base Save handler runs after Save whatever its outcome.
        /// </summary>
        protected override void cmdSaveButton_Click(Object sender, System.EventArgs e)
        {
            Save(sender, e);
            base.cmdSaveButton_Click(sender, e);
        }

        protected override void cmdDeleteButton_Click(Object sender, System.EventArgs e)
        {
            DeleteActor(sender, e);
            base.cmdDeleteButton_Click(sender, e);
        }

        protected override void cmdPrintButton_Click(object sender, EventArgs e)
        {
            Print();
            base.cmdPrintButton_Click(sender, e);
        }

        /// <summary>
        /// A new blank record is added only when OKToContinue returns OK; answering No discards the
        /// edits and returns No, so the editor stays on the reverted record.
        /// </summary>
        protected override void cmdNewButton_Click(Object sender, System.EventArgs e)
        {
            try
            {

                if (OKToContinue() == DialogResult.OK)
                {
                    AddNewCustomer();
                }
                base.cmdNewButton_Click(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Commits the current edit only when the row is new or being edited; with no current row,
        /// or an unchanged row, nothing is done.
        /// </summary>
        protected override void EndCurrentUpdate()
        {
            if (bmActor.Position >= 0)
            {

                DataRowView drv = (DataRowView)bmActor.Current;
                if (drv.IsNew)
                {
                    // New rows are stamped with the customer kind just before commit, so a new
                    // record always carries its ActorType.
                    drv.Row["ActorType"] = _custType;
                    base.EndCurrentUpdate();
                    bmActor.EndCurrentEdit();
                }
                else if (drv.IsEdit)
                {
                    base.EndCurrentUpdate();
                    bmActor.EndCurrentEdit();
                }
            }
        }

        /// <summary>
        /// After the base handling, Dentist and Specialist records decode the Speciality bit mask
        /// into the seven speciality checkboxes, with the loading flag raised so Speciality_Click
        /// ignores these changes.
        /// </summary>
        protected override void Position_Changed(object sender, System.EventArgs e)
        {
            base.Position_Changed(sender, e);
            if (bmActor.Position >= 0)
            {
                loadingData = true;
                DataRowView drv;
                switch (_custType)
                {
                    case efrmCustomerType.DentistCustomer:
                    case efrmCustomerType.SpecialistCustomer:
                        drv = (DataRowView)bmActor.Current;
                        // DBNull leaves the checkboxes as they are; Speciality_Click stores DBNull
                        // instead of 0 when every speciality is cleared.
                        if (drv.Row["Speciality"] != DBNull.Value)
                        {
                            frmCustomer.chkCariology.Checked = (OPUS.Data.Main.MainFunctions.HasSpeciality((int)drv.Row["Speciality"], eSpeciality.Cariology));
                            frmCustomer.chkOralProsthetics.Checked = (OPUS.Data.Main.MainFunctions.HasSpeciality((int)drv.Row["Speciality"], eSpeciality.OralProsthetics));
                            frmCustomer.chkOralRadiology.Checked = (OPUS.Data.Main.MainFunctions.HasSpeciality((int)drv.Row["Speciality"], eSpeciality.OralRadiology));
                            frmCustomer.chkOralSurgery.Checked = (OPUS.Data.Main.MainFunctions.HasSpeciality((int)drv.Row["Speciality"], eSpeciality.OralSurgery));
                            frmCustomer.chkOrthodontics.Checked = (OPUS.Data.Main.MainFunctions.HasSpeciality((int)drv.Row["Speciality"], eSpeciality.Orthodontics));
                            frmCustomer.chkPeriodontics.Checked = (OPUS.Data.Main.MainFunctions.HasSpeciality((int)drv.Row["Speciality"], eSpeciality.Periodontics));
                            frmCustomer.chkEndodontics.Checked = (OPUS.Data.Main.MainFunctions.HasSpeciality((int)drv.Row["Speciality"], eSpeciality.Endodontics));
                        }
                        break;
                    default:
                        break;
                }
                loadingData = false;
            }
            // Runs even with no current row, so moving to any record starts clean.
            dirty = false;
        }

        /// <summary>
        /// Fills the county price list combo with a blank first item carrying Guid.Empty, followed
        /// by the active type 1 price lists by name. It then selects the item whose GUID matches
        /// the row's CountyPriceList_GUID.
        /// </summary>
        private void SetCboPriceList(DataRowView DRV2)
        {
            //Sätter price relation.
            DataSet dataSet = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet("SELECT PriceListGUID, Name FROM PriceList WHERE Active = 1 AND Type = 1 ORDER BY Name", null, null, null, 30, CommandType.Text);
            frmCustomer.cboCountyPriceList.Items.Clear();
            // The blank item sits at index 0, which CountyPriceList_Changed turns into DBNull, so
            // choosing it clears the stored price list.
            frmCustomer.cboCountyPriceList.Items.Add(new General.CboItemOpus(Guid.Empty, ""));
            foreach (DataRow drLocal in dataSet.Tables[0].Rows)
            {
                frmCustomer.cboCountyPriceList.Items.Add(new General.CboItemOpus((Guid)drLocal["PriceListGUID"], drLocal["Name"].ToString()));
            }

            // With DBNull in the row no item is selected by this method.
            if (DRV2.Row["CountyPriceList_GUID"] != DBNull.Value)
            {
                foreach (General.CboItemOpus cbo in frmCustomer.cboCountyPriceList.Items)
                {
                    if (cbo.GUID == (Guid)DRV2.Row["CountyPriceList_GUID"])
                        frmCustomer.cboCountyPriceList.SelectedItem = cbo;
                }
            }
        }

        /// <summary>
        /// Fills both county treatment list combos from the same query, each starting with a blank
        /// Guid.Empty item at index 0, then selects the stored dentist and hygienist lists
        /// independently.
        /// </summary>
        private void SetCboTreatmentLists(DataRowView DRV2)
        {
            //Sätter listor behandlingslistor i dropboxen.
            DataSet dataSet = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet("SELECT TreatmentListGUID, ListName FROM TreatmentList ORDER BY ListName", null, null, null, 30, CommandType.Text);

            frmCustomer.cboCountyTreatmentListDentist.Items.Clear();
            frmCustomer.cboCountyTreatmentListHygienist.Items.Clear();

            frmCustomer.cboCountyTreatmentListDentist.Items.Add(new OPUS.UI.General.CboItemOpus(Guid.Empty, ""));
            frmCustomer.cboCountyTreatmentListHygienist.Items.Add(new OPUS.UI.General.CboItemOpus(Guid.Empty, ""));
            foreach (DataRow drLocal in dataSet.Tables[0].Rows)
            {
                frmCustomer.cboCountyTreatmentListDentist.Items.Add(new OPUS.UI.General.CboItemOpus((Guid)drLocal["TreatmentListGUID"], drLocal["ListName"].ToString()));
                frmCustomer.cboCountyTreatmentListHygienist.Items.Add(new OPUS.UI.General.CboItemOpus((Guid)drLocal["TreatmentListGUID"], drLocal["ListName"].ToString()));
            }

            if (DRV2.Row["CountyTreatmentListDentist_GUID"] != DBNull.Value)
            {
                foreach (OPUS.UI.General.CboItemOpus cbo in frmCustomer.cboCountyTreatmentListDentist.Items)
                {
                    if (cbo.GUID == (Guid)DRV2.Row["CountyTreatmentListDentist_GUID"])
                        frmCustomer.cboCountyTreatmentListDentist.SelectedItem = cbo;
                }
            }
            // The hygienist selection is handled separately, so a row can have one list set and
            // the other DBNull.
            if (DRV2.Row["CountyTreatmentListHygienist_GUID"] != DBNull.Value)
            {
                foreach (OPUS.UI.General.CboItemOpus cbo in frmCustomer.cboCountyTreatmentListHygienist.Items)
                {
                    if (cbo.GUID == (Guid)DRV2.Row["CountyTreatmentListHygienist_GUID"])
                        frmCustomer.cboCountyTreatmentListHygienist.SelectedItem = cbo;
                }
            }
        }

        /// <summary>
        /// Selects the combo entry whose text equals the row's CareModel, or the first entry when
        /// the row is DBNull or no entry matches. The combo must therefore hold at least one item.
        /// </summary>
        private void SetCboCareModel(DataRowView DRV2)
        {
            //Sätter care modell
            bool foundModel = false;

            if (DRV2.Row["CareModel"] != DBNull.Value)
            {
                string model = DRV2.Row["CareModel"].ToString();

                foreach (string modelItem in frmCustomer.cboCareModel.Items)
                {
                    if (modelItem == model)
                    {
                        frmCustomer.cboCareModel.SelectedItem = model;
                        foundModel = true;
                        break;
                    }
                }
            }

            // Index 0 is the entry CountyCareModel_Changed maps to DBNull, so an unknown stored
            // model shows as no model.
            if (!foundModel)
            {
                frmCustomer.cboCareModel.SelectedIndex = 0;
            }

        }

        /// <summary>
        /// After the base clearing, every speciality checkbox is unchecked with the loading flag
        /// raised, so Speciality_Click does not write these resets into the row.
        /// </summary>
        protected override void ClearControls()
        {
            base.ClearControls();

            loadingData = true;
            frmCustomer.chkCariology.Checked = false;
            frmCustomer.chkOralProsthetics.Checked = false;
            frmCustomer.chkOralRadiology.Checked = false;
            frmCustomer.chkOralSurgery.Checked = false;
            frmCustomer.chkOrthodontics.Checked = false;
            frmCustomer.chkPeriodontics.Checked = false;
            frmCustomer.chkEndodontics.Checked = false;
            loadingData = false;
        }

        /// <summary>
        /// Turns a speciality checkbox click into a bit change in the Speciality column. It reads
        /// the current mask, or 0 for DBNull, sets or clears the flag named by the checkbox, and
        /// stores DBNull when no flag remains.
        /// </summary>
        public void Speciality_Click(object sender, System.EventArgs e)
        {
            if (!loadingData)
            {
                dirty = true;
                // The type check is exact, so only OpusCheckBox itself qualifies and a subclass
                // would be ignored; the record is still marked dirty either way.
                if (bmActor.Position >= 0 && sender.GetType() == typeof(OPUS.UI.General.OpusCheckBox))
                {
                    OPUS.UI.General.OpusCheckBox chkLocal = (OPUS.UI.General.OpusCheckBox)sender;
                    DataRowView drv = (DataRowView)bmActor.Current;
                    int local = 0;
                    if (drv.Row["Speciality"] != DBNull.Value)
                    {
                        local = (int)drv.Row["Speciality"];
                    }
                    // The checkbox is identified by its control Name, so renaming a checkbox on
                    // the form silently stops its flag from being updated here.
                    switch (chkLocal.Name.ToString())
                    {
                        case "chkCariology":
                            drv.Row["Speciality"] = OPUS.Data.Main.MainFunctions.SetSpeciality(local, eSpeciality.Cariology, chkLocal.Checked);
                            break;
                        case "chkOralProsthetics":
                            drv.Row["Speciality"] = OPUS.Data.Main.MainFunctions.SetSpeciality(local, eSpeciality.OralProsthetics, chkLocal.Checked);
                            break;
                        case "chkOralRadiology":
                            drv.Row["Speciality"] = OPUS.Data.Main.MainFunctions.SetSpeciality(local, eSpeciality.OralRadiology, chkLocal.Checked);
                            break;
                        case "chkOralSurgery":
                            drv.Row["Speciality"] = OPUS.Data.Main.MainFunctions.SetSpeciality(local, eSpeciality.OralSurgery, chkLocal.Checked);
                            break;
                        case "chkOrthodontics":
                            drv.Row["Speciality"] = OPUS.Data.Main.MainFunctions.SetSpeciality(local, eSpeciality.Orthodontics, chkLocal.Checked);
                            break;
                        case "chkPeriodontics":
                            drv.Row["Speciality"] = OPUS.Data.Main.MainFunctions.SetSpeciality(local, eSpeciality.Periodontics, chkLocal.Checked);
                            break;
                        case "chkEndodontics":
                            drv.Row["Speciality"] = OPUS.Data.Main.MainFunctions.SetSpeciality(local, eSpeciality.Endodontics, chkLocal.Checked);
                            break;
                    }
                    // A mask of 0, for example after unchecking the only speciality set, is stored
                    // as DBNull so "no speciality" is kept as null.
                    if (drv.Row["Speciality"] != DBNull.Value && (int)drv.Row["Speciality"] == 0)
                    {
                        drv.Row["Speciality"] = DBNull.Value;
                    }

                }
            }
        }

        public void cmdAddGroup_Click(object sender, System.EventArgs e)
        {
            ManageCategories();
        }

        private void ManageCategories()
        {
        }

        /// <summary>
        /// After a confirmation whose default button is the second one, the selected group row is
        /// marked deleted in dsActor, and the next Save sends that deletion with the other changes.
        /// A selected item is needed, since SelectedItem is cast and deleted directly.
        /// </summary>
        public void cmdRemoveGroup_Click(object sender, System.EventArgs e)
        {
            OPUS.UI.General.OpusListBox lbGroups = this.frmCustomer.lstCustomerGroups;
            if (lbGroups.Items != null && lbGroups.Items.Count != 0)
            {
                if (OPUS.UI.General.UserMessage.ShowWarningQuestion(OPUS.UI.Main.Properties.Resources.frmActorGroup_msgDeleteGroup1, MessageBoxDefaultButton.Button2) == DialogResult.Yes)
                {
                    DataRowView drv = (DataRowView)lbGroups.SelectedItem;
                    drv.Delete();
                }
            }
        }

        /// <summary>
        /// Marks the record dirty only for user typing; GetCTakt fills this box while loadingData
        /// is raised.
        /// </summary>
        public void txtCTakt_TextChanged(object sender, System.EventArgs e)
        {
            if (!loadingData)
            {
                _dirty = true;
            }
        }

        /// <summary>
        /// Lets the user pick a stored social insurance office through a web search and copies that
        /// office's name, identifiers, account, phone, address and notes columns into the current
        /// row. Nothing is copied unless the search returns OK and a row is current.
        /// </summary>
        private void btnSocialsecurityOffice_Click(object sender, EventArgs e)
        {
            try
            {
                // The search is limited to SocialInsuranceOffice actors, and its chosen CustomerID
                // is loaded through a CustomerHandler.
                var searchResult = OPUS.Global.OpusGlobal.Instance().OpenCustomerSearchWindow(sender, OPUS.Data.Main.ActorType.SocialInsuranceOffice, false, false, string.Empty, string.Empty, OPUS.Global.SearchType.Web);
                if (searchResult.DialogResult == DialogResult.OK)
                {
                    if (bmActor.Position >= 0)
                    {
                        DataRowView drv = (DataRowView)bmActor.Current;
                        OPUS.Global.CustomerHandler mainCustHandler = new OPUS.Global.CustomerHandler(searchResult.CustomerID);
                        drv["CompanyName"] = mainCustHandler.Data.CompanyName;
                        drv["OrgNo"] = mainCustHandler.Data.OrgNo;
                        drv["Title"] = mainCustHandler.Data.Title;
                        drv["Initials"] = mainCustHandler.Data.Initials;
                        drv["FirstName"] = mainCustHandler.Data.FirstName;
                        drv["LastName"] = mainCustHandler.Data.LastName;
                        drv["AccountNumber"] = mainCustHandler.Data.drActor["AccountNumber"];
                        drv["AccountType"] = mainCustHandler.Data.drActor["AccountType"];
                        drv["SocialSecurityOfficeNo"] = mainCustHandler.Data.drActor["SocialSecurityOfficeNo"];

                        // Phone, address and notes come from the raw drActor row of the chosen
                        // office rather than from typed properties.
                        drv["Home"] = mainCustHandler.Data.drActor["Home"];
                        drv["Work"] = mainCustHandler.Data.drActor["Work"];
                        drv["Fax"] = mainCustHandler.Data.drActor["Fax"];
                        drv["Mobile"] = mainCustHandler.Data.drActor["Mobile"];
                        drv["Profession"] = mainCustHandler.Data.drActor["Profession"];
                        drv["Email"] = mainCustHandler.Data.drActor["Email"];
                        drv["Address1"] = mainCustHandler.Data.drActor["Address1"];
                        drv["Address2"] = mainCustHandler.Data.drActor["Address2"];
                        drv["AddressDiffer"] = mainCustHandler.Data.drActor["AddressDiffer"];
                        drv["PostalCode"] = mainCustHandler.Data.drActor["PostalCode"];
                        drv["City"] = mainCustHandler.Data.drActor["City"];
                        drv["Notes"] = mainCustHandler.Data.drActor["Notes"];
                        // The row is changed directly and the flag is not raised, so the controls
                        // are rebound to show the copied values; OKToContinue still detects the
                        // change through HasChanges.
                        RebindDataSets();
                    }
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Loads the CTakt row for the current actor and shows its UserName, or an empty box when
        /// there is no row or the name is DBNull. Any exception is swallowed and the box is left as
        /// it was.
        /// </summary>
        public void GetCTakt()
        {
            if (!_useCtakt)
                return;
            try
            {
                if (bmActor.Position >= 0)
                {
                    DataRowView drv = (DataRowView)bmActor.Current;
                    // A current row whose ActorID is DBNull keeps whatever _dsCTakt already held.
                    if (drv.Row["ActorID"] != DBNull.Value)
                    {
                        _dsCTakt = OPUS.Global.OpusGlobal.Instance().MainWebService.getCTaktByID((int)drv.Row["ActorID"]);
                    }
                }
                else
                {
                    // With no current row, ID -1 is requested.
                    _dsCTakt = OPUS.Global.OpusGlobal.Instance().MainWebService.getCTaktByID(-1);
                }

                if (_dsCTakt.Tables["CTaktPasient"].Rows.Count > 0)
                {
                    if (_dsCTakt.Tables["CTaktPasient"].Rows[0]["UserName"] != DBNull.Value)
                    {
                        frmCustomer.txtCTaktUsername.Text = _dsCTakt.Tables["CTaktPasient"].Rows[0]["UserName"].ToString();
                    }
                    else
                    {
                        frmCustomer.txtCTaktUsername.Text = "";
                    }
                }
                else
                {
                    frmCustomer.txtCTaktUsername.Text = "";
                }
            }
            catch (Exception)
            {
                //Catch silently
            }
        }

        /// <summary>
        /// Writes the username box into the CTakt dataset and sends it through the web service. It
        /// adds a row keyed by the current ActorID when none exists, and otherwise updates the
        /// first row.
        /// </summary>
        public void SaveCTakt()
        {
            // Nothing is sent until GetCTakt has loaded a dataset, when there is no current row,
            // or while _useCtakt is false.
            if (_dsCTakt == null)
                return;

            if (bmActor.Position < 0 || !_useCtakt)
                return;

            // With no stored row and an empty box there is nothing to save, so no empty row is
            // created.
            if (_dsCTakt.Tables["CTaktPasient"].Rows.Count < 1 && frmCustomer.txtCTaktUsername.Text.Trim() == string.Empty)
                return;

            if (_dsCTakt.Tables["CTaktPasient"].Rows.Count < 1)
            {
                DataRow tmpDR = _dsCTakt.Tables["CTaktPasient"].NewRow();
                DataRowView drv = (DataRowView)bmActor.Current;
                tmpDR["PID"] = (int)drv["ActorID"];
                tmpDR["USerName"] = frmCustomer.txtCTaktUsername.Text.Trim();
                _dsCTakt.Tables["CTaktPasient"].Rows.Add(tmpDR);
            }
            else
            {
                // Only the first row is updated, so a username is kept as a single row per actor.
                _dsCTakt.Tables["CTaktPasient"].Rows[0]["UserName"] = frmCustomer.txtCTaktUsername.Text.Trim();
            }

            OPUS.Global.OpusGlobal.Instance().MainWebService.SaveCTakt(_dsCTakt);
        }

        private void checkCTakt()
        {
            _useCtakt = false;
        }

        #endregion

        /// <summary>
        /// A blank SSN field returns OK without running the base checks; otherwise the base decides
        /// whether saving may go ahead.
        /// </summary>
        public override System.Windows.Forms.DialogResult OKToSave()
        {
            if (this.frmCustomer.opusSSN.getText().Trim() == string.Empty)
            {
                return DialogResult.OK;
            }
            else
            {
                return base.OKToSave();
            }

        }


        /// <summary>
        /// Keeps AlternativeID in step with the HPR textbox: blank or whitespace-only text stores
        /// DBNull and anything else is stored as typed, trimmed or not. This happens alongside the
        /// binding set up in RebindDataSets.
        /// </summary>
        public void HPRNumber_TextChanged(object sender, EventArgs e)
        {
            if (!_loadingData)
            {
                _dirty = true;
                if (bmActor.Position >= 0)
                {
                    DataRowView drv = (DataRowView)bmActor.Current;
                    if (String.IsNullOrWhiteSpace(frmCustomer.txtHPRNumber.Text))
                    {
                        drv.Row["AlternativeID"] = DBNull.Value;
                        return;
                    }
                    drv.Row["AlternativeID"] = frmCustomer.txtHPRNumber.Text;
                }
            }
        }

        /// <summary>
        /// Index 0 is the blank Guid.Empty item and -1 means nothing is selected; both store
        /// DBNull, while any other index stores that item's GUID.
        /// </summary>
        public void CountyPriceList_Changed(object sender, EventArgs e)
        {
            if (!_loadingData)
            {
                _dirty = true;
                if (bmActor.Position >= 0)
                {
                    DataRowView drv = (DataRowView)bmActor.Current;

                    if (frmCustomer.cboCountyPriceList.SelectedIndex > 0)
                    {
                        drv.Row["CountyPriceList_GUID"] = ((OPUS.UI.General.CboItemOpus)frmCustomer.cboCountyPriceList.SelectedItem).GUID;
                    }
                    else
                    {
                        drv.Row["CountyPriceList_GUID"] = DBNull.Value;
                    }
                }
            }
        }

        /// <summary>
        /// The dentist treatment list follows the same rule as the price list: index 0 or below
        /// stores DBNull, and any other index stores the item's GUID.
        /// </summary>
        public void CountyTreatmentListDentist_Changed(object sender, EventArgs e)
        {
            if (!_loadingData)
            {
                _dirty = true;
                if (bmActor.Position >= 0)
                {
                    DataRowView drv = (DataRowView)bmActor.Current;

                    if (frmCustomer.cboCountyTreatmentListDentist.SelectedIndex > 0)
                    {
                        drv.Row["CountyTreatmentListDentist_GUID"] = ((OPUS.UI.General.CboItemOpus)frmCustomer.cboCountyTreatmentListDentist.SelectedItem).GUID;
                    }
                    else
                    {
                        drv.Row["CountyTreatmentListDentist_GUID"] = DBNull.Value;
                    }
                }
            }
        }

        /// <summary>
        /// The hygienist list uses the same index rule as the dentist list, but writes its own
        /// column, so the two stay independent.
        /// </summary>
        public void CountyTreatmentListHygienistChanged(object sender, EventArgs e)
        {
            if (!_loadingData)
            {
                _dirty = true;
                if (bmActor.Position >= 0)
                {
                    DataRowView drv = (DataRowView)bmActor.Current;

                    if (frmCustomer.cboCountyTreatmentListHygienist.SelectedIndex > 0)
                    {
                        drv.Row["CountyTreatmentListHygienist_GUID"] = ((OPUS.UI.General.CboItemOpus)frmCustomer.cboCountyTreatmentListHygienist.SelectedItem).GUID;
                    }
                    else
                    {
                        drv.Row["CountyTreatmentListHygienist_GUID"] = DBNull.Value;
                    }
                }
            }
        }

        /// <summary>
        /// Stores 1 when the checkbox is checked and 0 when it is not, never DBNull, so once
        /// touched the column always has a value.
        /// </summary>
        public void DemandCertificateNr_Changed(object sender, EventArgs e)
        {
            if (!_loadingData)
            {
                _dirty = true;
                if (bmActor.Position >= 0)
                {
                    DataRowView drv = (DataRowView)bmActor.Current;

                    if (frmCustomer.chkDemandCertificateNr.Checked)
                    {
                        drv.Row["DemandCertificateNr"] = 1;
                    }
                    else
                    {
                        drv.Row["DemandCertificateNr"] = 0;
                    }
                }
            }
        }



        /// <summary>
        /// Same pattern for CheckCertificateNr: checked gives 1 and unchecked gives 0.
        /// </summary>
        public void CheckCertificateNr_Changed(object sender, EventArgs e)
        {
            if (!_loadingData)
            {
                _dirty = true;
                if (bmActor.Position >= 0)
                {
                    DataRowView drv = (DataRowView)bmActor.Current;

                    if (frmCustomer.chkCheckCertificateNr.Checked)
                    {
                        drv.Row["CheckCertificateNr"] = 1;
                    }
                    else
                    {
                        drv.Row["CheckCertificateNr"] = 0;
                    }
                }
            }
        }

        /// <summary>
        /// Same pattern for DemandSpecialCondition: checked gives 1 and unchecked gives 0.
        /// </summary>
        public void DemandSpecialCondition_Changed(object sender, EventArgs e)
        {
            if (!_loadingData)
            {
                _dirty = true;
                if (bmActor.Position >= 0)
                {
                    DataRowView drv = (DataRowView)bmActor.Current;

                    if (frmCustomer.chkDemandSpecialCondition.Checked)
                    {
                        drv.Row["DemandSpecialCondition"] = 1;
                    }
                    else
                    {
                        drv.Row["DemandSpecialCondition"] = 0;
                    }
                }
            }
        }

        /// <summary>
        /// Writes the period start code for the radio that raised the event, matching
        /// setOptPeriodStart: 1 for start of year and 2 for last US. Any other sender leaves the
        /// column unchanged.
        /// </summary>
        public void PeriodStart_Changed(object sender, EventArgs e)
        {
            if (!_loadingData)
            {
                _dirty = true;
                if (bmActor.Position >= 0)
                {
                    DataRowView drv = (DataRowView)bmActor.Current;

                    if (sender == frmCustomer.radioStartOfYear)
                    {
                        drv.Row["PeriodStart"] = (short)1;
                    }
                    else if (sender == frmCustomer.radioLastUS)
                    {
                        drv.Row["PeriodStart"] = (short)2;
                    }
                }
            }
        }

        /// <summary>
        /// Stores the selected care model item itself; index 0 or below stores DBNull, matching
        /// SetCboCareModel, which falls back to index 0 for unknown or missing models.
        /// </summary>
        public void CountyCareModel_Changed(object sender, EventArgs e)
        {
            if (!_loadingData)
            {
                _dirty = true;
                if (bmActor.Position >= 0)
                {
                    DataRowView drv = (DataRowView)bmActor.Current;

                    if (frmCustomer.cboCareModel.SelectedIndex > 0)
                    {
                        drv.Row["CareModel"] = frmCustomer.cboCareModel.SelectedItem;
                    }
                    else
                    {
                        drv.Row["CareModel"] = DBNull.Value;
                    }
                }
            }
        }
    }
}
