/*
 * Shows one actor's FK insurance state and lets the user refresh it or register a foreign patient.
 * The constructor builds the two grids' columns, then FillFormData fills the eligibility,
 * high-cost, grant, special-grant and subscription controls from
 * DentalWebService.GetSeFKPatientByActorID, and FillPatientInfo fills the identity labels and
 * private fields from either the active customer or MainWebService. Those fields (_ssn, _country,
 * _passportNo, _EUCertificateNo, names, birth date) are what checkPatient_Click and
 * cmdCreatePatient_Click pass to the versioned Tanden web calls. The "..." button grows the form
 * and binds claim and subscription messages to two grids, filtered from the high-cost start date.
 */
#region

using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using System.Text.RegularExpressions;

using OPUS.General;
using OPUS.UI.General;
using OPUS.Data.Main;
using OPUS.UI.General.Properties;
using OPUS.BusinessLogic.Enums;

using OpusPatient = OPUS.Global.PatientHandler;
using static OPUS.UI.General.UserMessage;

#endregion

namespace OPUS.UI.Dental
{
    /// <summary>
    /// Shows all insurance information for a patient.
    /// </summary>
    public partial class frmSeFKPatientActor : frmBase
    {
        /// <summary>
        /// Actor whose FK data is shown; -1 until the constructor runs. ExpandInfo, OpenTVR's data,
        /// the check call and the register call all use it.
        /// </summary>
        private int _actorID = -1;
        /// <summary>
        /// Set only in FillPatientInfo; stays default(DateTime) when the patient row has a DBNull
        /// BirthDate or the active customer is not a Patient, and is then sent as is to the
        /// register call.
        /// </summary>
        private DateTime _birthDate;
        /// <summary>
        /// Set in FillFormData only when HighCostStartDate holds a real date (neither
        /// DateTime.MinValue nor the 1901-01-01 sentinel); while it has no value, the "active
        /// period" filter is skipped and every claim row is shown.
        /// </summary>
        private DateTime? _HCPStart;
        private decimal _calculatedSum;
        /// <summary>
        /// The identity strings start as "" so CheckForeignID's comparisons and the web calls get a
        /// string even before FillPatientInfo runs; an empty _country is treated as Swedish by
        /// CheckForeignID.
        /// </summary>
        private string _EUCertificateNo = "";
        private string _passportNo = "";
        private string _ssn = "";
        private string _country = "";
        private string _surname = "";
        private string _name = "";
        private DataGridCell _previousCell;
        /// <summary>
        /// One instance kept for the form's lifetime; OpenTVR calls it each time a claim is opened
        /// from the context menu.
        /// </summary>
        private UISeTVR2008 _uiSeTVR2008 = new UISeTVR2008();


        #region Constructor

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="actorID">The requested insurance actorID.</param>
        public frmSeFKPatientActor(int actorID)
        {
            // Stored before InitializeComponent; FillPatientInfo sets it and resets the identity
            // fields again, so these assignments only matter if that method throws early.
            _actorID = actorID;
            _passportNo = "";
            _EUCertificateNo = "";
            _ssn = "";
            _country = "";
            _calculatedSum = 0;

            // Must run first: Translate, the grid setup and both fill methods all touch controls
            // created here.
            InitializeComponent();
            // Replaces the designer's English captions; must follow InitializeComponent and
            // precede the fills, which set some of the same labels' data text.
            Translate();

            // Columns are added by code because AutoGenerateColumns is off; they must exist before
            // ExpandInfo sets a DataSource, or no bound column would appear.
            InitExtendedGrid();
            InitSubscriptionGrid();

            // FillFormData also sets _HCPStart, which ExpandInfo later needs for its filter;
            // FillPatientInfo does not depend on it, so the two calls could only swap if that
            // stays true.
            FillFormData(actorID);
            FillPatientInfo(actorID);
        }

        #endregion

        #region Methods

        /// <summary>
        /// Reads one DataSet with three tables: the first row of SeFKPatientActor, the first row of
        /// SeDentalcareContract, and every row of SeDentalcareContractDiagnosis. Does nothing when
        /// the active customer is not a Patient, so controls then keep their designer text. Any
        /// exception goes to HandleError and leaves the controls filled only up to the failing
        /// step. Called by the constructor and again by checkPatient_Click after a check.
        /// </summary>
        private void FillFormData(int actorID)
        {
            try
            {
                OPUS.Global.OpusGlobal opusMain = OPUS.Global.OpusGlobal.Instance();

                // The Patient check gates the whole fill, but the data is still fetched for the
                // actorID argument, which need not be the active customer.
                if (opusMain.ActiveCustomer.ActorType == OPUS.Data.Main.ActorType.Patient)
                {
                    OPUS.Data.Main.Patient patient = (OPUS.Data.Main.Patient)opusMain.ActiveCustomer;
                    DataSet ds = opusMain.DentalWebService.GetSeFKPatientByActorID(actorID);
                    DataRow row = null;
                    // Sentinel date: a date column equal to this or to DateTime.MinValue is shown
                    // as ResText_Unknown instead of a date, the same as DBNull. For example, a
                    // StartDate1 of 1901-01-01 leaves txtStartDate1 showing the unknown text.
                    DateTime oDate = new DateTime(1901, 1, 1);

                    // With no FK row, the else branch at the end sets the date fields to unknown
                    // and the last-checked label to "never".
                    if (ds.Tables["SeFKPatientActor"].Rows.Count != 0)
                    {
                        row = ds.Tables["SeFKPatientActor"].Rows[0];

                        //Insurance status
                        txtHighCostAmount.Text = row["HighCostAmount"].ToString();

                        // A non-blank FKCommentary from the server replaces the fixed eligibility
                        // text in both branches below; the fixed texts are only fallbacks.
                        string fkCommentary = row["FKCommentary"].NotDBNullString();
                        // Eligible and not-eligible differ only in the fallback text and the
                        // warning icon.
                        if (row["EligibilityStatus"].NotDBNullBool())
                        {
                            if(string.IsNullOrWhiteSpace(fkCommentary))
                            {
                                this.lblEligibility.Text = "Patienten finns registrerad för tandvård hos Försäkringskassan.";
                            }
                            else
                            {
                                this.lblEligibility.Text = fkCommentary;
                            }
                            
                        }
                        else
                        {
                            if (string.IsNullOrWhiteSpace(fkCommentary))
                            {
                                this.lblEligibility.Text = "Vid inrapportering kommer ärendet handläggas manuellt för att fastställa om patienten har rätt till statligt tandvårdsstöd.";
                            }
                            else
                            {
                                this.lblEligibility.Text = fkCommentary;
                            }
                            // Nothing in this method hides the icon again, so on a reload after a
                            // check it stays visible once it has been shown.
                            this.picWarning3.Visible = true;
                        }

                        // Shows the create controls when FKRegistered is false; when true they are
                        // left as they are, and checkPatient_Click sets all three explicitly after
                        // a reload.
                        if (row["FKRegistered"].NotDBNullBool() == false)
                        {
                            this.cmdCreatePatient.Visible = true;
                            this.lblError.Visible = true;
                            this.lblCreatePatient.Visible = true;
                        }

                        // Each date below follows the same three cases: DBNull gives the unknown
                        // text, a sentinel date gives the unknown text, otherwise the short date
                        // in the current culture.
                        if (row["HighCostStartDate"] != DBNull.Value)
                        {
                            DateTime tmpStart = (DateTime)row["HighCostStartDate"];
                            if (tmpStart != DateTime.MinValue && tmpStart != oDate)
                            {
                                txtHighCostStartDate.Text = tmpStart.ToShortDateString();
                                // Only a real start date is stored; a DBNull or sentinel value
                                // leaves _HCPStart as it was before this call.
                                _HCPStart = tmpStart;
                            }
                            else
                            {
                                txtHighCostStartDate.Text = Resources.ResText_Unknown;
                            }
                        }
                        else
                        {
                            txtHighCostStartDate.Text = Resources.ResText_Unknown;
                        }

                        // Same three-case rule as the start date, without storing anything.
                        if (row["HighCostEndDate"] != DBNull.Value)
                        {
                            DateTime tmpEnd = (DateTime)row["HighCostEndDate"];
                            if (tmpEnd != DateTime.MinValue && tmpEnd != oDate)
                            {
                                txtHighCostEndDate.Text = tmpEnd.ToShortDateString();
                            }
                            else
                            {
                                txtHighCostEndDate.Text = Resources.ResText_Unknown;
                            }
                        }
                        else
                        {
                            txtHighCostEndDate.Text = Resources.ResText_Unknown;
                        }

                        // Same three-case rule for the last treatment date.
                        if (row["LastTreatmentDate"] != DBNull.Value)
                        {
                            DateTime tmp = (DateTime)row["LastTreatmentDate"];
                            if (tmp != DateTime.MinValue && tmp != oDate)
                            {
                                txtLastTreatmentDate.Text = tmp.ToShortDateString();
                            }
                            else
                            {
                                txtLastTreatmentDate.Text = Resources.ResText_Unknown;
                            }
                        }
                        else
                        {
                            txtLastTreatmentDate.Text = Resources.ResText_Unknown;
                        }


                        //Usage
                        chkUsed1.Checked = (Boolean)row["Used1"];
                        // Used1 on the line above is cast straight to Boolean, so a DBNull there
                        // throws and the catch ends the fill; the amounts use ToString, which
                        // shows DBNull as empty text.
                        txtAmount1.Text = row["Amount1"].ToString();

                        // First grant period's dates, using the same three-case rule.
                        if (row["StartDate1"] != DBNull.Value)
                        {
                            DateTime date = (DateTime)row["StartDate1"];
                            if (date != DateTime.MinValue && date != oDate)
                            {
                                txtStartDate1.Text = date.ToShortDateString();
                            }
                            else
                            {
                                txtStartDate1.Text = Resources.ResText_Unknown;
                            }
                        }
                        else
                        {
                            txtStartDate1.Text = Resources.ResText_Unknown;
                        }

                        if (row["EndDate1"] != DBNull.Value)
                        {
                            DateTime date = (DateTime)row["EndDate1"];
                            if (date != DateTime.MinValue && date != oDate)
                            {
                                txtEndDate1.Text = date.ToShortDateString();
                            }
                            else
                            {
                                txtEndDate1.Text = Resources.ResText_Unknown;
                            }
                        }
                        else
                        {
                            txtEndDate1.Text = Resources.ResText_Unknown;
                        }

                        // Second grant period mirrors the first, including the direct Boolean
                        // cast.
                        chkUsed2.Checked = (Boolean)row["Used2"];
                        txtAmount2.Text = row["Amount2"].ToString();

                        if (row["StartDate2"] != DBNull.Value)
                        {
                            DateTime date = (DateTime)row["StartDate2"];
                            if (date != DateTime.MinValue && date != oDate)
                            {
                                txtStartDate2.Text = date.ToShortDateString();
                            }
                            else
                            {
                                txtStartDate2.Text = Resources.ResText_Unknown;
                            }
                        }
                        else
                        {
                            txtStartDate2.Text = Resources.ResText_Unknown;
                        }

                        if (row["EndDate2"] != DBNull.Value)
                        {
                            DateTime date = (DateTime)row["EndDate2"];
                            if (date != DateTime.MinValue && date != oDate)
                            {
                                txtEndDate2.Text = date.ToShortDateString();
                            }
                            else
                            {
                                txtEndDate2.Text = Resources.ResText_Unknown;
                            }
                        }
                        else
                        {
                            txtEndDate2.Text = Resources.ResText_Unknown;
                        }

                        // Shows date and time to the minute in "yyyy-MM-dd HH:mm" after the
                        // resource label; DBNull or sentinel shows ResText_Never instead of
                        // ResText_Unknown.
                        if (row["LastCheckedDate"] != DBNull.Value)
                        {
                            DateTime date = (DateTime)row["LastCheckedDate"];
                            if (date != DateTime.MinValue && date != oDate)
                            {
                                lblLastCheckedDate.Text = $"{Resources.ResText_FK_LastCheckedDate}: {date.ToString("yyyy-MM-dd HH:mm")}";
                            }
                            else
                            {
                                lblLastCheckedDate.Text = Resources.ResText_Never;
                            }
                        }
                        else
                        {
                            lblLastCheckedDate.Text = Resources.ResText_Never;
                        }

                        // Special Tandvårdsstöd
                        if (row["StbAmountAvailable"] != DBNull.Value)
                        {
                            // Both special-grant amount boxes are written only when
                            // StbAmountAvailable has a value; otherwise they keep whatever text
                            // they had.
                            txtSTBAmount.Text = "600,00";
                            txtSTBAmountAvailable.Text = row["StbAmountAvailable"].ToString();
                        }
                        // Unlike the other dates, the special-grant dates and ID become empty text
                        // on DBNull, and no sentinel check is made, so a 1901-01-01 value would be
                        // shown as a date.
                        txtSTBEndDate.Text = row["StbValidTo"] == DBNull.Value ? "" : Convert.ToDateTime(row["StbValidTo"]).ToShortDateString();
                        txtSTBStartDate.Text = row["StbValidFrom"] == DBNull.Value ? "" : Convert.ToDateTime(row["StbValidFrom"]).ToShortDateString();
                        txtPatientSTBId.Text = row["PatientStbId"] == DBNull.Value ? "" : row["PatientStbId"].ToString();
                    }
                    else
                    {
                        // Only the date fields and the last-checked label are reset; amounts,
                        // checkboxes and the eligibility text keep their earlier values.
                        txtHighCostStartDate.Text = Resources.ResText_Unknown;
                        txtHighCostEndDate.Text = Resources.ResText_Unknown;
                        txtLastTreatmentDate.Text = Resources.ResText_Unknown;
                        txtStartDate1.Text = Resources.ResText_Unknown;
                        txtEndDate1.Text = Resources.ResText_Unknown;
                        txtStartDate2.Text = Resources.ResText_Unknown;
                        txtEndDate2.Text = Resources.ResText_Unknown;
                        lblLastCheckedDate.Text = Resources.ResText_Never;
                    }

                    // The Abonnemang radio button is enabled only while a contract row exists, so
                    // the subscription grid can be shown only for patients with a contract.
                    if (ds.Tables["SeDentalcareContract"].Rows.Count != 0)
                    {
                        rbtSubscription.Enabled = true;

                        row = ds.Tables["SeDentalcareContract"].Rows[0];
                        // Active is cast straight to Boolean, so a DBNull there throws into the
                        // catch below.
                        chkActive.Checked = (Boolean)row["Active"];
                        txtContractID.Text = row["DentalCareContractID"].NotDBNullString();
                        // A DBNull provider gets the fixed text "annan ägare"; otherwise the
                        // provider ID itself is shown in the provider-name box.
                        if (row["CareProviderID"] == DBNull.Value)
                        {
                            txtProviderName.Text = "annan ägare";
                        }
                        else
                        {
                            txtProviderName.Text = row["CareProviderID"].ToString();
                        }
                        if (row["ContractPrice"] == DBNull.Value)
                        {
                            txtContractPrice.Text = "";
                        }
                        else
                        {
                            // The price is shown as the raw value followed by " kr"; DBNull gives
                            // an empty box.
                            txtContractPrice.Text = row["ContractPrice"].ToString() + " kr";
                        }

                        // Contract dates use the same three-case rule as the FK dates.
                        if (row["StartDate"] != DBNull.Value)
                        {
                            DateTime date = (DateTime)row["StartDate"];
                            if (date != DateTime.MinValue && date != oDate)
                            {
                                txtStartDate.Text = date.ToShortDateString();
                            }
                            else
                            {
                                txtStartDate.Text = Resources.ResText_Unknown;
                            }
                        }
                        else
                        {
                            txtStartDate.Text = Resources.ResText_Unknown;
                        }

                        if (row["EndDate"] != DBNull.Value)
                        {
                            DateTime date = (DateTime)row["EndDate"];
                            if (date != DateTime.MinValue && date != oDate)
                            {
                                txtEndDate.Text = date.ToShortDateString();
                            }
                            else
                            {
                                txtEndDate.Text = Resources.ResText_Unknown;
                            }
                        }
                        else
                        {
                            txtEndDate.Text = Resources.ResText_Unknown;
                        }
                    }
                    else
                    {
                        // With no contract, every contract field is cleared and the radio button
                        // disabled, so data from an earlier load cannot remain.
                        txtStartDate.Text = Resources.ResText_Unknown;
                        txtEndDate.Text = Resources.ResText_Unknown;
                        txtProviderName.Text = "";
                        txtContractID.Text = "";
                        txtContractPrice.Text = "";
                        chkActive.Checked = false;
                        rbtSubscription.Enabled = false;
                    }

                    // The diagnosis list is filled from the same DataSet whether or not a contract
                    // row exists.
                    FillLstDentalcareContractDiagnosis(ds);
                }
            }
            catch (Exception ex)
            {
                // Errors go to the base form's handler; the form stays open with partly filled
                // controls.
                HandleError(ex);
            }
        }

        /// <summary>
        /// Defines the claim grid's columns by name. CellFormatting, CurrentCellChanged,
        /// ExpandInfo's row filter and OpenTVR all look columns up by these names, so renaming one
        /// breaks those lookups. DisplayIndex values 0 to 7 fix the visible order; the two hidden
        /// columns carry data for OpenTVR.
        /// </summary>
        private void InitExtendedGrid()
        {
            gridExtendedInfo.ReadOnly = true;
            gridExtendedInfo.AllowUserToAddRows = false;
            gridExtendedInfo.AutoGenerateColumns = false;
            // MultiSelect together with the designer's CellSelect mode lets the user pick several
            // amount cells, which gridExtendedInfo_CurrentCellChanged adds up.
            gridExtendedInfo.MultiSelect = true;
            gridExtendedInfo.DefaultCellStyle.SelectionBackColor = Color.LightSteelBlue;
            gridExtendedInfo.AllowUserToResizeRows = false;

            // Hidden, but OpenTVR reads it from the current row to open the claim.
            gridExtendedInfo.Columns.Add("SeClaimMessageID", "SeClaimMessageID");
            gridExtendedInfo.Columns["SeClaimMessageID"].Visible = false;
            gridExtendedInfo.Columns["SeClaimMessageID"].DataPropertyName = "SeClaimMessageID";

            // Hidden; OpenTVR uses it to pick between View and ViewCorrected mode.
            gridExtendedInfo.Columns.Add("PreAssessmentClaimStatus", "PreAssessmentClaimStatus");
            gridExtendedInfo.Columns["PreAssessmentClaimStatus"].Visible = false;
            gridExtendedInfo.Columns["PreAssessmentClaimStatus"].DataPropertyName = "PreAssessmentClaimStatus";

            // Also the column ExpandInfo makes current on the last row, and one of the two dates
            // the active-period filter compares.
            gridExtendedInfo.Columns.Add("LastTreatmentDate", "Beh. datum");
            gridExtendedInfo.Columns["LastTreatmentDate"].DisplayIndex = 0;
            gridExtendedInfo.Columns["LastTreatmentDate"].DataPropertyName = "LastTreatmentDate";
            gridExtendedInfo.Columns["LastTreatmentDate"].Width = 86;
            gridExtendedInfo.Columns["LastTreatmentDate"].DefaultCellStyle.Format = "yyyy-MM-dd";
            gridExtendedInfo.Columns.Add("ClaimAmount", "Summa");
            gridExtendedInfo.Columns["ClaimAmount"].DisplayIndex = 1;
            gridExtendedInfo.Columns["ClaimAmount"].DataPropertyName = "ClaimAmount";
            gridExtendedInfo.Columns["ClaimAmount"].Width = 65;
            gridExtendedInfo.Columns["ClaimAmount"].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;
            gridExtendedInfo.Columns.Add("RefPrice", "Ref. pris");
            gridExtendedInfo.Columns["RefPrice"].DisplayIndex = 2;
            gridExtendedInfo.Columns["RefPrice"].DataPropertyName = "RefPrice";
            gridExtendedInfo.Columns["RefPrice"].Width = 65;
            gridExtendedInfo.Columns["RefPrice"].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;
            // RefPrice shows two decimals; ClaimAmount and the result columns keep the bound
            // value's default text.
            gridExtendedInfo.Columns["RefPrice"].DefaultCellStyle.Format = "0.00";
            gridExtendedInfo.Columns.Add("ATBAmount", "ATB");
            gridExtendedInfo.Columns["ATBAmount"].DisplayIndex = 3;
            gridExtendedInfo.Columns["ATBAmount"].DataPropertyName = "ATBAmount";
            gridExtendedInfo.Columns["ATBAmount"].Width = 65;
            gridExtendedInfo.Columns["ATBAmount"].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            gridExtendedInfo.Columns.Add("STBAmount", "STB");
            gridExtendedInfo.Columns["STBAmount"].DisplayIndex = 4;
            gridExtendedInfo.Columns["STBAmount"].DataPropertyName = "STBAmount";
            gridExtendedInfo.Columns["STBAmount"].Width = 65;
            gridExtendedInfo.Columns["STBAmount"].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            // OpusClaimAmountResult and ClaimAmountResult are, with ClaimAmount and RefPrice, the
            // four columns whose selected cells are summed.
            gridExtendedInfo.Columns.Add("OpusClaimAmountResult", "Begärt");
            gridExtendedInfo.Columns["OpusClaimAmountResult"].DisplayIndex = 5;
            gridExtendedInfo.Columns["OpusClaimAmountResult"].DataPropertyName = "OpusClaimAmountResult";
            gridExtendedInfo.Columns["OpusClaimAmountResult"].Width = 65;
            gridExtendedInfo.Columns["OpusClaimAmountResult"].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;
            gridExtendedInfo.Columns.Add("ClaimAmountResult", "Godkänt");
            gridExtendedInfo.Columns["ClaimAmountResult"].DisplayIndex = 6;
            gridExtendedInfo.Columns["ClaimAmountResult"].DataPropertyName = "ClaimAmountResult";
            gridExtendedInfo.Columns["ClaimAmountResult"].Width = 65;
            gridExtendedInfo.Columns["ClaimAmountResult"].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;
            // Raw codes in this column are turned into short text by
            // gridExtendedInfo_CellFormatting.
            gridExtendedInfo.Columns.Add("FKResponse", "Svar");
            gridExtendedInfo.Columns["FKResponse"].DisplayIndex = 7;
            gridExtendedInfo.Columns["FKResponse"].DataPropertyName = "FKResponse";
            gridExtendedInfo.Columns["FKResponse"].Width = 60;
            gridExtendedInfo.Columns["FKResponse"].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            // Fill mode makes the response column take whatever width the fixed columns leave.
            gridExtendedInfo.Columns["FKResponse"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
        }

        /// <summary>
        /// Defines the subscription grid's columns; ExpandInfo binds it to the
        /// SeDentalCareContractMessage table, and it stays hidden until the Abonnemang radio button
        /// is checked.
        /// </summary>
        private void InitSubscriptionGrid()
        {
            gridSubscription.ReadOnly = true;
            gridSubscription.AllowUserToAddRows = false;
            gridSubscription.AutoGenerateColumns = false;
            // Runs after InitializeComponent, so full-row selection replaces the CellSelect mode
            // the designer sets.
            gridSubscription.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            gridSubscription.MultiSelect = true;
            gridSubscription.DefaultCellStyle.SelectionBackColor = Color.LightSteelBlue;
            gridSubscription.AllowUserToResizeRows = false;
            gridSubscription.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False;

            gridSubscription.Columns.Add("DentalcareContractID", "Avtal ID");
            gridSubscription.Columns["DentalcareContractID"].DisplayIndex = 0;
            gridSubscription.Columns["DentalcareContractID"].DataPropertyName = "DentalcareContractID";
            gridSubscription.Columns["DentalcareContractID"].Width = 80;
            gridSubscription.Columns.Add("StartDate", "Startdatum");
            gridSubscription.Columns["StartDate"].DisplayIndex = 1;
            gridSubscription.Columns["StartDate"].DataPropertyName = "StartDate";
            gridSubscription.Columns["StartDate"].Width = 75;
            gridSubscription.Columns["StartDate"].DefaultCellStyle.Format = "yyyy-MM-dd";
            gridSubscription.Columns.Add("EndDate", "Slutdatum");
            gridSubscription.Columns["EndDate"].DisplayIndex = 2;
            gridSubscription.Columns["EndDate"].DataPropertyName = "EndDate";
            gridSubscription.Columns["EndDate"].Width = 75;
            gridSubscription.Columns["EndDate"].DefaultCellStyle.Format = "yyyy-MM-dd";
            gridSubscription.Columns.Add("ContractPrice", "Pris");
            gridSubscription.Columns["ContractPrice"].DisplayIndex = 3;
            gridSubscription.Columns["ContractPrice"].DataPropertyName = "ContractPrice";
            gridSubscription.Columns["ContractPrice"].Width = 60;
            gridSubscription.Columns["ContractPrice"].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;
            gridSubscription.Columns["ContractPrice"].DefaultCellStyle.Format = "0.00";
            gridSubscription.Columns.Add("ATBDemand", "Antal ATB");
            gridSubscription.Columns["ATBDemand"].DisplayIndex = 4;
            gridSubscription.Columns["ATBDemand"].DataPropertyName = "ATBDemand";
            gridSubscription.Columns["ATBDemand"].Width = 76;
            gridSubscription.Columns["ATBDemand"].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            // Format "0" shows the ATB count without decimals.
            gridSubscription.Columns["ATBDemand"].DefaultCellStyle.Format = "0";

            gridSubscription.Columns.Add("ATBDemandAmount", "Summa ATB");
            gridSubscription.Columns["ATBDemandAmount"].DisplayIndex = 5;
            gridSubscription.Columns["ATBDemandAmount"].DataPropertyName = "ATBDemandAmount";
            gridSubscription.Columns["ATBDemandAmount"].Width = 82;
            gridSubscription.Columns["ATBDemandAmount"].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;
            gridSubscription.Columns.Add("SubmitDate", "Skickad");
            gridSubscription.Columns["SubmitDate"].DisplayIndex = 6;
            gridSubscription.Columns["SubmitDate"].DataPropertyName = "SubmitDate";
            gridSubscription.Columns["SubmitDate"].Width = 76;
            gridSubscription.Columns["SubmitDate"].DefaultCellStyle.Format = "yyyy-MM-dd";

        }

        /// <summary>
        /// Clears the list, then adds one CboItemOpus per diagnosis row, pairing
        /// SeDentalCareContractDiagnosisID with diagnosisCode; duplicate rows give duplicate items.
        /// A non-int ID makes the cast throw, leaving the list holding only the rows added before
        /// it.
        /// </summary>
        private void FillLstDentalcareContractDiagnosis(DataSet dsDiagnosis)
        {
            try
            {
                // Clearing first keeps a reload after a check from doubling the entries.
                lstDentalcareContractDiagnosis.Items.Clear();

                if (dsDiagnosis.Tables["SeDentalcareContractDiagnosis"].Rows.Count != 0)
                {
                    for (int i = 0; i < dsDiagnosis.Tables["SeDentalcareContractDiagnosis"].Rows.Count; i++)
                    {
                        DataRow row = dsDiagnosis.Tables["SeDentalcareContractDiagnosis"].Rows[i];

                        CboItemOpus opusItem = new CboItemOpus((int)row["SeDentalCareContractDiagnosisID"], row["diagnosisCode"].ToString());
                        lstDentalcareContractDiagnosis.Items.Add(opusItem);
                    }
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Fills the identity labels and the fields that the check and create calls send. When
        /// actorID is the active customer, values come from that in-memory object; otherwise from
        /// the Patient and Address tables of GetPatientDynamicByID. The fields are reset first so
        /// values from an earlier call cannot carry over.
        /// </summary>
        private void FillPatientInfo(int actorID)
        {
            try
            {
                _actorID = actorID;
                _passportNo = "";
                _EUCertificateNo = "";
                _ssn = "";
                _country = "";

                DataRow patientrow = null;
                DataRow addressRow = null;
                OPUS.Global.OpusGlobal opusMain = OPUS.Global.OpusGlobal.Instance();

                // Only an exact ActorID match uses the in-memory customer; any other ID is fetched
                // from the web service.
                if (actorID == opusMain.ActiveCustomer.ActorID)
                { //Aktuell patient finns
                    // The chained assignment stores the displayed personal number in both the
                    // label and _ssn, so CheckForeignID validates the displayed form, which may
                    // include a hyphen.
                    _ssn = lblPersonalNo.Text = opusMain.ActiveCustomer.DisplayedPersonalNo;
                    this.lblPatientName.Text = opusMain.ActiveCustomer.DisplayedName;

                    this.lblAddress1.Text = opusMain.ActiveCustomer.Address1;
                    this.lblCity.Text = opusMain.ActiveCustomer.City;
                    this.lblPostalCode.Text = opusMain.ActiveCustomer.PostalCode;

                    //Temp för utlänningar
                    if (opusMain.ActiveCustomer is OPUS.Data.Main.Patient)
                    {
                        _EUCertificateNo = ((OPUS.Data.Main.Patient)opusMain.ActiveCustomer).EUCertificateNo;
                        _passportNo = ((OPUS.Data.Main.Patient)opusMain.ActiveCustomer).PassportNo;
                        _country = ((OPUS.Data.Main.Patient)opusMain.ActiveCustomer).CountryCode;

                        _birthDate = opusMain.ActiveCustomer.BirthDate;
                        _name = opusMain.ActiveCustomer.FirstName;
                        _surname = opusMain.ActiveCustomer.LastName;
                    }
                }
                else
                { //Ny patient

                    // Loads only the patient data selection for this actor; the Patient and
                    // Address tables are then read by name.
                    DataSet ds = opusMain.MainWebService.GetPatientDynamicByID(OPUS.Data.Main.PatientDataSelection.Patient, actorID);
                    if (ds.Tables["Patient"].Rows.Count != 0)
                    {
                        patientrow = ds.Tables["Patient"].Rows[0];

                        // Same chained assignment as above, here from the fetched row.
                        _ssn = lblPersonalNo.Text = patientrow["DisplayedPersonalNo"].NotDBNullString();
                        this.lblPatientName.Text = patientrow["Displayedname"].NotDBNullString();
                        _passportNo = patientrow["PassportNo"].NotDBNullString();
                        _EUCertificateNo = patientrow["EUCertificateNo"].NotDBNullString();
                        // The fetched row's Country column plays the role that the CountryCode
                        // property plays for the active customer.
                        _country = patientrow["Country"].NotDBNullString();
                        // A DBNull BirthDate leaves _birthDate at its default value.
                        if (patientrow["BirthDate"] != DBNull.Value)
                        {
                            _birthDate = (DateTime)patientrow["BirthDate"];
                        }

                        _name = patientrow["FirstName"].NotDBNullString();
                        _surname = patientrow["LastName"].NotDBNullString();
                    }

                    // Without an address row, the address labels keep the designer's sample text.
                    if (ds.Tables["Address"].Rows.Count != 0)
                    {
                        addressRow = ds.Tables["Address"].Rows[0];

                        this.lblAddress1.Text = addressRow["Address1"].NotDBNullString();
                        this.lblCity.Text = addressRow["City"].NotDBNullString();
                        this.lblPostalCode.Text = addressRow["PostalCode"].NotDBNullString();
                    }
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        #endregion

        #region Event handling

        /// <summary>
        /// cmdClose is also the form's CancelButton, so Esc closes the form as well.
        /// </summary>
        private void cmdClose_Click(object sender, System.EventArgs e)
        {
            // Close the window
            base.Close();
        }

        /// <summary>
        /// Decides whether the stored identity is enough for an FK check. A Swedish or blank
        /// country passes at once when _ssn passes both Functions.IsSwedishSSNValid and the regex;
        /// every other case, including a Swedish number that fails, needs an EU certificate or
        /// passport number. Warnings come from the overload; this method only returns the result.
        /// </summary>
        private bool CheckForeignID()
        {
            // Digits, an optional single hyphen, then digits: "12345678-1234" matches, while
            // "1234+5678" or a value with two hyphens does not, and neither does a single digit,
            // since each side needs at least one digit.
            var regex = new Regex(@"^[0-9]+[-]?[0-9]+$");

            if (this._country == "" || this._country == "SE")
            {
                // Both checks must pass; failing either falls through to the foreign-ID rule
                // instead of returning false.
                if (Functions.IsSwedishSSNValid(this._ssn) && regex.IsMatch(this._ssn)) return true;
            }

            // Valideringar framåt gäller för Utlänningar
            // Kontrollera att personer som ej är svenskar har 
            // korrekt info. Annars felmedd.
            if (!CheckForeignID(this._EUCertificateNo, this._passportNo)) return false;

            // Reached only when the foreign-ID overload found at least one ID.
            return true;
        }

        /// <summary>
        /// Registers a non-Swedish patient with FK. The country and IDs are checked on the active
        /// customer, but the values sent are the fields filled by FillPatientInfo. After the
        /// confirmation, the create controls are hidden and the check button enabled before the
        /// call; an exception disables the check button again. The call returns nothing read here,
        /// so the form is not reloaded.
        /// </summary>
        private void cmdCreatePatient_Click(object sender, EventArgs e)
        {
            // Det ska bara vara möjligt att skapa utlänningar från denna ruta...
            OPUS.Global.OpusGlobal opusMain = OPUS.Global.OpusGlobal.Instance();
            // The create button is only made visible by FillFormData, which does nothing unless
            // the active customer is a Patient, so this cast relies on that.
            OPUS.Data.Main.Patient patient = (OPUS.Data.Main.Patient)opusMain.ActiveCustomer;

            // A country code must be exactly two non-blank characters: blank or a three-letter
            // code gets this warning, while "SE" passes here and is refused below.
            if (string.IsNullOrWhiteSpace(patient.CountryCode) || patient.CountryCode.Length != 2)
            {
                ShowWarning("Endast patienter från annat land än Sverige kan skapas hos FK. Om du vill göra det så måste patientens landskod först sättas i patientens registerkort.");
                return;
            }

            // Non-Swedish patients must have an EU certificate or passport number; the overload
            // shows the warning when both are blank.
            if (patient.CountryCode != "SE")
            {
                if (!CheckForeignID(patient.EUCertificateNo, patient.PassportNo)) return;
            }
            else
            {
                ShowWarning("Patienter från Sverige kan inte skapas hos FK.");
                return;
            }

            // The confirmation text comes from the web service; any answer but Yes aborts before
            // any control changes.
            if (ShowQuestion(OPUS.Global.OpusGlobal.Instance().DentalWebService.GetTestimonalMessage()) != DialogResult.Yes) return;

            // Created before the try block so the catch can close it too.
            frmSynchronousStatusInfo frmssi = new frmSynchronousStatusInfo(1);
            try
            {
                // The controls change before the web call, so they stay changed even if no version
                // branch below matches.
                this.cmdCheckPatient.Enabled = true;
                this.cmdCreatePatient.Visible = false;
                this.lblError.Visible = false;
                this.lblCreatePatient.Visible = false;

                // DoEvents lets the status window paint before the blocking web call on the UI
                // thread.
                frmssi.Show();
                Application.DoEvents();

                // Each FKServiceVersion value N maps to TandenRegisterPatient_V(N+1) with the same
                // argument list; a version with no branch makes no call and simply closes the
                // status window.
                if (opusMain.App.FKServiceVersion == FKServiceVersion.Version1)
                {
                    // OBS: Använder _actorID då denna ska vara den nya patientens Actor Id...
                    // Skickar med landskod..
                    opusMain.DentalWebService.TandenRegisterPatient_V2(
                        opusMain.ActiveBusiness.ActorID,
                        opusMain.ActiveBusiness.OrgNo,
                        _country,
                        _actorID,
                        _surname,
                        _name,
                        _birthDate,
                        _ssn,
                        _EUCertificateNo,
                        _passportNo);

                }
                else if (opusMain.App.FKServiceVersion == FKServiceVersion.Version2)
                {
                    // OBS: Använder _actorID då denna ska vara den nya patientens Actor Id...
                    // Skickar med landskod..
                    opusMain.DentalWebService.TandenRegisterPatient_V3(
                        opusMain.ActiveBusiness.ActorID,
                        opusMain.ActiveBusiness.OrgNo,
                        _country,
                        _actorID,
                        _surname,
                        _name,
                        _birthDate,
                        _ssn,
                        _EUCertificateNo,
                        _passportNo);
                }
                else if (opusMain.App.FKServiceVersion == FKServiceVersion.Version3)
                {
                    // OBS: Använder _actorID då denna ska vara den nya patientens Actor Id...
                    // Skickar med landskod..
                    opusMain.DentalWebService.TandenRegisterPatient_V4(
                        opusMain.ActiveBusiness.ActorID,
                        opusMain.ActiveBusiness.OrgNo,
                        _country,
                        _actorID,
                        _surname,
                        _name,
                        _birthDate,
                        _ssn,
                        _EUCertificateNo,
                        _passportNo);
                }
                else if (opusMain.App.FKServiceVersion == FKServiceVersion.Version4)
                {
                    // OBS: Använder _actorID då denna ska vara den nya patientens Actor Id...
                    // Skickar med landskod..
                    opusMain.DentalWebService.TandenRegisterPatient_V5(
                        opusMain.ActiveBusiness.ActorID,
                        opusMain.ActiveBusiness.OrgNo,
                        _country,
                        _actorID,
                        _surname,
                        _name,
                        _birthDate,
                        _ssn,
                        _EUCertificateNo,
                        _passportNo);
                }
                else if (opusMain.App.FKServiceVersion == FKServiceVersion.Version5)
                {
                    // OBS: Använder _actorID då denna ska vara den nya patientens Actor Id...
                    // Skickar med landskod..
                    opusMain.DentalWebService.TandenRegisterPatient_V6(
                        opusMain.ActiveBusiness.ActorID,
                        opusMain.ActiveBusiness.OrgNo,
                        _country,
                        _actorID,
                        _surname,
                        _name,
                        _birthDate,
                        _ssn,
                        _EUCertificateNo,
                        _passportNo);
                }
                else if (opusMain.App.FKServiceVersion == FKServiceVersion.Version6)
                {
                    // OBS: Använder _actorID då denna ska vara den nya patientens Actor Id...
                    // Skickar med landskod..
                    opusMain.DentalWebService.TandenRegisterPatient_V7(
                        opusMain.ActiveBusiness.ActorID,
                        opusMain.ActiveBusiness.OrgNo,
                        _country,
                        _actorID,
                        _surname,
                        _name,
                        _birthDate,
                        _ssn,
                        _EUCertificateNo,
                        _passportNo);
                }
                else if (opusMain.App.FKServiceVersion == FKServiceVersion.Version7)
                {
                    // OBS: Använder _actorID då denna ska vara den nya patientens Actor Id...
                    // Skickar med landskod..
                    opusMain.DentalWebService.TandenRegisterPatient_V8(
                        opusMain.ActiveBusiness.ActorID,
                        opusMain.ActiveBusiness.OrgNo,
                        _country,
                        _actorID,
                        _surname,
                        _name,
                        _birthDate,
                        _ssn,
                        _EUCertificateNo,
                        _passportNo);
                }

                // Closed on success; the catch closes it on failure.
                frmssi.Close();
            }
            catch (Exception ex)
            {
                // On failure the check button is disabled, so the user cannot check a patient
                // whose registration just failed.
                frmssi.Close();
                this.cmdCheckPatient.Enabled = false;
                HandleError(ex);
            }

        }

        /// <summary>
        /// Passes when either the EU certificate number or the passport number is non-blank;
        /// whitespace-only counts as missing. Shared by the create and check paths.
        /// </summary>
        private bool CheckForeignID(string eUCertificateNo, string passportNo)
        {
            // Kontrollera att EU-Nr eller passnummer finns
            if (string.IsNullOrWhiteSpace(eUCertificateNo) && string.IsNullOrWhiteSpace(passportNo))
            {
                // The warning is shown here, so callers just return on false without a message of
                // their own.
                ShowWarning("Patient från annat land än Sverige måste ha antingen ett EU certifikatnummer eller ett passnummer definierat. Dessa sätts i patientens registerkort.");
                return false;
            }

            return true;
        }

        /// <summary>
        /// The wait cursor is reset on both the normal path and the error path, so a failing fetch
        /// does not leave the form busy.
        /// </summary>
        private void cmdExtendedView_Click(object sender, EventArgs e)
        {
            try
            {
                this.Cursor = Cursors.WaitCursor;
                ExpandInfo();
                this.Cursor = Cursors.Default;
            }
            catch (Exception exc)
            {
                this.Cursor = Cursors.Default;
                this.HandleError(exc);
            }
        }

        /// <summary>
        /// Fetches claim and subscription messages for _actorID, enlarges the form, shows the
        /// filter group and hides the "..." button, so one form expands once. Claims are bound
        /// through a DataView so rbt_CheckedChanged can refilter them in place; subscriptions are
        /// bound to their table unfiltered.
        /// </summary>
        private void ExpandInfo()
        {
            // Show Grid
            DataSet tmp = OPUS.Global.OpusGlobal.Instance().DentalWebService.GetExtendedSeFKInfoByActorID(_actorID);
            //For now only Active or all
            DataView dv = new DataView(tmp.Tables["SeClaimMessage"]);
            // The designer's client height of 569 hides the filter group and grids placed from y
            // 561 down; this height brings them into view.
            base.Height = 765;
            grpFilter.Visible = true;
            lblExtendedInfo.Visible = true;
            cmdExtendedView.Visible = false;

            // rbtActive is checked by default in the designer, so the first expand filters when a
            // high-cost start date exists.
            if (rbtActive.Checked && _HCPStart.HasValue)
            {
                // Builds a zero-padded "yyyy-MM-dd" string by hand: month 3 and day 7 become "03"
                // and "07", so the literal has a fixed culture-independent shape.
                var sHCPStart = _HCPStart.Value.Year.ToString() + "-" + _HCPStart.Value.Month.ToString("00") + "-" + _HCPStart.Value.Day.ToString("00");
                // A claim row stays if either its treatment date or its creation date is on or
                // after the high-cost start; the DataView expression compares the date columns
                // with the quoted literal.
                dv.RowFilter = "LastTreatmentDate >= '" + sHCPStart + "' OR CreatedDate >= '" + sHCPStart + "'";
            }
            else
            {
                // An empty filter shows every row.
                dv.RowFilter = "";
            }

            gridExtendedInfo.DataSource = dv;
            if (gridExtendedInfo.Rows.Count > 0)
            {
                // Making the last row's date cell current scrolls to it and fires
                // CurrentCellChanged, which resets the sum tooltips.
                gridExtendedInfo.CurrentCell = gridExtendedInfo["LastTreatmentDate", gridExtendedInfo.Rows.Count - 1];
            }

            // Bound to the table itself, so the claim filter never applies to it.
            gridSubscription.DataSource = tmp.Tables["SeDentalCareContractMessage"];

        }

        /// <summary>
        /// Replaces the FKResponse code with short text only for display; the bound data keeps the
        /// number. 2 shows "FEL", 1 shows " OK ", 4 shows "MAN", and any other value shows "-".
        /// </summary>
        private void gridExtendedInfo_CellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            try
            {
                // Negative column indexes belong to row header cells, which need no formatting.
                if (e.ColumnIndex < 0) return;

                // The lowercase comparison matches the name given in InitExtendedGrid regardless
                // of case.
                if (gridExtendedInfo.Columns[e.ColumnIndex].Name.ToLower() == "fkresponse")
                {
                    if (Convert.ToInt32(e.Value) == 2)
                    {
                        e.Value = "FEL";
                    }
                    else if (Convert.ToInt32(e.Value) == 1)
                    {
                        e.Value = " OK ";
                    }
                    else if (Convert.ToInt32(e.Value) == 4)
                    {
                        e.Value = "MAN";
                    }
                    else
                    {
                        e.Value = "-";
                    }
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// Wired only to rbtActive, but the three radio buttons share grpFilter, so choosing Alla
        /// or Abonnemang unchecks rbtActive and also runs this, clearing the filter. Uses the same
        /// filter as ExpandInfo; the two must be changed together.
        /// </summary>
        private void rbt_CheckedChanged(object sender, EventArgs e)
        {
            // Before ExpandInfo has run there is no DataSource and nothing to filter.
            if (gridExtendedInfo.DataSource == null) return;

            // ExpandInfo always binds a DataView, so this cast matches what it set.
            DataView dv = (DataView)gridExtendedInfo.DataSource;
            if (rbtActive.Checked && _HCPStart.HasValue)
            {
                var sHCPStart = _HCPStart.Value.Year.ToString() + "-" + _HCPStart.Value.Month.ToString("00") + "-" + _HCPStart.Value.Day.ToString("00");
                dv.RowFilter = "LastTreatmentDate >= '" + sHCPStart + "' OR CreatedDate >= '" + sHCPStart + "'";
            }
            else
            {
                dv.RowFilter = "";
            }
        }

        // Visa eller dölj grid för abonnemang.
        private void rbtSubscription_CheckedChanged(object sender, EventArgs e)
        {
            // gridSubscription has the same location and size as gridExtendedInfo and is added to
            // the form's controls before it, so showing it places it in front of the claim grid.
            if (rbtSubscription.Checked)
            {

                gridSubscription.Visible = true;
            }
            else
            {
                gridSubscription.Visible = false;
            }
        }

        // Open TVR via context menu.
        /// <summary>
        /// If one resource is missing, the remaining captions keep their designer text. The error
        /// is only traced and never shown.
        /// </summary>
        public override void Translate()
        {
            // Captions come from two resource sets, this assembly's Properties.Resources and the
            // shared Resources imported at the top; a few captions are fixed Swedish text instead.
            try
            {
                this.Text = Properties.Resources.frmSeFKPatientActor_Text;
                cmdClose.Text = Resources.cmdClose_Text;
                cmdCheckPatient.Text = Properties.Resources.frmSeFKPatientActor_cmdCheckPatient_Text;
                cmdCreatePatient.Text = Properties.Resources.frmSeFKPatientActor_cmdCreatePatient_Text;
                this.grpInsuranceLimit.Text = Properties.Resources.frmSeFKPatientActor_groupBox2_Text;
                this.lblLastTreatmentDate.Text = Properties.Resources.frmSeFKPatientActor_lblLastTreatmentDate_Text;
                this.lblHighCostEndDate.Text = Resources.ResText_FK_HighcostEndDate;
                this.lblHighCostStartDate.Text = Resources.ResText_FK_HighcostStartDate;
                this.lblHighCostAmount.Text = Resources.ResText_Amount;
                this.lblEndDate1.Text = Resources.ResText_FK_EndDate;
                this.lblStartDate1.Text = Resources.ResText_FK_StartDate;
                this.lblAmount1.Text = Resources.ResText_Amount;
                this.grpGeneralGrant1.Text = Properties.Resources.frmSeFKPatientActor_groupBox3_Text;
                this.chkUsed1.Text = Resources.ResText_FK_Used;
                this.chkUsed2.Text = Resources.ResText_FK_Used;
                this.grpSubscription.Text = Properties.Resources.frmSeFKPatientActor_groupBox5_Text;
                chkActive.Text = Properties.Resources.frmSeFKPatientActor_chkActive_Text;
                this.lblEndDate.Text = Resources.ResText_FK_EndDate;
                this.lblStartDate.Text = Resources.ResText_FK_StartDate;
                this.lblContractPrice.Text = Properties.Resources.frmSeFKPatientActor_lblContractPrice_Text;
                // These captions are fixed text, not resources, so they stay the same in any
                // language.
                this.lblProviderName.Text = "Ägare";
                this.lblDiagnosis.Text = Properties.Resources.frmSeFKPatientActor_lblDiagnosis_Text;
                this.grpSubscriptionOwner.Text = Properties.Resources.frmSeFKPatientActor_groupBox7_Text;
                this.lblContractID.Text = "Avtal ID:";
                this.lblSpecialAmount.Text = Resources.ResText_Amount;
                grpSpecialGrant.Text = "Särskilt tandvårdsbidrag";
                lblRemainingAmount.Text = "Kvarvarande belopp";
            }
            catch (Exception exc)
            {
                // Only the message goes to the trace output; the form keeps working with whatever
                // captions were set.
                System.Diagnostics.Trace.WriteLine("Exception: " + exc.Message);
            }
        }


        /// <summary>
        /// Summerar markerade cellers värden.
        /// </summary>
        private void gridExtendedInfo_CurrentCellChanged(object sender, EventArgs e)
        {

            // There is no current cell while a DataSource is being replaced or the grid is empty;
            // returning avoids reading cells then.
            if (gridExtendedInfo.CurrentCell == null)
            {
                return;
            }

            DataGridViewCell cell;
            // Adds up the selected cells in ClaimAmount, RefPrice, OpusClaimAmountResult and
            // ClaimAmountResult whose text passes Functions.IsNumber; cells in other columns are
            // ignored. For example, selecting a ClaimAmount of 100, a RefPrice of 250.50 and an
            // FKResponse cell gives 350.50.
            decimal sum = 0;

            // gridSubscription's CurrentCellChanged is also wired to this handler, but the sum is
            // always taken from gridExtendedInfo's selected cells.
            for (int i = 0; i < gridExtendedInfo.SelectedCells.Count; i++)
            {
                cell = gridExtendedInfo.SelectedCells[i];
                string columnname = gridExtendedInfo.Columns[cell.ColumnIndex].Name.ToLower();
                if (columnname == "claimamount" || columnname == "refprice" || columnname == "opusclaimamountresult" || columnname == "claimamountresult")
                {
                    if (Functions.IsNumber(cell.Value.ToString()))
                    {
                        // Decimal.Parse uses the current culture, the same one the grid used to
                        // format the value.
                        sum += Decimal.Parse(cell.Value.ToString());
                    }
                }

            }
            // The sum is formatted by decimal.ToString in the current culture, with "kr" appended
            // directly.
            var toolTip = "Summa i markerade celler: " + sum.ToString() + "kr";
            // The same tooltip goes on all four summed columns, so hovering any of their headers
            // shows the total.
            gridExtendedInfo.Columns["ClaimAmount"].ToolTipText = toolTip;
            gridExtendedInfo.Columns["RefPrice"].ToolTipText = toolTip;
            gridExtendedInfo.Columns["OpusClaimAmountResult"].ToolTipText = toolTip;
            gridExtendedInfo.Columns["ClaimAmountResult"].ToolTipText = toolTip;

        }

        #endregion

        #region Windows Forms designer code

        /// <summary>
        /// Owns components created with it, among them the context menu; Dispose releases them.
        /// </summary>
        private System.ComponentModel.IContainer components;
        private OpusButton cmdClose;
        private OpusGroupBox groupBox1;
        private OpusLabel lblPostalCode;
        private OpusLabel lblAddress1;
        private OpusLabel lblPersonalNo;
        private OpusLabel lblPatientName;
        private OpusGroupBox grpInsuranceLimit;
        private OpusLabel lblLastCheckedDate;
        private OpusTextBox txtAmount2;
        private OpusTextBox txtAmount1;
        private OpusTextBox txtHighCostAmount;
        private OpusLabel lblEndDate1;
        private OpusLabel lblStartDate1;
        private OpusLabel lblAmount1;
        private OpusLabel lblLastTreatmentDate;
        private OpusLabel lblHighCostEndDate;
        private OpusLabel lblHighCostStartDate;
        private OpusLabel lblHighCostAmount;
        private OpusGroupBox grpGeneralGrant1;
        private OpusTextBox txtEndDate2;
        private OpusTextBox txtStartDate2;
        private OpusTextBox txtEndDate1;
        private OpusTextBox txtStartDate1;
        private OpusTextBox txtLastTreatmentDate;
        private OpusTextBox txtHighCostEndDate;
        private OpusTextBox txtHighCostStartDate;
        private OpusCheckBox chkUsed1;
        private OpusCheckBox chkUsed2;
        private OpusGroupBox grpSubscription;
        private OpusLabel lblEndDate;
        private OpusLabel lblStartDate;
        private OpusLabel lblProviderName;
        private OpusTextBox txtProviderName;
        private OpusTextBox txtEndDate;
        private OpusTextBox txtStartDate;
        /// <summary>
        /// Holds CboItemOpus items pairing a diagnosis ID with its code.
        /// </summary>
        private OpusListBox lstDentalcareContractDiagnosis;
        private OpusLabel lblDiagnosis;
        private OpusGroupBox groupBox6;
        private OpusGroupBox grpSubscriptionOwner;
        private OpusButton cmdCreatePatient;
        private OpusButton cmdCheckPatient;
        private OpusLabel lblEligibility;
        /// <summary>
        /// Claim message grid; its context menu opens the selected claim through OpenTVR.
        /// </summary>
        private OpusDataGridView gridExtendedInfo;
        private OpusRadioButton rbtAll;
        private OpusRadioButton rbtActive;
        private OpusGroupBox grpFilter;
        private OpusButton cmdExtendedView;
        /// <summary>
        /// Shown together with cmdCreatePatient and lblCreatePatient whenever the patient is not
        /// registered with FK.
        /// </summary>
        private System.Windows.Forms.Label lblError;
        private System.Windows.Forms.Label lblCreatePatient;
        private System.Windows.Forms.ContextMenuStrip cmenuExtended;
        private System.Windows.Forms.ToolStripMenuItem mnuOpenTVR;
        private System.Windows.Forms.Label lblExtendedInfo;
        private System.Windows.Forms.PictureBox picWarning3;
        private OpusTextBox txtContractID;
        private OpusLabel lblContractID;
        private OpusLabel lblContractPrice;
        private OpusTextBox txtContractPrice;
        private System.Windows.Forms.CheckBox chkActive;
        /// <summary>
        /// Enabled by FillFormData only when a contract row exists.
        /// </summary>
        private System.Windows.Forms.RadioButton rbtSubscription;
        /// <summary>
        /// Subscription message grid; hidden until rbtSubscription is checked.
        /// </summary>
        private OpusDataGridView gridSubscription;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
        private OpusLabel lblCity;
        private OpusLabel lblUsed2;
        private OpusLabel lblUsed1;
        private OpusGroupBox grpSpecialGrant;
        private OpusTextBox txtSTBAmount;
        private OpusLabel lblSpecialAmount;
        private OpusTextBox txtSTBEndDate;
        private OpusLabel lblSpecialStartDate;
        private OpusTextBox txtSTBStartDate;
        private OpusLabel lblSpecialEndDate;
        private OpusLabel lblRemainingAmount;
        private OpusTextBox txtSTBAmountAvailable;
        private OpusTextBox txtPatientSTBId;
        private OpusLabel lblPatientSTBId;

        /// <summary>
        /// Disposes the designer container before the base form's own cleanup.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }

            base.Dispose(disposing);
        }

        /// <summary>
        /// Opens the claim on the current cell's row. The hidden SeClaimMessageID selects the
        /// claim; a PreAssessmentClaimStatus of 0 opens it in View mode, any other value in
        /// ViewCorrected mode. Without a current cell the row access throws, and mnuOpenTVR_Click's
        /// catch reports it.
        /// </summary>
        private void OpenTVR()
        {
            // Cast directly to int, so the hidden column must hold an integer ID.
            int seClaimMessageID = (int)gridExtendedInfo["SeClaimMessageID", gridExtendedInfo.CurrentCell.OwningRow.Index].Value;
            int preAssessmentStatus = Functions.NotDBNullInt(gridExtendedInfo["PreAssessmentClaimStatus", gridExtendedInfo.CurrentCell.OwningRow.Index].Value);

            // The handler passed is the active customer's from global state, not one looked up
            // from _actorID.
            OPUS.Global.PatientHandler pat = (OpusPatient)OPUS.Global.OpusGlobal.Instance().ActiveCustomerHandler;

            if (preAssessmentStatus == 0)
            {
                _uiSeTVR2008.OpenTVR2008(seClaimMessageID, pat, OPUS.Main.FKClaimMode.View);
            }
            else
            {
                _uiSeTVR2008.OpenTVR2008(seClaimMessageID, pat, OPUS.Main.FKClaimMode.ViewCorrected);
            }
        }

        /// <summary>
        /// Errors from opening the claim are reported instead of ending the event.
        /// </summary>
        private void mnuOpenTVR_Click(object sender, EventArgs e)
        {
            try
            {
                OpenTVR();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }

        }

        /// <summary>
        /// Creates and places the controls at fixed pixel positions. The filter group,
        /// extended-info label, create controls and warning icon start hidden; rbtActive starts
        /// checked; only rbtActive and rbtSubscription have CheckedChanged handlers, and both
        /// grids' CurrentCellChanged events share gridExtendedInfo_CurrentCellChanged.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmSeFKPatientActor));
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle3 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle4 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle5 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle6 = new System.Windows.Forms.DataGridViewCellStyle();
            this.cmdClose = new OPUS.UI.General.OpusButton();
            this.groupBox1 = new OPUS.UI.General.OpusGroupBox();
            this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.lblAddress1 = new OPUS.UI.General.OpusLabel();
            this.lblPostalCode = new OPUS.UI.General.OpusLabel();
            this.lblCity = new OPUS.UI.General.OpusLabel();
            this.lblCreatePatient = new System.Windows.Forms.Label();
            this.lblPersonalNo = new OPUS.UI.General.OpusLabel();
            this.lblPatientName = new OPUS.UI.General.OpusLabel();
            this.cmdCreatePatient = new OPUS.UI.General.OpusButton();
            this.lblError = new System.Windows.Forms.Label();
            this.grpInsuranceLimit = new OPUS.UI.General.OpusGroupBox();
            this.txtLastTreatmentDate = new OPUS.UI.General.OpusTextBox();
            this.txtHighCostEndDate = new OPUS.UI.General.OpusTextBox();
            this.txtHighCostStartDate = new OPUS.UI.General.OpusTextBox();
            this.lblLastTreatmentDate = new OPUS.UI.General.OpusLabel();
            this.lblHighCostEndDate = new OPUS.UI.General.OpusLabel();
            this.lblHighCostStartDate = new OPUS.UI.General.OpusLabel();
            this.lblHighCostAmount = new OPUS.UI.General.OpusLabel();
            this.txtHighCostAmount = new OPUS.UI.General.OpusTextBox();
            this.lblLastCheckedDate = new OPUS.UI.General.OpusLabel();
            this.lblEndDate1 = new OPUS.UI.General.OpusLabel();
            this.lblStartDate1 = new OPUS.UI.General.OpusLabel();
            this.lblAmount1 = new OPUS.UI.General.OpusLabel();
            this.txtAmount2 = new OPUS.UI.General.OpusTextBox();
            this.txtAmount1 = new OPUS.UI.General.OpusTextBox();
            this.grpGeneralGrant1 = new OPUS.UI.General.OpusGroupBox();
            this.lblUsed2 = new OPUS.UI.General.OpusLabel();
            this.lblUsed1 = new OPUS.UI.General.OpusLabel();
            this.chkUsed2 = new OPUS.UI.General.OpusCheckBox();
            this.txtStartDate2 = new OPUS.UI.General.OpusTextBox();
            this.chkUsed1 = new OPUS.UI.General.OpusCheckBox();
            this.txtEndDate2 = new OPUS.UI.General.OpusTextBox();
            this.txtEndDate1 = new OPUS.UI.General.OpusTextBox();
            this.txtStartDate1 = new OPUS.UI.General.OpusTextBox();
            this.grpSubscription = new OPUS.UI.General.OpusGroupBox();
            this.chkActive = new System.Windows.Forms.CheckBox();
            this.lstDentalcareContractDiagnosis = new OPUS.UI.General.OpusListBox();
            this.grpSubscriptionOwner = new OPUS.UI.General.OpusGroupBox();
            this.txtContractID = new OPUS.UI.General.OpusTextBox();
            this.txtProviderName = new OPUS.UI.General.OpusTextBox();
            this.lblContractID = new OPUS.UI.General.OpusLabel();
            this.lblProviderName = new OPUS.UI.General.OpusLabel();
            this.lblDiagnosis = new OPUS.UI.General.OpusLabel();
            this.lblContractPrice = new OPUS.UI.General.OpusLabel();
            this.lblEndDate = new OPUS.UI.General.OpusLabel();
            this.lblStartDate = new OPUS.UI.General.OpusLabel();
            this.txtContractPrice = new OPUS.UI.General.OpusTextBox();
            this.txtEndDate = new OPUS.UI.General.OpusTextBox();
            this.txtStartDate = new OPUS.UI.General.OpusTextBox();
            this.groupBox6 = new OPUS.UI.General.OpusGroupBox();
            this.picWarning3 = new System.Windows.Forms.PictureBox();
            this.lblEligibility = new OPUS.UI.General.OpusLabel();
            this.cmdCheckPatient = new OPUS.UI.General.OpusButton();
            this.gridExtendedInfo = new OPUS.UI.General.OpusDataGridView();
            this.cmenuExtended = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.mnuOpenTVR = new System.Windows.Forms.ToolStripMenuItem();
            this.rbtAll = new OPUS.UI.General.OpusRadioButton();
            this.rbtActive = new OPUS.UI.General.OpusRadioButton();
            this.grpFilter = new OPUS.UI.General.OpusGroupBox();
            this.rbtSubscription = new System.Windows.Forms.RadioButton();
            this.cmdExtendedView = new OPUS.UI.General.OpusButton();
            this.lblExtendedInfo = new System.Windows.Forms.Label();
            this.gridSubscription = new OPUS.UI.General.OpusDataGridView();
            this.grpSpecialGrant = new OPUS.UI.General.OpusGroupBox();
            this.txtPatientSTBId = new OPUS.UI.General.OpusTextBox();
            this.lblPatientSTBId = new OPUS.UI.General.OpusLabel();
            this.txtSTBAmountAvailable = new OPUS.UI.General.OpusTextBox();
            this.lblRemainingAmount = new OPUS.UI.General.OpusLabel();
            this.txtSTBAmount = new OPUS.UI.General.OpusTextBox();
            this.lblSpecialAmount = new OPUS.UI.General.OpusLabel();
            this.txtSTBEndDate = new OPUS.UI.General.OpusTextBox();
            this.lblSpecialStartDate = new OPUS.UI.General.OpusLabel();
            this.txtSTBStartDate = new OPUS.UI.General.OpusTextBox();
            this.lblSpecialEndDate = new OPUS.UI.General.OpusLabel();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.groupBox1.SuspendLayout();
            this.tableLayoutPanel1.SuspendLayout();
            this.grpInsuranceLimit.SuspendLayout();
            this.grpGeneralGrant1.SuspendLayout();
            this.grpSubscription.SuspendLayout();
            this.grpSubscriptionOwner.SuspendLayout();
            this.groupBox6.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picWarning3)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridExtendedInfo)).BeginInit();
            this.cmenuExtended.SuspendLayout();
            this.grpFilter.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gridSubscription)).BeginInit();
            this.grpSpecialGrant.SuspendLayout();
            this.SuspendLayout();
            // 
            // cmdClose
            // 
            this.cmdClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdClose.BackColor = System.Drawing.Color.Transparent;
            this.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdClose.DockingControl = null;
            this.cmdClose.Location = new System.Drawing.Point(561, 543);
            this.cmdClose.Name = "cmdClose";
            this.cmdClose.Size = new System.Drawing.Size(75, 23);
            this.cmdClose.TabIndex = 0;
            this.cmdClose.Text = "Close";
            this.cmdClose.UseVisualStyleBackColor = false;
            this.cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.tableLayoutPanel1);
            this.groupBox1.Controls.Add(this.lblCreatePatient);
            this.groupBox1.Controls.Add(this.lblPersonalNo);
            this.groupBox1.Controls.Add(this.lblPatientName);
            this.groupBox1.Controls.Add(this.cmdCreatePatient);
            this.groupBox1.Location = new System.Drawing.Point(3, -2);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(636, 74);
            this.groupBox1.TabIndex = 2;
            this.groupBox1.TabStop = false;
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.ColumnCount = 2;
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 26.85714F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 73.14286F));
            this.tableLayoutPanel1.Controls.Add(this.lblAddress1, 0, 0);
            this.tableLayoutPanel1.Controls.Add(this.lblPostalCode, 0, 2);
            this.tableLayoutPanel1.Controls.Add(this.lblCity, 1, 2);
            this.tableLayoutPanel1.Location = new System.Drawing.Point(198, 13);
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.RowCount = 3;
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel1.Size = new System.Drawing.Size(175, 43);
            this.tableLayoutPanel1.TabIndex = 244;
            // 
            // lblAddress1
            // 
            this.lblAddress1.AutoSize = true;
            this.lblAddress1.BorderColor = System.Drawing.Color.Black;
            this.lblAddress1.BorderWidth = 1;
            this.tableLayoutPanel1.SetColumnSpan(this.lblAddress1, 2);
            this.lblAddress1.Location = new System.Drawing.Point(3, 0);
            this.lblAddress1.Name = "lblAddress1";
            this.tableLayoutPanel1.SetRowSpan(this.lblAddress1, 2);
            this.lblAddress1.Size = new System.Drawing.Size(80, 13);
            this.lblAddress1.TabIndex = 2;
            this.lblAddress1.Text = "Exempelgatan 1";
            // 
            // lblPostalCode
            // 
            this.lblPostalCode.AutoSize = true;
            this.lblPostalCode.BorderColor = System.Drawing.Color.Black;
            this.lblPostalCode.BorderWidth = 1;
            this.lblPostalCode.Location = new System.Drawing.Point(3, 13);
            this.lblPostalCode.Name = "lblPostalCode";
            this.lblPostalCode.Size = new System.Drawing.Size(40, 13);
            this.lblPostalCode.TabIndex = 3;
            this.lblPostalCode.Text = "222 22";
            // 
            // lblCity
            // 
            this.lblCity.AutoSize = true;
            this.lblCity.BorderColor = System.Drawing.Color.Black;
            this.lblCity.BorderWidth = 1;
            this.lblCity.Location = new System.Drawing.Point(49, 13);
            this.lblCity.Name = "lblCity";
            this.lblCity.Size = new System.Drawing.Size(31, 13);
            this.lblCity.TabIndex = 4;
            this.lblCity.Text = "Lund";
            // 
            // lblCreatePatient
            // 
            this.lblCreatePatient.Location = new System.Drawing.Point(195, 54);
            this.lblCreatePatient.Name = "lblCreatePatient";
            this.lblCreatePatient.Size = new System.Drawing.Size(196, 18);
            this.lblCreatePatient.TabIndex = 243;
            this.lblCreatePatient.Text = "Skapa EU/EES/Konventionspatient";
            this.lblCreatePatient.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.lblCreatePatient.Visible = false;
            // 
            // lblPersonalNo
            // 
            this.lblPersonalNo.BorderColor = System.Drawing.Color.Black;
            this.lblPersonalNo.BorderWidth = 1;
            this.lblPersonalNo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblPersonalNo.Location = new System.Drawing.Point(4, 12);
            this.lblPersonalNo.Name = "lblPersonalNo";
            this.lblPersonalNo.Size = new System.Drawing.Size(108, 17);
            this.lblPersonalNo.TabIndex = 1;
            this.lblPersonalNo.Text = "19730101-1212";
            // 
            // lblPatientName
            // 
            this.lblPatientName.BorderColor = System.Drawing.Color.Black;
            this.lblPatientName.BorderWidth = 1;
            this.lblPatientName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblPatientName.Location = new System.Drawing.Point(6, 29);
            this.lblPatientName.Name = "lblPatientName";
            this.lblPatientName.Size = new System.Drawing.Size(215, 17);
            this.lblPatientName.TabIndex = 0;
            this.lblPatientName.Text = "Anders Andersson";
            // 
            // cmdCreatePatient
            // 
            this.cmdCreatePatient.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdCreatePatient.BackColor = System.Drawing.Color.Transparent;
            this.cmdCreatePatient.DockingControl = null;
            this.cmdCreatePatient.Image = ((System.Drawing.Image)(resources.GetObject("cmdCreatePatient.Image")));
            this.cmdCreatePatient.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.cmdCreatePatient.ImageTextAlign = OPUS.UI.General.OpusButton.ImageTextAlignStyles.ImageText;
            this.cmdCreatePatient.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdCreatePatient.Location = new System.Drawing.Point(532, 44);
            this.cmdCreatePatient.Name = "cmdCreatePatient";
            this.cmdCreatePatient.Size = new System.Drawing.Size(98, 24);
            this.cmdCreatePatient.TabIndex = 241;
            this.cmdCreatePatient.Text = "Create";
            this.cmdCreatePatient.UseVisualStyleBackColor = false;
            this.cmdCreatePatient.Visible = false;
            this.cmdCreatePatient.Click += new System.EventHandler(this.cmdCreatePatient_Click);
            // 
            // lblError
            // 
            this.lblError.ForeColor = System.Drawing.Color.Red;
            this.lblError.Location = new System.Drawing.Point(481, 8);
            this.lblError.Name = "lblError";
            this.lblError.Size = new System.Drawing.Size(155, 35);
            this.lblError.TabIndex = 242;
            this.lblError.Text = "Patienten finns inte registrerad\nhos Försäkringskassan!";
            this.lblError.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblError.Visible = false;
            // 
            // grpInsuranceLimit
            // 
            this.grpInsuranceLimit.Controls.Add(this.txtLastTreatmentDate);
            this.grpInsuranceLimit.Controls.Add(this.txtHighCostEndDate);
            this.grpInsuranceLimit.Controls.Add(this.txtHighCostStartDate);
            this.grpInsuranceLimit.Controls.Add(this.lblLastTreatmentDate);
            this.grpInsuranceLimit.Controls.Add(this.lblHighCostEndDate);
            this.grpInsuranceLimit.Controls.Add(this.lblHighCostStartDate);
            this.grpInsuranceLimit.Controls.Add(this.lblHighCostAmount);
            this.grpInsuranceLimit.Controls.Add(this.txtHighCostAmount);
            this.grpInsuranceLimit.Location = new System.Drawing.Point(3, 183);
            this.grpInsuranceLimit.Name = "grpInsuranceLimit";
            this.grpInsuranceLimit.Size = new System.Drawing.Size(233, 110);
            this.grpInsuranceLimit.TabIndex = 3;
            this.grpInsuranceLimit.TabStop = false;
            this.grpInsuranceLimit.Text = "Insurance limit ";
            // 
            // txtLastTreatmentDate
            // 
            this.errorProvider.SetAllowEmpty(this.txtLastTreatmentDate, true);
            this.txtLastTreatmentDate.BackColor = System.Drawing.SystemColors.Control;
            this.txtLastTreatmentDate.Enabled = false;
            this.errorProvider.SetFieldType(this.txtLastTreatmentDate, OPUS.UI.General.FieldType.Text);
            this.txtLastTreatmentDate.Location = new System.Drawing.Point(136, 80);
            this.errorProvider.SetMaxSize(this.txtLastTreatmentDate, 0);
            this.errorProvider.SetMinSize(this.txtLastTreatmentDate, 0);
            this.txtLastTreatmentDate.Name = "txtLastTreatmentDate";
            this.txtLastTreatmentDate.Size = new System.Drawing.Size(85, 20);
            this.txtLastTreatmentDate.TabIndex = 2;
            // 
            // txtHighCostEndDate
            // 
            this.errorProvider.SetAllowEmpty(this.txtHighCostEndDate, true);
            this.txtHighCostEndDate.BackColor = System.Drawing.SystemColors.Control;
            this.txtHighCostEndDate.Enabled = false;
            this.errorProvider.SetFieldType(this.txtHighCostEndDate, OPUS.UI.General.FieldType.Text);
            this.txtHighCostEndDate.Location = new System.Drawing.Point(136, 58);
            this.errorProvider.SetMaxSize(this.txtHighCostEndDate, 0);
            this.errorProvider.SetMinSize(this.txtHighCostEndDate, 0);
            this.txtHighCostEndDate.Name = "txtHighCostEndDate";
            this.txtHighCostEndDate.Size = new System.Drawing.Size(85, 20);
            this.txtHighCostEndDate.TabIndex = 2;
            // 
            // txtHighCostStartDate
            // 
            this.errorProvider.SetAllowEmpty(this.txtHighCostStartDate, true);
            this.txtHighCostStartDate.BackColor = System.Drawing.SystemColors.Control;
            this.txtHighCostStartDate.Enabled = false;
            this.errorProvider.SetFieldType(this.txtHighCostStartDate, OPUS.UI.General.FieldType.Text);
            this.txtHighCostStartDate.Location = new System.Drawing.Point(136, 36);
            this.errorProvider.SetMaxSize(this.txtHighCostStartDate, 0);
            this.errorProvider.SetMinSize(this.txtHighCostStartDate, 0);
            this.txtHighCostStartDate.Name = "txtHighCostStartDate";
            this.txtHighCostStartDate.Size = new System.Drawing.Size(85, 20);
            this.txtHighCostStartDate.TabIndex = 2;
            // 
            // lblLastTreatmentDate
            // 
            this.lblLastTreatmentDate.BorderColor = System.Drawing.Color.Black;
            this.lblLastTreatmentDate.BorderWidth = 1;
            this.lblLastTreatmentDate.Location = new System.Drawing.Point(6, 84);
            this.lblLastTreatmentDate.Name = "lblLastTreatmentDate";
            this.lblLastTreatmentDate.Size = new System.Drawing.Size(109, 17);
            this.lblLastTreatmentDate.TabIndex = 1;
            this.lblLastTreatmentDate.Text = "Last treatmentdate";
            // 
            // lblHighCostEndDate
            // 
            this.lblHighCostEndDate.BorderColor = System.Drawing.Color.Black;
            this.lblHighCostEndDate.BorderWidth = 1;
            this.lblHighCostEndDate.Location = new System.Drawing.Point(6, 62);
            this.lblHighCostEndDate.Name = "lblHighCostEndDate";
            this.lblHighCostEndDate.Size = new System.Drawing.Size(109, 17);
            this.lblHighCostEndDate.TabIndex = 1;
            this.lblHighCostEndDate.Text = "HighCost enddate";
            // 
            // lblHighCostStartDate
            // 
            this.lblHighCostStartDate.BorderColor = System.Drawing.Color.Black;
            this.lblHighCostStartDate.BorderWidth = 1;
            this.lblHighCostStartDate.Location = new System.Drawing.Point(6, 40);
            this.lblHighCostStartDate.Name = "lblHighCostStartDate";
            this.lblHighCostStartDate.Size = new System.Drawing.Size(109, 17);
            this.lblHighCostStartDate.TabIndex = 1;
            this.lblHighCostStartDate.Text = "Highcost Startdate";
            // 
            // lblHighCostAmount
            // 
            this.lblHighCostAmount.BorderColor = System.Drawing.Color.Black;
            this.lblHighCostAmount.BorderWidth = 1;
            this.lblHighCostAmount.Location = new System.Drawing.Point(6, 18);
            this.lblHighCostAmount.Name = "lblHighCostAmount";
            this.lblHighCostAmount.Size = new System.Drawing.Size(109, 17);
            this.lblHighCostAmount.TabIndex = 1;
            this.lblHighCostAmount.Text = "Highcost amount";
            // 
            // txtHighCostAmount
            // 
            this.errorProvider.SetAllowEmpty(this.txtHighCostAmount, true);
            this.errorProvider.SetFieldType(this.txtHighCostAmount, OPUS.UI.General.FieldType.Text);
            this.txtHighCostAmount.Location = new System.Drawing.Point(136, 14);
            this.errorProvider.SetMaxSize(this.txtHighCostAmount, 0);
            this.errorProvider.SetMinSize(this.txtHighCostAmount, 0);
            this.txtHighCostAmount.Name = "txtHighCostAmount";
            this.txtHighCostAmount.ReadOnly = true;
            this.txtHighCostAmount.Size = new System.Drawing.Size(85, 20);
            this.txtHighCostAmount.TabIndex = 0;
            // 
            // lblLastCheckedDate
            // 
            this.lblLastCheckedDate.BorderColor = System.Drawing.Color.Black;
            this.lblLastCheckedDate.BorderWidth = 1;
            this.lblLastCheckedDate.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblLastCheckedDate.Location = new System.Drawing.Point(6, 14);
            this.lblLastCheckedDate.Name = "lblLastCheckedDate";
            this.lblLastCheckedDate.Size = new System.Drawing.Size(350, 17);
            this.lblLastCheckedDate.TabIndex = 1;
            this.lblLastCheckedDate.Text = "<Last Checked Date>";
            // 
            // lblEndDate1
            // 
            this.lblEndDate1.BorderColor = System.Drawing.Color.Black;
            this.lblEndDate1.BorderWidth = 1;
            this.lblEndDate1.Location = new System.Drawing.Point(6, 82);
            this.lblEndDate1.Name = "lblEndDate1";
            this.lblEndDate1.Size = new System.Drawing.Size(94, 17);
            this.lblEndDate1.TabIndex = 1;
            this.lblEndDate1.Text = "Enddate ";
            // 
            // lblStartDate1
            // 
            this.lblStartDate1.BorderColor = System.Drawing.Color.Black;
            this.lblStartDate1.BorderWidth = 1;
            this.lblStartDate1.Location = new System.Drawing.Point(6, 59);
            this.lblStartDate1.Name = "lblStartDate1";
            this.lblStartDate1.Size = new System.Drawing.Size(82, 17);
            this.lblStartDate1.TabIndex = 1;
            this.lblStartDate1.Text = "Startdate";
            // 
            // lblAmount1
            // 
            this.lblAmount1.BorderColor = System.Drawing.Color.Black;
            this.lblAmount1.BorderWidth = 1;
            this.lblAmount1.Location = new System.Drawing.Point(6, 37);
            this.lblAmount1.Name = "lblAmount1";
            this.lblAmount1.Size = new System.Drawing.Size(94, 17);
            this.lblAmount1.TabIndex = 1;
            this.lblAmount1.Text = "Amount";
            // 
            // txtAmount2
            // 
            this.errorProvider.SetAllowEmpty(this.txtAmount2, true);
            this.errorProvider.SetFieldType(this.txtAmount2, OPUS.UI.General.FieldType.Text);
            this.txtAmount2.Location = new System.Drawing.Point(227, 34);
            this.errorProvider.SetMaxSize(this.txtAmount2, 0);
            this.errorProvider.SetMinSize(this.txtAmount2, 0);
            this.txtAmount2.Name = "txtAmount2";
            this.txtAmount2.ReadOnly = true;
            this.txtAmount2.Size = new System.Drawing.Size(85, 20);
            this.txtAmount2.TabIndex = 0;
            // 
            // txtAmount1
            // 
            this.errorProvider.SetAllowEmpty(this.txtAmount1, true);
            this.errorProvider.SetFieldType(this.txtAmount1, OPUS.UI.General.FieldType.Text);
            this.txtAmount1.Location = new System.Drawing.Point(136, 34);
            this.errorProvider.SetMaxSize(this.txtAmount1, 0);
            this.errorProvider.SetMinSize(this.txtAmount1, 0);
            this.txtAmount1.Name = "txtAmount1";
            this.txtAmount1.ReadOnly = true;
            this.txtAmount1.Size = new System.Drawing.Size(85, 20);
            this.txtAmount1.TabIndex = 0;
            // 
            // grpGeneralGrant1
            // 
            this.grpGeneralGrant1.Controls.Add(this.lblUsed2);
            this.grpGeneralGrant1.Controls.Add(this.lblUsed1);
            this.grpGeneralGrant1.Controls.Add(this.chkUsed2);
            this.grpGeneralGrant1.Controls.Add(this.txtStartDate2);
            this.grpGeneralGrant1.Controls.Add(this.txtAmount1);
            this.grpGeneralGrant1.Controls.Add(this.chkUsed1);
            this.grpGeneralGrant1.Controls.Add(this.lblAmount1);
            this.grpGeneralGrant1.Controls.Add(this.txtEndDate2);
            this.grpGeneralGrant1.Controls.Add(this.txtEndDate1);
            this.grpGeneralGrant1.Controls.Add(this.txtAmount2);
            this.grpGeneralGrant1.Controls.Add(this.lblStartDate1);
            this.grpGeneralGrant1.Controls.Add(this.txtStartDate1);
            this.grpGeneralGrant1.Controls.Add(this.lblEndDate1);
            this.grpGeneralGrant1.Location = new System.Drawing.Point(3, 295);
            this.grpGeneralGrant1.Name = "grpGeneralGrant1";
            this.grpGeneralGrant1.Size = new System.Drawing.Size(319, 105);
            this.grpGeneralGrant1.TabIndex = 4;
            this.grpGeneralGrant1.TabStop = false;
            this.grpGeneralGrant1.Text = "General grant";
            // 
            // lblUsed2
            // 
            this.lblUsed2.AutoSize = true;
            this.lblUsed2.BorderColor = System.Drawing.Color.Black;
            this.lblUsed2.BorderWidth = 1;
            this.lblUsed2.Location = new System.Drawing.Point(224, 15);
            this.lblUsed2.Name = "lblUsed2";
            this.lblUsed2.Size = new System.Drawing.Size(13, 13);
            this.lblUsed2.TabIndex = 5;
            this.lblUsed2.Text = "2";
            // 
            // lblUsed1
            // 
            this.lblUsed1.AutoSize = true;
            this.lblUsed1.BorderColor = System.Drawing.Color.Black;
            this.lblUsed1.BorderWidth = 1;
            this.lblUsed1.Location = new System.Drawing.Point(132, 15);
            this.lblUsed1.Name = "lblUsed1";
            this.lblUsed1.Size = new System.Drawing.Size(13, 13);
            this.lblUsed1.TabIndex = 4;
            this.lblUsed1.Text = "1";
            // 
            // chkUsed2
            // 
            this.chkUsed2.AutoCheck = false;
            this.chkUsed2.DockingControl = null;
            this.chkUsed2.ForeColor = System.Drawing.Color.DimGray;
            this.chkUsed2.Location = new System.Drawing.Point(243, 12);
            this.chkUsed2.Name = "chkUsed2";
            this.chkUsed2.Size = new System.Drawing.Size(84, 20);
            this.chkUsed2.TabIndex = 3;
            this.chkUsed2.Text = "Used ";
            this.chkUsed2.UseVisualStyleBackColor = true;
            // 
            // txtStartDate2
            // 
            this.errorProvider.SetAllowEmpty(this.txtStartDate2, true);
            this.txtStartDate2.BackColor = System.Drawing.SystemColors.Control;
            this.txtStartDate2.Enabled = false;
            this.errorProvider.SetFieldType(this.txtStartDate2, OPUS.UI.General.FieldType.Text);
            this.txtStartDate2.Location = new System.Drawing.Point(227, 56);
            this.errorProvider.SetMaxSize(this.txtStartDate2, 0);
            this.errorProvider.SetMinSize(this.txtStartDate2, 0);
            this.txtStartDate2.Name = "txtStartDate2";
            this.txtStartDate2.Size = new System.Drawing.Size(85, 20);
            this.txtStartDate2.TabIndex = 2;
            // 
            // chkUsed1
            // 
            this.chkUsed1.AutoCheck = false;
            this.chkUsed1.DockingControl = null;
            this.chkUsed1.ForeColor = System.Drawing.Color.DimGray;
            this.chkUsed1.Location = new System.Drawing.Point(151, 12);
            this.chkUsed1.Name = "chkUsed1";
            this.chkUsed1.Size = new System.Drawing.Size(84, 20);
            this.chkUsed1.TabIndex = 0;
            this.chkUsed1.Text = "Used ";
            this.chkUsed1.UseVisualStyleBackColor = true;
            // 
            // txtEndDate2
            // 
            this.errorProvider.SetAllowEmpty(this.txtEndDate2, true);
            this.txtEndDate2.BackColor = System.Drawing.SystemColors.Control;
            this.txtEndDate2.Enabled = false;
            this.errorProvider.SetFieldType(this.txtEndDate2, OPUS.UI.General.FieldType.Text);
            this.txtEndDate2.Location = new System.Drawing.Point(227, 79);
            this.errorProvider.SetMaxSize(this.txtEndDate2, 0);
            this.errorProvider.SetMinSize(this.txtEndDate2, 0);
            this.txtEndDate2.Name = "txtEndDate2";
            this.txtEndDate2.Size = new System.Drawing.Size(85, 20);
            this.txtEndDate2.TabIndex = 2;
            // 
            // txtEndDate1
            // 
            this.errorProvider.SetAllowEmpty(this.txtEndDate1, true);
            this.txtEndDate1.BackColor = System.Drawing.SystemColors.Control;
            this.txtEndDate1.Enabled = false;
            this.errorProvider.SetFieldType(this.txtEndDate1, OPUS.UI.General.FieldType.Text);
            this.txtEndDate1.Location = new System.Drawing.Point(136, 79);
            this.errorProvider.SetMaxSize(this.txtEndDate1, 0);
            this.errorProvider.SetMinSize(this.txtEndDate1, 0);
            this.txtEndDate1.Name = "txtEndDate1";
            this.txtEndDate1.Size = new System.Drawing.Size(85, 20);
            this.txtEndDate1.TabIndex = 2;
            // 
            // txtStartDate1
            // 
            this.errorProvider.SetAllowEmpty(this.txtStartDate1, true);
            this.txtStartDate1.BackColor = System.Drawing.SystemColors.Control;
            this.txtStartDate1.Enabled = false;
            this.errorProvider.SetFieldType(this.txtStartDate1, OPUS.UI.General.FieldType.Text);
            this.txtStartDate1.Location = new System.Drawing.Point(136, 56);
            this.errorProvider.SetMaxSize(this.txtStartDate1, 0);
            this.errorProvider.SetMinSize(this.txtStartDate1, 0);
            this.txtStartDate1.Name = "txtStartDate1";
            this.txtStartDate1.Size = new System.Drawing.Size(85, 20);
            this.txtStartDate1.TabIndex = 2;
            // 
            // grpSubscription
            // 
            this.grpSubscription.Controls.Add(this.chkActive);
            this.grpSubscription.Controls.Add(this.lstDentalcareContractDiagnosis);
            this.grpSubscription.Controls.Add(this.grpSubscriptionOwner);
            this.grpSubscription.Controls.Add(this.lblDiagnosis);
            this.grpSubscription.Controls.Add(this.lblContractPrice);
            this.grpSubscription.Controls.Add(this.lblEndDate);
            this.grpSubscription.Controls.Add(this.lblStartDate);
            this.grpSubscription.Controls.Add(this.txtContractPrice);
            this.grpSubscription.Controls.Add(this.txtEndDate);
            this.grpSubscription.Controls.Add(this.txtStartDate);
            this.grpSubscription.Location = new System.Drawing.Point(350, 183);
            this.grpSubscription.Name = "grpSubscription";
            this.grpSubscription.Size = new System.Drawing.Size(289, 351);
            this.grpSubscription.TabIndex = 6;
            this.grpSubscription.TabStop = false;
            this.grpSubscription.Text = "Subscription";
            // 
            // chkActive
            // 
            this.chkActive.Location = new System.Drawing.Point(8, 15);
            this.chkActive.Name = "chkActive";
            this.chkActive.Size = new System.Drawing.Size(212, 24);
            this.chkActive.TabIndex = 6;
            this.chkActive.Text = "Active";
            this.chkActive.UseVisualStyleBackColor = true;
            // 
            // lstDentalcareContractDiagnosis
            // 
            this.lstDentalcareContractDiagnosis.FormattingEnabled = true;
            this.lstDentalcareContractDiagnosis.Location = new System.Drawing.Point(168, 194);
            this.lstDentalcareContractDiagnosis.Name = "lstDentalcareContractDiagnosis";
            this.lstDentalcareContractDiagnosis.ScrollAlwaysVisible = true;
            this.lstDentalcareContractDiagnosis.Size = new System.Drawing.Size(100, 147);
            this.lstDentalcareContractDiagnosis.TabIndex = 0;
            // 
            // grpSubscriptionOwner
            // 
            this.grpSubscriptionOwner.Controls.Add(this.txtContractID);
            this.grpSubscriptionOwner.Controls.Add(this.txtProviderName);
            this.grpSubscriptionOwner.Controls.Add(this.lblContractID);
            this.grpSubscriptionOwner.Controls.Add(this.lblProviderName);
            this.grpSubscriptionOwner.Location = new System.Drawing.Point(6, 39);
            this.grpSubscriptionOwner.Name = "grpSubscriptionOwner";
            this.grpSubscriptionOwner.Size = new System.Drawing.Size(273, 74);
            this.grpSubscriptionOwner.TabIndex = 5;
            this.grpSubscriptionOwner.TabStop = false;
            this.grpSubscriptionOwner.Text = "Subscription owner";
            // 
            // txtContractID
            // 
            this.errorProvider.SetAllowEmpty(this.txtContractID, true);
            this.errorProvider.SetFieldType(this.txtContractID, OPUS.UI.General.FieldType.Text);
            this.txtContractID.Location = new System.Drawing.Point(110, 17);
            this.errorProvider.SetMaxSize(this.txtContractID, 0);
            this.errorProvider.SetMinSize(this.txtContractID, 0);
            this.txtContractID.Name = "txtContractID";
            this.txtContractID.ReadOnly = true;
            this.txtContractID.Size = new System.Drawing.Size(152, 20);
            this.txtContractID.TabIndex = 2;
            // 
            // txtProviderName
            // 
            this.errorProvider.SetAllowEmpty(this.txtProviderName, true);
            this.errorProvider.SetFieldType(this.txtProviderName, OPUS.UI.General.FieldType.Text);
            this.txtProviderName.Location = new System.Drawing.Point(110, 45);
            this.errorProvider.SetMaxSize(this.txtProviderName, 0);
            this.errorProvider.SetMinSize(this.txtProviderName, 0);
            this.txtProviderName.Name = "txtProviderName";
            this.txtProviderName.ReadOnly = true;
            this.txtProviderName.Size = new System.Drawing.Size(152, 20);
            this.txtProviderName.TabIndex = 2;
            // 
            // lblContractID
            // 
            this.lblContractID.BorderColor = System.Drawing.Color.Black;
            this.lblContractID.BorderWidth = 1;
            this.lblContractID.Location = new System.Drawing.Point(8, 22);
            this.lblContractID.Name = "lblContractID";
            this.lblContractID.Size = new System.Drawing.Size(109, 17);
            this.lblContractID.TabIndex = 1;
            this.lblContractID.Text = "ContractID";
            // 
            // lblProviderName
            // 
            this.lblProviderName.BorderColor = System.Drawing.Color.Black;
            this.lblProviderName.BorderWidth = 1;
            this.lblProviderName.Location = new System.Drawing.Point(8, 49);
            this.lblProviderName.Name = "lblProviderName";
            this.lblProviderName.Size = new System.Drawing.Size(109, 17);
            this.lblProviderName.TabIndex = 1;
            this.lblProviderName.Text = "ProviderName";
            // 
            // lblDiagnosis
            // 
            this.lblDiagnosis.BorderColor = System.Drawing.Color.Black;
            this.lblDiagnosis.BorderWidth = 1;
            this.lblDiagnosis.Location = new System.Drawing.Point(13, 196);
            this.lblDiagnosis.Name = "lblDiagnosis";
            this.lblDiagnosis.Size = new System.Drawing.Size(255, 16);
            this.lblDiagnosis.TabIndex = 4;
            this.lblDiagnosis.Text = "Diagnosis";
            // 
            // lblContractPrice
            // 
            this.lblContractPrice.BorderColor = System.Drawing.Color.Black;
            this.lblContractPrice.BorderWidth = 1;
            this.lblContractPrice.Location = new System.Drawing.Point(13, 173);
            this.lblContractPrice.Name = "lblContractPrice";
            this.lblContractPrice.Size = new System.Drawing.Size(98, 16);
            this.lblContractPrice.TabIndex = 1;
            this.lblContractPrice.Text = "Price";
            // 
            // lblEndDate
            // 
            this.lblEndDate.BorderColor = System.Drawing.Color.Black;
            this.lblEndDate.BorderWidth = 1;
            this.lblEndDate.Location = new System.Drawing.Point(13, 148);
            this.lblEndDate.Name = "lblEndDate";
            this.lblEndDate.Size = new System.Drawing.Size(98, 16);
            this.lblEndDate.TabIndex = 1;
            this.lblEndDate.Text = "Enddate";
            // 
            // lblStartDate
            // 
            this.lblStartDate.BorderColor = System.Drawing.Color.Black;
            this.lblStartDate.BorderWidth = 1;
            this.lblStartDate.Location = new System.Drawing.Point(13, 123);
            this.lblStartDate.Name = "lblStartDate";
            this.lblStartDate.Size = new System.Drawing.Size(98, 16);
            this.lblStartDate.TabIndex = 1;
            this.lblStartDate.Text = "Startdate";
            // 
            // txtContractPrice
            // 
            this.errorProvider.SetAllowEmpty(this.txtContractPrice, true);
            this.txtContractPrice.BackColor = System.Drawing.SystemColors.Control;
            this.txtContractPrice.Enabled = false;
            this.errorProvider.SetFieldType(this.txtContractPrice, OPUS.UI.General.FieldType.Text);
            this.txtContractPrice.Location = new System.Drawing.Point(168, 170);
            this.errorProvider.SetMaxSize(this.txtContractPrice, 0);
            this.errorProvider.SetMinSize(this.txtContractPrice, 0);
            this.txtContractPrice.Name = "txtContractPrice";
            this.txtContractPrice.Size = new System.Drawing.Size(100, 20);
            this.txtContractPrice.TabIndex = 2;
            // 
            // txtEndDate
            // 
            this.errorProvider.SetAllowEmpty(this.txtEndDate, true);
            this.txtEndDate.BackColor = System.Drawing.SystemColors.Control;
            this.txtEndDate.Enabled = false;
            this.errorProvider.SetFieldType(this.txtEndDate, OPUS.UI.General.FieldType.Text);
            this.txtEndDate.Location = new System.Drawing.Point(168, 144);
            this.errorProvider.SetMaxSize(this.txtEndDate, 0);
            this.errorProvider.SetMinSize(this.txtEndDate, 0);
            this.txtEndDate.Name = "txtEndDate";
            this.txtEndDate.Size = new System.Drawing.Size(100, 20);
            this.txtEndDate.TabIndex = 2;
            // 
            // txtStartDate
            // 
            this.errorProvider.SetAllowEmpty(this.txtStartDate, true);
            this.txtStartDate.BackColor = System.Drawing.SystemColors.Control;
            this.txtStartDate.Enabled = false;
            this.errorProvider.SetFieldType(this.txtStartDate, OPUS.UI.General.FieldType.Text);
            this.txtStartDate.Location = new System.Drawing.Point(168, 118);
            this.errorProvider.SetMaxSize(this.txtStartDate, 0);
            this.errorProvider.SetMinSize(this.txtStartDate, 0);
            this.txtStartDate.Name = "txtStartDate";
            this.txtStartDate.Size = new System.Drawing.Size(100, 20);
            this.txtStartDate.TabIndex = 2;
            // 
            // groupBox6
            // 
            this.groupBox6.Controls.Add(this.picWarning3);
            this.groupBox6.Controls.Add(this.lblEligibility);
            this.groupBox6.Controls.Add(this.lblLastCheckedDate);
            this.groupBox6.Controls.Add(this.cmdCheckPatient);
            this.groupBox6.Location = new System.Drawing.Point(3, 70);
            this.groupBox6.Name = "groupBox6";
            this.groupBox6.Size = new System.Drawing.Size(636, 113);
            this.groupBox6.TabIndex = 7;
            this.groupBox6.TabStop = false;
            // 
            // picWarning3
            // 
            this.picWarning3.Image = ((System.Drawing.Image)(resources.GetObject("picWarning3.Image")));
            this.picWarning3.Location = new System.Drawing.Point(3, 28);
            this.picWarning3.Name = "picWarning3";
            this.picWarning3.Size = new System.Drawing.Size(20, 20);
            this.picWarning3.TabIndex = 3;
            this.picWarning3.TabStop = false;
            this.picWarning3.Visible = false;
            // 
            // lblEligibility
            // 
            this.lblEligibility.BorderColor = System.Drawing.Color.Black;
            this.lblEligibility.BorderWidth = 1;
            this.lblEligibility.Location = new System.Drawing.Point(21, 28);
            this.lblEligibility.Name = "lblEligibility";
            this.lblEligibility.Size = new System.Drawing.Size(462, 81);
            this.lblEligibility.TabIndex = 241;
            // 
            // cmdCheckPatient
            // 
            this.cmdCheckPatient.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdCheckPatient.BackColor = System.Drawing.Color.Transparent;
            this.cmdCheckPatient.DockingControl = null;
            this.cmdCheckPatient.Image = ((System.Drawing.Image)(resources.GetObject("cmdCheckPatient.Image")));
            this.cmdCheckPatient.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.cmdCheckPatient.ImageTextAlign = OPUS.UI.General.OpusButton.ImageTextAlignStyles.ImageText;
            this.cmdCheckPatient.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdCheckPatient.Location = new System.Drawing.Point(499, 81);
            this.cmdCheckPatient.Name = "cmdCheckPatient";
            this.cmdCheckPatient.Size = new System.Drawing.Size(131, 24);
            this.cmdCheckPatient.TabIndex = 240;
            this.cmdCheckPatient.Text = "Update from SIO";
            this.cmdCheckPatient.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.cmdCheckPatient.UseVisualStyleBackColor = false;
            this.cmdCheckPatient.Click += new System.EventHandler(this.checkPatient_Click);
            // 
            // gridExtendedInfo
            // 
            this.gridExtendedInfo.AllowUserToAddRows = false;
            this.gridExtendedInfo.AllowUserToDeleteRows = false;
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.gridExtendedInfo.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle1;
            this.gridExtendedInfo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.gridExtendedInfo.ContextMenuStrip = this.cmenuExtended;
            dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.gridExtendedInfo.DefaultCellStyle = dataGridViewCellStyle2;
            this.gridExtendedInfo.Location = new System.Drawing.Point(3, 603);
            this.gridExtendedInfo.Name = "gridExtendedInfo";
            this.gridExtendedInfo.ReadOnly = true;
            dataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle3.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.gridExtendedInfo.RowHeadersDefaultCellStyle = dataGridViewCellStyle3;
            this.gridExtendedInfo.RowHeadersVisible = false;
            this.gridExtendedInfo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect;
            this.gridExtendedInfo.Size = new System.Drawing.Size(528, 133);
            this.gridExtendedInfo.TabIndex = 8;
            this.gridExtendedInfo.CellFormatting += new System.Windows.Forms.DataGridViewCellFormattingEventHandler(this.gridExtendedInfo_CellFormatting);
            this.gridExtendedInfo.CurrentCellChanged += new System.EventHandler(this.gridExtendedInfo_CurrentCellChanged);
            // 
            // cmenuExtended
            // 
            this.cmenuExtended.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuOpenTVR});
            this.cmenuExtended.Name = "cmenuExtended";
            this.cmenuExtended.Size = new System.Drawing.Size(200, 26);
            // 
            // mnuOpenTVR
            // 
            this.mnuOpenTVR.Name = "mnuOpenTVR";
            this.mnuOpenTVR.Size = new System.Drawing.Size(199, 22);
            this.mnuOpenTVR.Text = "Visa ersättningsbegäran";
            this.mnuOpenTVR.Click += new System.EventHandler(this.mnuOpenTVR_Click);
            // 
            // rbtAll
            // 
            this.rbtAll.Location = new System.Drawing.Point(237, 12);
            this.rbtAll.Name = "rbtAll";
            this.rbtAll.Size = new System.Drawing.Size(104, 24);
            this.rbtAll.TabIndex = 9;
            this.rbtAll.Text = "Alla";
            this.rbtAll.UseVisualStyleBackColor = true;
            // 
            // rbtActive
            // 
            this.rbtActive.Checked = true;
            this.rbtActive.Location = new System.Drawing.Point(12, 12);
            this.rbtActive.Name = "rbtActive";
            this.rbtActive.Size = new System.Drawing.Size(182, 24);
            this.rbtActive.TabIndex = 10;
            this.rbtActive.TabStop = true;
            this.rbtActive.Text = "Aktiv ersättningsperiod";
            this.rbtActive.UseVisualStyleBackColor = true;
            this.rbtActive.CheckedChanged += new System.EventHandler(this.rbt_CheckedChanged);
            // 
            // grpFilter
            // 
            this.grpFilter.Controls.Add(this.rbtSubscription);
            this.grpFilter.Controls.Add(this.rbtActive);
            this.grpFilter.Controls.Add(this.rbtAll);
            this.grpFilter.Location = new System.Drawing.Point(3, 561);
            this.grpFilter.Name = "grpFilter";
            this.grpFilter.Size = new System.Drawing.Size(528, 40);
            this.grpFilter.TabIndex = 11;
            this.grpFilter.TabStop = false;
            this.grpFilter.Visible = false;
            // 
            // rbtSubscription
            // 
            this.rbtSubscription.Location = new System.Drawing.Point(421, 14);
            this.rbtSubscription.Name = "rbtSubscription";
            this.rbtSubscription.Size = new System.Drawing.Size(93, 19);
            this.rbtSubscription.TabIndex = 11;
            this.rbtSubscription.TabStop = true;
            this.rbtSubscription.Text = "Abonnemang";
            this.rbtSubscription.UseVisualStyleBackColor = true;
            this.rbtSubscription.CheckedChanged += new System.EventHandler(this.rbtSubscription_CheckedChanged);
            // 
            // cmdExtendedView
            // 
            this.cmdExtendedView.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdExtendedView.BackColor = System.Drawing.Color.Transparent;
            this.cmdExtendedView.DockingControl = null;
            this.cmdExtendedView.Location = new System.Drawing.Point(528, 543);
            this.cmdExtendedView.Name = "cmdExtendedView";
            this.cmdExtendedView.Size = new System.Drawing.Size(31, 23);
            this.cmdExtendedView.TabIndex = 12;
            this.cmdExtendedView.Text = "...";
            this.cmdExtendedView.UseVisualStyleBackColor = false;
            this.cmdExtendedView.Click += new System.EventHandler(this.cmdExtendedView_Click);
            // 
            // lblExtendedInfo
            // 
            this.lblExtendedInfo.BackColor = System.Drawing.SystemColors.ActiveCaption;
            this.lblExtendedInfo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblExtendedInfo.ForeColor = System.Drawing.SystemColors.ActiveCaptionText;
            this.lblExtendedInfo.Image = ((System.Drawing.Image)(resources.GetObject("lblExtendedInfo.Image")));
            this.lblExtendedInfo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblExtendedInfo.Location = new System.Drawing.Point(3, 544);
            this.lblExtendedInfo.Name = "lblExtendedInfo";
            this.lblExtendedInfo.Size = new System.Drawing.Size(528, 21);
            this.lblExtendedInfo.TabIndex = 13;
            this.lblExtendedInfo.Text = "      Opus information om patienten";
            this.lblExtendedInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblExtendedInfo.Visible = false;
            // 
            // gridSubscription
            // 
            this.gridSubscription.AllowUserToAddRows = false;
            this.gridSubscription.AllowUserToDeleteRows = false;
            dataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle4.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.gridSubscription.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle4;
            this.gridSubscription.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            dataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle5.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.gridSubscription.DefaultCellStyle = dataGridViewCellStyle5;
            this.gridSubscription.Location = new System.Drawing.Point(3, 603);
            this.gridSubscription.Name = "gridSubscription";
            this.gridSubscription.ReadOnly = true;
            dataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle6.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.gridSubscription.RowHeadersDefaultCellStyle = dataGridViewCellStyle6;
            this.gridSubscription.RowHeadersVisible = false;
            this.gridSubscription.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect;
            this.gridSubscription.Size = new System.Drawing.Size(528, 134);
            this.gridSubscription.TabIndex = 8;
            this.gridSubscription.Visible = false;
            this.gridSubscription.CurrentCellChanged += new System.EventHandler(this.gridExtendedInfo_CurrentCellChanged);
            // 
            // grpSpecialGrant
            // 
            this.grpSpecialGrant.Controls.Add(this.txtPatientSTBId);
            this.grpSpecialGrant.Controls.Add(this.lblPatientSTBId);
            this.grpSpecialGrant.Controls.Add(this.txtSTBAmountAvailable);
            this.grpSpecialGrant.Controls.Add(this.lblRemainingAmount);
            this.grpSpecialGrant.Controls.Add(this.txtSTBAmount);
            this.grpSpecialGrant.Controls.Add(this.lblSpecialAmount);
            this.grpSpecialGrant.Controls.Add(this.txtSTBEndDate);
            this.grpSpecialGrant.Controls.Add(this.lblSpecialStartDate);
            this.grpSpecialGrant.Controls.Add(this.txtSTBStartDate);
            this.grpSpecialGrant.Controls.Add(this.lblSpecialEndDate);
            this.grpSpecialGrant.Location = new System.Drawing.Point(6, 406);
            this.grpSpecialGrant.Name = "grpSpecialGrant";
            this.grpSpecialGrant.Size = new System.Drawing.Size(230, 128);
            this.grpSpecialGrant.TabIndex = 14;
            this.grpSpecialGrant.TabStop = false;
            this.grpSpecialGrant.Text = "Special grant";
            // 
            // txtPatientSTBId
            // 
            this.errorProvider.SetAllowEmpty(this.txtPatientSTBId, true);
            this.errorProvider.SetFieldType(this.txtPatientSTBId, OPUS.UI.General.FieldType.Text);
            this.txtPatientSTBId.Location = new System.Drawing.Point(133, 57);
            this.errorProvider.SetMaxSize(this.txtPatientSTBId, 0);
            this.errorProvider.SetMinSize(this.txtPatientSTBId, 0);
            this.txtPatientSTBId.Name = "txtPatientSTBId";
            this.txtPatientSTBId.ReadOnly = true;
            this.txtPatientSTBId.Size = new System.Drawing.Size(85, 20);
            this.txtPatientSTBId.TabIndex = 11;
            // 
            // lblPatientSTBId
            // 
            this.lblPatientSTBId.BorderColor = System.Drawing.Color.Black;
            this.lblPatientSTBId.BorderWidth = 1;
            this.lblPatientSTBId.Location = new System.Drawing.Point(3, 60);
            this.lblPatientSTBId.Name = "lblPatientSTBId";
            this.lblPatientSTBId.Size = new System.Drawing.Size(215, 17);
            this.lblPatientSTBId.TabIndex = 12;
            this.lblPatientSTBId.Text = "STB-id vid godkänd FHP";
            // 
            // txtSTBAmountAvailable
            // 
            this.errorProvider.SetAllowEmpty(this.txtSTBAmountAvailable, true);
            this.errorProvider.SetFieldType(this.txtSTBAmountAvailable, OPUS.UI.General.FieldType.Text);
            this.txtSTBAmountAvailable.Location = new System.Drawing.Point(133, 13);
            this.errorProvider.SetMaxSize(this.txtSTBAmountAvailable, 0);
            this.errorProvider.SetMinSize(this.txtSTBAmountAvailable, 0);
            this.txtSTBAmountAvailable.Name = "txtSTBAmountAvailable";
            this.txtSTBAmountAvailable.ReadOnly = true;
            this.txtSTBAmountAvailable.Size = new System.Drawing.Size(85, 20);
            this.txtSTBAmountAvailable.TabIndex = 10;
            // 
            // lblRemainingAmount
            // 
            this.lblRemainingAmount.AutoSize = true;
            this.lblRemainingAmount.BorderColor = System.Drawing.Color.Black;
            this.lblRemainingAmount.BorderWidth = 1;
            this.lblRemainingAmount.Location = new System.Drawing.Point(3, 16);
            this.lblRemainingAmount.Name = "lblRemainingAmount";
            this.lblRemainingAmount.Size = new System.Drawing.Size(95, 13);
            this.lblRemainingAmount.TabIndex = 9;
            this.lblRemainingAmount.Text = "Remaining amount";
            // 
            // txtSTBAmount
            // 
            this.errorProvider.SetAllowEmpty(this.txtSTBAmount, true);
            this.errorProvider.SetFieldType(this.txtSTBAmount, OPUS.UI.General.FieldType.Text);
            this.txtSTBAmount.Location = new System.Drawing.Point(133, 35);
            this.errorProvider.SetMaxSize(this.txtSTBAmount, 0);
            this.errorProvider.SetMinSize(this.txtSTBAmount, 0);
            this.txtSTBAmount.Name = "txtSTBAmount";
            this.txtSTBAmount.ReadOnly = true;
            this.txtSTBAmount.Size = new System.Drawing.Size(85, 20);
            this.txtSTBAmount.TabIndex = 3;
            // 
            // lblSpecialAmount
            // 
            this.lblSpecialAmount.BorderColor = System.Drawing.Color.Black;
            this.lblSpecialAmount.BorderWidth = 1;
            this.lblSpecialAmount.Location = new System.Drawing.Point(3, 38);
            this.lblSpecialAmount.Name = "lblSpecialAmount";
            this.lblSpecialAmount.Size = new System.Drawing.Size(94, 17);
            this.lblSpecialAmount.TabIndex = 4;
            this.lblSpecialAmount.Text = "Amount";
            // 
            // txtSTBEndDate
            // 
            this.errorProvider.SetAllowEmpty(this.txtSTBEndDate, true);
            this.txtSTBEndDate.BackColor = System.Drawing.SystemColors.Control;
            this.txtSTBEndDate.Enabled = false;
            this.errorProvider.SetFieldType(this.txtSTBEndDate, OPUS.UI.General.FieldType.Text);
            this.txtSTBEndDate.Location = new System.Drawing.Point(133, 101);
            this.errorProvider.SetMaxSize(this.txtSTBEndDate, 0);
            this.errorProvider.SetMinSize(this.txtSTBEndDate, 0);
            this.txtSTBEndDate.Name = "txtSTBEndDate";
            this.txtSTBEndDate.Size = new System.Drawing.Size(85, 20);
            this.txtSTBEndDate.TabIndex = 7;
            // 
            // lblSpecialStartDate
            // 
            this.lblSpecialStartDate.BorderColor = System.Drawing.Color.Black;
            this.lblSpecialStartDate.BorderWidth = 1;
            this.lblSpecialStartDate.Location = new System.Drawing.Point(3, 82);
            this.lblSpecialStartDate.Name = "lblSpecialStartDate";
            this.lblSpecialStartDate.Size = new System.Drawing.Size(124, 17);
            this.lblSpecialStartDate.TabIndex = 5;
            this.lblSpecialStartDate.Text = "Startdatum för STB-id";
            // 
            // txtSTBStartDate
            // 
            this.errorProvider.SetAllowEmpty(this.txtSTBStartDate, true);
            this.txtSTBStartDate.BackColor = System.Drawing.SystemColors.Control;
            this.txtSTBStartDate.Enabled = false;
            this.errorProvider.SetFieldType(this.txtSTBStartDate, OPUS.UI.General.FieldType.Text);
            this.txtSTBStartDate.Location = new System.Drawing.Point(133, 79);
            this.errorProvider.SetMaxSize(this.txtSTBStartDate, 0);
            this.errorProvider.SetMinSize(this.txtSTBStartDate, 0);
            this.txtSTBStartDate.Name = "txtSTBStartDate";
            this.txtSTBStartDate.Size = new System.Drawing.Size(85, 20);
            this.txtSTBStartDate.TabIndex = 8;
            // 
            // lblSpecialEndDate
            // 
            this.lblSpecialEndDate.BorderColor = System.Drawing.Color.Black;
            this.lblSpecialEndDate.BorderWidth = 1;
            this.lblSpecialEndDate.Location = new System.Drawing.Point(3, 104);
            this.lblSpecialEndDate.Name = "lblSpecialEndDate";
            this.lblSpecialEndDate.Size = new System.Drawing.Size(124, 17);
            this.lblSpecialEndDate.TabIndex = 6;
            this.lblSpecialEndDate.Text = "Slutdatum för STB-id";
            // 
            // frmSeFKPatientActor
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.cmdClose;
            this.ClientSize = new System.Drawing.Size(644, 569);
            this.Controls.Add(this.grpSpecialGrant);
            this.Controls.Add(this.lblError);
            this.Controls.Add(this.cmdClose);
            this.Controls.Add(this.gridSubscription);
            this.Controls.Add(this.cmdExtendedView);
            this.Controls.Add(this.gridExtendedInfo);
            this.Controls.Add(this.lblExtendedInfo);
            this.Controls.Add(this.groupBox1);
            this.Controls.Add(this.groupBox6);
            this.Controls.Add(this.grpSubscription);
            this.Controls.Add(this.grpInsuranceLimit);
            this.Controls.Add(this.grpGeneralGrant1);
            this.Controls.Add(this.grpFilter);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmSeFKPatientActor";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Patient insurance information";
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.groupBox1.ResumeLayout(false);
            this.tableLayoutPanel1.ResumeLayout(false);
            this.tableLayoutPanel1.PerformLayout();
            this.grpInsuranceLimit.ResumeLayout(false);
            this.grpInsuranceLimit.PerformLayout();
            this.grpGeneralGrant1.ResumeLayout(false);
            this.grpGeneralGrant1.PerformLayout();
            this.grpSubscription.ResumeLayout(false);
            this.grpSubscription.PerformLayout();
            this.grpSubscriptionOwner.ResumeLayout(false);
            this.grpSubscriptionOwner.PerformLayout();
            this.groupBox6.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.picWarning3)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridExtendedInfo)).EndInit();
            this.cmenuExtended.ResumeLayout(false);
            this.grpFilter.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.gridSubscription)).EndInit();
            this.grpSpecialGrant.ResumeLayout(false);
            this.grpSpecialGrant.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        /// <summary>
        /// Asks FK for the patient's current state with the stored identity fields, then reloads
        /// the form from the server and shows the create controls when the returned row says the
        /// patient is not registered. Finally it tells global state the active customer's insurance
        /// data changed so other views can refresh.
        /// </summary>
        private void checkPatient_Click(object sender, EventArgs e)
        {
            frmSynchronousStatusInfo frmssi = new frmSynchronousStatusInfo(1);
            OPUS.Global.OpusGlobal opusMain = OPUS.Global.OpusGlobal.Instance();
            // Starts true, so an empty result table counts as registered and the create controls
            // are hidden.
            bool isRegistred = true;

            try
            {
                // Validation runs before the status window appears, so a failed check returns
                // without ever showing it; the warning comes from the foreign-ID overload.
                if (!CheckForeignID()) return;

                frmssi.Show();
                // Lets the status window paint before the blocking web call.
                Application.DoEvents();

                // Each FKServiceVersion value N maps to TandenCheckPatient_V(N+1); the final true
                // argument is the same in every branch.
                DataSet dsf = null;

                if (opusMain.App.FKServiceVersion == FKServiceVersion.Version1)
                {
                    dsf = opusMain.DentalWebService.TandenCheckPatient_V2(
                        opusMain.ActiveBusiness.ActorID,
                        opusMain.ActiveBusiness.OrgNo,
                        _actorID,
                        this._ssn,
                        this._country,
                        this._EUCertificateNo,
                        this._passportNo,
                        true
                    );
                }
                else if (opusMain.App.FKServiceVersion == FKServiceVersion.Version2)
                {
                    dsf = opusMain.DentalWebService.TandenCheckPatient_V3(
                        opusMain.ActiveBusiness.ActorID,
                        opusMain.ActiveBusiness.OrgNo,
                        _actorID,
                        this._ssn,
                        this._country,
                        this._EUCertificateNo,
                        this._passportNo,
                        true
                    );
                }
                else if (opusMain.App.FKServiceVersion == FKServiceVersion.Version3)
                {
                    dsf = opusMain.DentalWebService.TandenCheckPatient_V4(
                        opusMain.ActiveBusiness.ActorID,
                        opusMain.ActiveBusiness.OrgNo,
                        _actorID,
                        this._ssn,
                        this._country,
                        this._EUCertificateNo,
                        this._passportNo,
                        true
                    );
                }
                else if (opusMain.App.FKServiceVersion == FKServiceVersion.Version4)
                {
                    dsf = opusMain.DentalWebService.TandenCheckPatient_V5(
                       opusMain.ActiveBusiness.ActorID,
                       opusMain.ActiveBusiness.OrgNo,
                       _actorID,
                       this._ssn,
                       this._country,
                       this._EUCertificateNo,
                       this._passportNo,
                       true
                    );
                }
                else if (opusMain.App.FKServiceVersion == FKServiceVersion.Version5)
                {
                    // From Version5 on, the business's ClinicNo is passed as an extra second
                    // argument ahead of the organisation number.
                    dsf = opusMain.DentalWebService.TandenCheckPatient_V6(
                       opusMain.ActiveBusiness.ActorID,
                       opusMain.ActiveBusiness.ClinicNo,
                       opusMain.ActiveBusiness.OrgNo,
                       _actorID,
                       this._ssn,
                       this._country,
                       this._EUCertificateNo,
                       this._passportNo,
                       true
                    );
                }
                else if (opusMain.App.FKServiceVersion == FKServiceVersion.Version6)
                {
                    dsf = opusMain.DentalWebService.TandenCheckPatient_V7(
                       opusMain.ActiveBusiness.ActorID,
                       opusMain.ActiveBusiness.ClinicNo,
                       opusMain.ActiveBusiness.OrgNo,
                       _actorID,
                       this._ssn,
                       this._country,
                       this._EUCertificateNo,
                       this._passportNo,
                       true
                    );
                }
                else if (opusMain.App.FKServiceVersion == FKServiceVersion.Version7)
                {
                    dsf = opusMain.DentalWebService.TandenCheckPatient_V8(
                       opusMain.ActiveBusiness.ActorID,
                       opusMain.ActiveBusiness.ClinicNo,
                       opusMain.ActiveBusiness.OrgNo,
                       _actorID,
                       this._ssn,
                       this._country,
                       this._EUCertificateNo,
                       this._passportNo,
                       true
                    );
                }

                // The status window closes before the reload, so FillFormData's error messages are
                // not hidden behind it.
                frmssi.Close();

                // The reload fetches the FK data again by actor ID instead of reading it from dsf;
                // dsf only decides the create controls below.
                this.FillFormData(_actorID);

                // Only an existing row with FkRegistered false marks the patient as not
                // registered.
                if (dsf.Tables["SeFKPatientActor"].Rows.Count > 0 && !dsf.Tables["SeFKPatientActor"].Rows[0]["FkRegistered"].NotDBNullBool())
                {
                    isRegistred = false;
                }

                // Visa Skapa FK-patient knapp om patienten inte registrerad hos FK...
                this.cmdCreatePatient.Visible = !isRegistred;
                // All three create controls share one flag, so they always show or hide together.
                this.lblError.Visible = !isRegistred;
                this.lblCreatePatient.Visible = !isRegistred;

                // Informera att uppgifter har ändrats
                opusMain.RefreshActiveCustomer(this, OPUS.Global.enumCustomerChangedType.InsuranceChanged);
            }
            catch (Exception ex)
            {
                // The status window is closed on failure too, and nothing after the error (reload,
                // refresh) runs.
                frmssi.Close();
                HandleError(ex);
            }
        }
    }
}
