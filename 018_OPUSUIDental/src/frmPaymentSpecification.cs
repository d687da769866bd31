/*
 * Shows a dental payment specification loaded from the dental web service and merges each
 * reimbursed claim with local invoice, claim-message or contract data, so the user can inspect,
 * annotate and correct the claims. The constructor resolves the actor, response message and
 * invoice IDs, builds the grid columns in initGrids and then calls loadFormData. loadFormData
 * fills one DataSet that both grids and the printed report read. Each web-service call is picked
 * by the application's FKServiceVersion in a chain of version branches. Cell formatting derives a
 * status text and colour for every claim row from its hidden faktID, SeClaimMessageID and Active
 * columns. Corrections either write two postings plus a claim-message update inside one SQL
 * transaction or link an existing claim message, and the view is then rebuilt by calling
 * loadFormData again.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.UI;
using OPUS.Main;
using OPUS.Global;
using OPUS.General;
using OPUS.Data.Main;
using OPUS.BusinessLogic.Enums;
using DataDynamics.ActiveReports.Document;
using System.Data.SqlClient;

namespace OPUS.UI.Dental
{
    public partial class frmPaymentSpecification : frmBase
	{
		/// <summary>
		/// Marks the summation row. AddSummationRowToDataTable writes it into the claimid column,
		/// and the cell-formatting code compares the ClaimId cell with it so that row gets no
		/// status and is painted yellow.
		/// </summary>
		private const string SUMMROWCAPTION = "Summa:";

		/// <summary>
		/// The DataSet most recently bound to both grids. Printing uses it so the report shows the
		/// same merged rows the user sees, and each loadFormData call replaces it.
		/// </summary>
		private DataSet _dsDataSource = null;

        private System.ComponentModel.IContainer components = null;
        private OpusDataGridView gridPaymentSpecification;
        private OpusDataGridView gridReimbursedClaim;
        private OpusButton cmdClose;
        private OpusLabel lblPaymentSpecification;
        private OpusLabel lblReimbursedClaim;
        private OpusButton cmdPrint;
        private OpusButton cmdExportToExcel;
        private System.Windows.Forms.ContextMenuStrip cMenu1;
        private System.Windows.Forms.ToolStripMenuItem mnuCorrect1;
        private System.Windows.Forms.ToolStripMenuItem mnuCreateNote;
        private System.Windows.Forms.ToolStripMenuItem mnuActivatePatient;
        private System.Windows.Forms.ToolStripMenuItem mnuOpenTVR;
        private OpusButton cmdAutoCorrect;

		/// <summary>
		/// Usually only one of _requestID and _responseMessageID comes from the constructor.
		/// GetRequestIdOrResponseMessageId fills in the other from the loaded specification, and
		/// the two reload overloads compare against them.
		/// </summary>
		System.Guid _requestID = System.Guid.Empty;		
		int _responseMessageID = -1;
		/// <summary>
		/// -1 means there is no invoice context. Any value above -1 makes loadFormData switch to
		/// read-only mode, a value above 0 makes initGrids add the invoice date and text columns,
		/// and checkFaktID compares each row's invoice ID with this one.
		/// </summary>
		int _faktID = -1;
        /// <summary>
        /// The actor passed to the claim-invoice and contract lookups. When the caller gives a
        /// negative value, it comes from getFKActorID, which can itself return -1.
        /// </summary>
        int _fkActorID = -1;
        /// <summary>
        /// The clinic named in the specification. It is compared with the active business's
        /// ClinicNo to choose read-only mode, and ExecuteCorrection2 writes it into the claim
        /// messages it creates.
        /// </summary>
        string _clinicID = "";
        /// <summary>
        /// The specification's issue date, which is the anchor of ExecuteCorrection3's search
        /// window. It is set only when the claim table has rows after loading, and otherwise keeps
        /// DateTime.MinValue.
        /// </summary>
        DateTime _issueDate = DateTime.MinValue;

        /// <summary>
        /// "betalspecifikation: " followed by the payment ID. It serves as the form caption and is
        /// appended to every posting text written by ExecuteCorrection1 and ExecuteCorrection2. It
        /// stays empty when the specification has no header row.
        /// </summary>
        string _strPaymentSpecificationNr = "";
        string _strIssueDate = "";
               

        /// <summary>
        /// Opens the form by request ID. A response message ID of -1 marks that ID as unknown, so
        /// loading looks the specification up by request ID and then reads the message ID from it.
        /// </summary>
        public frmPaymentSpecification(Guid requestID, int fkActorID, int faktID)
            : this(-1, requestID, fkActorID, faktID)
        {
		}

		/// <summary>
		/// Opens the form by response message ID. Guid.Empty sends loading down the message-ID
		/// path, which then fills _requestID.
		/// </summary>
		public frmPaymentSpecification(int responseMessageID, int fkActorID, int faktID)
            : this(responseMessageID, System.Guid.Empty, fkActorID, faktID)
        {
		}

		/// <summary>
		/// Shared constructor. The order of steps matters here. InitializeComponent creates the
		/// grids. _faktID must be set before initGrids, because initGrids adds the invoice columns
		/// only when _faktID is above 0. The columns must exist before loadFormData binds the data.
		/// </summary>
		public frmPaymentSpecification(int responseMessageID, System.Guid requestID, int fkActorID, int faktID)
		{			
			InitializeComponent();

            // A negative value means the caller has no actor. The actor is then looked up through
            // the customer with number -32000.
            if (fkActorID < 0)
            {
                _fkActorID = getFKActorID();
            }
            else
            {
                _fkActorID = fkActorID;
            }

			_responseMessageID = responseMessageID;
			_requestID = requestID;

			// _faktID still holds its initial -1 at this point, so the choice depends only on
			// responseMessageID. A positive message ID gets its invoice ID from the web service,
			// and any other value takes the faktID argument as given.
			if (_faktID < 0 && responseMessageID > 0)
            {                
                _faktID = GetFaktID(responseMessageID);
            }
			else
            {                
                _faktID = faktID;
            }
			// AutoGenerateColumns is turned off in initGrids. Only the columns built there, each
			// tied to a table column through DataPropertyName, show data once loadFormData assigns
			// the DataSource.
			initGrids();
			loadFormData();
		}

        /// <summary>
        /// Rebuilds the whole view from the web service. It runs from the constructor and again
        /// after every successful correction. Each call fetches a new DataSet, so the columns added
        /// below by prepareTableForMerge and the Status column go into fresh tables rather than
        /// into tables that already have them.
        /// </summary>
        private void loadFormData()
        {
			//Get PaymentSpecification
            DataSet ds = null;
			OpusGlobal opusGlobal = OpusGlobal.Instance();

			// Fills ds with the specification tables for the configured service version. It also
			// sets whichever of _requestID and _responseMessageID was still unknown.
			GetRequestIdOrResponseMessageId(ref ds, opusGlobal);

            // Returns "0" when no header row carries a clinic ID. That value is then compared with
            // the active clinic number further down.
            _clinicID = getClinicIDFromPayment(ref ds);

            //Get all claims from payment
            List<string> claimIDList = getClaimIDList(ref ds);


            //Get claim/invoice info from openinvoice
            DataSet tempDS = opusGlobal.DentalWebService.GetClaimInvoiceInfoByID(_fkActorID, claimIDList);
            // Contract information is used only for claim rows that neither the invoice lookup nor
            // the claim-message lookup can match. Each FKServiceVersion has its own service
            // method, and tempDS2 is assigned only in the branch that matches the configured
            // version.
            DataSet tempDS2 = null;

            if (opusGlobal.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2ab_1)
            {
                tempDS2 = opusGlobal.DentalWebService.GetDentalConractInfoByID(_fkActorID, claimIDList);
            }
            else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2ab_2)
            {
                tempDS2 = opusGlobal.DentalWebService.GetDentalConractInfoByID_V3(_fkActorID, claimIDList);
            }
            else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_1)
            {
                tempDS2 = opusGlobal.DentalWebService.GetDentalConractInfoByID_V4(_fkActorID, claimIDList);
            }
            else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_2)
            {
                tempDS2 = opusGlobal.DentalWebService.GetDentalConractInfoByID_V5(_fkActorID, claimIDList);
            }
            else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_3)
            {
                tempDS2 = opusGlobal.DentalWebService.GetDentalConractInfoByID_V6(_fkActorID, claimIDList);
            }
            else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_5)
            {
                tempDS2 = opusGlobal.DentalWebService.GetDentalConractInfoByID_V7(_fkActorID, claimIDList);
            }
            else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_8)
            {
                tempDS2 = opusGlobal.DentalWebService.GetDentalConractInfoByID_V8(_fkActorID, claimIDList);
            }

            DataRow reimbursedClaimRow = null;
            DataRow rowWithExtraData = null;
            // Adds to the claim table every column the merge methods write into. This runs only
            // when there are claim rows, because with none the merge loop below does nothing.
            if (ds.Tables["ReimbursedClaim"].Rows.Count > 0)
            {
                prepareTableForMerge(ds.Tables["ReimbursedClaim"], tempDS.Tables["ClaimInvoiceInfo"]);
            }

            // Each claim row is matched in this order. First the invoice info is searched by
            // ClaimID. Next, only when there is no invoice context, the SeClaimMessage table is
            // searched. Last, the contract info is searched by contract ID or RfrID. Matches from
            // the first two go through mergeClaimRow. Everything else goes through
            // mergeContractRow, which writes FaktID -1 for a contract and DBNull when nothing
            // matched, and a row with DBNull shows "ClaimID okänt".
            for (int i = 0; i < ds.Tables["ReimbursedClaim"].Rows.Count; i++)
            {
                reimbursedClaimRow = ds.Tables["ReimbursedClaim"].Rows[i];
                rowWithExtraData = findInvoiceInfoRow(ref tempDS, Functions.NotDBNullString(reimbursedClaimRow["ClaimID"]));
                if (rowWithExtraData == null && _faktID < 0)
                {
                    rowWithExtraData = findSeClaimMessageRow(ref tempDS, Functions.NotDBNullString(reimbursedClaimRow["ClaimID"]));
                }
                if (rowWithExtraData == null)
                {
                    rowWithExtraData = findSeDentalCareContractRow(ref tempDS2, Functions.NotDBNullString(reimbursedClaimRow["ClaimID"]));
                    mergeContractRow(reimbursedClaimRow, rowWithExtraData);
                }
                else
                {
                    mergeClaimRow(reimbursedClaimRow, rowWithExtraData);
                }
            }
			// The first header row supplies the payment ID used for the caption and the posting
			// texts. Without a header row the previous caption stays.
			if (ds.Tables["PaymentSpecificationResponse"].Rows.Count > 0 )
				{

				_strPaymentSpecificationNr = "betalspecifikation: " + Functions.NotDBNullString(ds.Tables["PaymentSpecificationResponse"].Rows[0]["PaymentID"]);
				this.Text = _strPaymentSpecificationNr;
			}
			// Summing after the merge includes the decimal columns that prepareTableForMerge
			// copied in. The summation row becomes an ordinary table row, so it also appears in
			// the grid, in printing and in the export.
			AddSummationRowToDataTable(ds.Tables["ReimbursedClaim"]);
			// No code in this form writes this table column. The visible status text goes into the
			// unbound Status grid column, which checkFaktID fills.
			ds.Tables["ReimbursedClaim"].Columns.Add("Status", typeof(string));
			gridPaymentSpecification.DataSource = ds;
			gridPaymentSpecification.DataMember = "PaymentSpecificationResponse";
			gridReimbursedClaim.DataSource = ds;
			gridReimbursedClaim.DataMember = "ReimbursedClaim";
			_dsDataSource = ds;


            // The summation row has already been added, so this count includes it. The cast
            // requires the first header row to carry a non-null IssueDate.
            if (ds.Tables["ReimbursedClaim"].Rows.Count > 0)
            {
                DataRow rowBetalSpec = ds.Tables["PaymentSpecificationResponse"].Rows[0];
                _issueDate = (DateTime)rowBetalSpec["IssueDate"];
            }

            // Read-only mode is used for another clinic's specification or when an invoice context
            // exists. It disables only the row context menu. The buttons stay usable unless the
            // next check applies.
            if (_clinicID != OpusGlobal.Instance().ActiveBusiness.ClinicNo || _faktID > -1)
            {
                SetReadOnlyMode();
            }

            // Automatic correction is disabled only for invoice IDs greater than 1.
            if (_faktID > 1)
            {
                cmdAutoCorrect.Enabled = false;
            }

		}
        
        /// <summary>
        /// Loads the specification tables by whichever ID is known. Without a request ID, it loads
        /// by response message ID and then takes the request ID from the first header row that has
        /// SeFKResponseMessageRequestID. Otherwise it loads by request ID and takes the message ID
        /// from SeFKResponseMessageID. ds is assigned only in the branch whose FKServiceVersion
        /// matches the configured one.
        /// </summary>
        private void GetRequestIdOrResponseMessageId(ref DataSet ds, OpusGlobal opusGlobal)
        {
            if (_requestID == System.Guid.Empty)
            {
                if (opusGlobal.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2ab_1)
                {
                    ds = opusGlobal.DentalWebService.GetPaymentSpecificationByMessageID_V2(_responseMessageID);
                }
                else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2ab_2)
                {
                    ds = opusGlobal.DentalWebService.GetPaymentSpecificationByMessageID_V3(_responseMessageID);
                }
                else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_1)
                {
                    ds = opusGlobal.DentalWebService.GetPaymentSpecificationByMessageID_V4(_responseMessageID);
                }
                else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_2)
                {
                    ds = opusGlobal.DentalWebService.GetPaymentSpecificationByMessageID_V5(_responseMessageID);
                }
                else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_3)
                {
                    ds = opusGlobal.DentalWebService.GetPaymentSpecificationByMessageID_V6(_responseMessageID);
                }
                else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_5)
                {
                    ds = opusGlobal.DentalWebService.GetPaymentSpecificationByMessageID_V7(_responseMessageID);
                }
                else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_8)
                {
                    ds = opusGlobal.DentalWebService.GetPaymentSpecificationByMessageID_V8(_responseMessageID);
                }

           
                _requestID = this.getRequestID(ref ds);
            }
            else
            {
                if (opusGlobal.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2ab_1)
                {
                    ds = opusGlobal.DentalWebService.GetPaymentSpecificationByRequestID_V2(_requestID);
                }
                else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2ab_2)
                {
                    ds = opusGlobal.DentalWebService.GetPaymentSpecificationByRequestID_V3(_requestID);
                }
                else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_1)
                {
                    ds = opusGlobal.DentalWebService.GetPaymentSpecificationByRequestID_V4(_requestID);
                }
                else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_2)
                {
                    ds = opusGlobal.DentalWebService.GetPaymentSpecificationByRequestID_V5(_requestID);
                }
                else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_3)
                {
                    ds = opusGlobal.DentalWebService.GetPaymentSpecificationByRequestID_V6(_requestID);
                }
                else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_5)
                {
                    ds = opusGlobal.DentalWebService.GetPaymentSpecificationByRequestID_V7(_requestID);
                }
                else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_8)
                {
                    ds = opusGlobal.DentalWebService.GetPaymentSpecificationByRequestID_V8(_requestID);
                }

                _responseMessageID = this.getResponseMessageID(ref ds);
            }
        }

		/// <summary>
		/// Only reports whether this form already shows the given response message: Yes for a
		/// match, No otherwise. Nothing is reloaded.
		/// </summary>
		public DialogResult reload(int seFKResponseMessageID)
		{
			if(seFKResponseMessageID == this._responseMessageID)
			{
				return DialogResult.Yes;
			}
			else
			{
				return DialogResult.No;
			}		
		}

		/// <summary>
		/// Same check as the other overload, but against the request ID, which may have been filled
		/// in from the loaded specification.
		/// </summary>
		public DialogResult reload(Guid requestID)
		{
			if(requestID == this._requestID)
			{
				return DialogResult.Yes;
			}
			else
			{
				return DialogResult.No;
			}		
		}

		/// <summary>
		/// Returns the ClinicID of the first header row where it is not DBNull, or "0" when none
		/// has one. The lowercase table name still finds PaymentSpecificationResponse, because a
		/// DataSet falls back to a case-insensitive table-name match.
		/// </summary>
		private string getClinicIDFromPayment(ref DataSet ds)
		{
			for (int i=0; i < ds.Tables["paymentSpecificationResponse"].Rows.Count; i++)
			{
				if( ds.Tables["paymentSpecificationResponse"].Rows[i]["ClinicID"] != System.DBNull.Value)
				{
					return ds.Tables["paymentSpecificationResponse"].Rows[i]["ClinicID"].ToString();
				}
			}		
			return "0";
		}

		/// <summary>
		/// Parses the first non-null SeFKResponseMessageID as an int. When no row has one it
		/// returns 0, unlike the -1 the constructors use for "unknown".
		/// </summary>
		private int getResponseMessageID(ref DataSet ds)
		{
			for (int i=0; i < ds.Tables["paymentSpecificationResponse"].Rows.Count; i++)
			{
				if( ds.Tables["paymentSpecificationResponse"].Rows[i]["SeFKResponseMessageID"] != System.DBNull.Value)
				{
					return int.Parse(ds.Tables["paymentSpecificationResponse"].Rows[i]["SeFKResponseMessageID"].ToString());
				}
			}
			return 0;
		}

		/// <summary>
		/// Builds a Guid from the first non-null SeFKResponseMessageRequestID text. When no row has
		/// one it returns Guid.Empty, which is the value that selects the message-ID path on a
		/// later load.
		/// </summary>
		private Guid getRequestID(ref DataSet ds)
		{
			for (int i=0; i < ds.Tables["paymentSpecificationResponse"].Rows.Count; i++)
			{
				if( ds.Tables["paymentSpecificationResponse"].Rows[i]["SeFKResponseMessageRequestID"] != System.DBNull.Value)
				{
					return new Guid(ds.Tables["paymentSpecificationResponse"].Rows[i]["SeFKResponseMessageRequestID"].ToString());
				}
			}		
			return System.Guid.Empty;
		}

		/// <summary>
		/// The grids are already read-only, so disabling the context menu is all that is needed to
		/// block corrections, notes, patient selection and opening the claim from the grid.
		/// </summary>
		private void SetReadOnlyMode()
		{			
			cMenu1.Enabled=false;
		}

        /// <summary>
        /// Appends one row that holds, for every decimal column, the sum over all existing rows,
        /// and puts the SUMMROWCAPTION label in claimid. Sums are keyed by caption. A caption
        /// defaults to the column name, so the key also addresses the column. Rows.Add comes last,
        /// so any exception is swallowed and leaves the table without a summation row.
        /// </summary>
        private void AddSummationRowToDataTable(DataTable inTable)
        {
            Dictionary<string, decimal> dic = new Dictionary<string, decimal>();
            try
            {
                foreach (DataRow rowIn in inTable.Rows)
                {
                    foreach (DataColumn c in inTable.Columns)
                    {
                        if (c.DataType == typeof(Decimal))
                        {
                            if (dic.ContainsKey(c.Caption))
                            {
                                // Example: a ClaimAmount column with the values 100 and 250.50
                                // gives 350.50 in the summation row. Non-decimal columns stay
                                // DBNull there.
                                dic[c.Caption] = dic[c.Caption] + Functions.NotDBNullDecimal(rowIn[c]);
                            }
                            else
                            {
                                dic.Add(c.Caption, Functions.NotDBNullDecimal(rowIn[c]));
                            }
                        }
                    }
                }
                DataRow summartionRow = inTable.NewRow();

                foreach (KeyValuePair<string, decimal> r in dic)
                {
                    summartionRow[r.Key] = r.Value;
                }

                // Column lookup in a DataTable is case-insensitive here, so "claimid" finds the
                // ClaimID column. On an empty claim table the label row is still added.
                if (inTable.Columns.Contains("claimid"))
                {
                    summartionRow["claimid"] = SUMMROWCAPTION;
                }

                inTable.Rows.Add(summartionRow);
            }
            catch (Exception)
            {

            }
        }

		/// <summary>
		/// Asks the dental web service for the invoice ID linked to the response message. The
		/// constructor calls it only for positive message IDs.
		/// </summary>
		private int GetFaktID(int SeFkResponseMessageID)
		{
			return OpusGlobal.Instance().DentalWebService.GetFaktIDByFKResponseMessageID(SeFkResponseMessageID);
		}

        /// <summary>
        /// Builds the fixed column sets for both grids. AutoGenerateColumns is off, so table
        /// columns without a grid column stay invisible. The hidden ActorID, faktID,
        /// SEClaimMessageID and Active columns are still needed, because the formatting and
        /// correction code reads them by grid column name.
        /// </summary>
        private void initGrids()
        {
            gridPaymentSpecification.ReadOnly = true;
            gridPaymentSpecification.AllowUserToAddRows = false;
            gridPaymentSpecification.AutoGenerateColumns = false;
            gridPaymentSpecification.Height = 50;
            gridPaymentSpecification.Width = 700;

            gridPaymentSpecification.Columns.Add("ClinicID", "Klinik ID");
            gridPaymentSpecification.Columns["ClinicID"].DataPropertyName = "ClinicID";
            gridPaymentSpecification.Columns["ClinicID"].DisplayIndex = 0;
            gridPaymentSpecification.Columns["ClinicID"].Width = 120;

            gridPaymentSpecification.Columns.Add("TotalAmount", "Belopp totalt");
            // Grid column names are looked up case-insensitively, so "Totalamount" and, below,
            // "Issuedate", "LastName" and "FirstName" reach the columns added with other casing.
            gridPaymentSpecification.Columns["Totalamount"].DataPropertyName = "Totalamount";
            gridPaymentSpecification.Columns["TotalAmount"].DisplayIndex = 1;
            gridPaymentSpecification.Columns["TotalAmount"].Width = 140;

            gridPaymentSpecification.Columns.Add("TotalMunicipalAmount", Properties.Resources.frmPaymentSpecification_TotalMunicipalAmount);
            gridPaymentSpecification.Columns["TotalMunicipalAmount"].DataPropertyName = "TotalMunicipalAmount";
            gridPaymentSpecification.Columns["TotalMunicipalAmount"].DisplayIndex = 2;
            // The municipal amount is bound but hidden with zero width. Its header text comes from
            // the project resources.
            gridPaymentSpecification.Columns["TotalMunicipalAmount"].Width = 0;
            gridPaymentSpecification.Columns["TotalMunicipalAmount"].Visible = false;

            gridPaymentSpecification.Columns.Add("IssueDate", "Utfärdad");
            gridPaymentSpecification.Columns["Issuedate"].DataPropertyName = "IssueDate";
            gridPaymentSpecification.Columns["IssueDate"].DisplayIndex = 3;
            gridPaymentSpecification.Columns["IssueDate"].Width = 120;

            gridPaymentSpecification.Columns.Add("ReceivedTime", "Mottagen");
            gridPaymentSpecification.Columns["ReceivedTime"].DataPropertyName = "ReceivedTime";
            gridPaymentSpecification.Columns["ReceivedTime"].DisplayIndex = 4;
            gridPaymentSpecification.Columns["ReceivedTime"].Width = 120;


            
            //Skapa gridReimbursedClaim
            this.gridReimbursedClaim.ReadOnly = true;
            gridReimbursedClaim.AllowUserToAddRows = false;
            gridReimbursedClaim.AutoGenerateColumns = false;

            gridReimbursedClaim.Columns.Add("ActorID", "ActorID");
            gridReimbursedClaim.Columns["ActorID"].DataPropertyName = "ActorID";
            gridReimbursedClaim.Columns["ActorID"].Visible = false;

            gridReimbursedClaim.Columns.Add("ClaimID", "ClaimID");
            gridReimbursedClaim.Columns["ClaimID"].DataPropertyName = "ClaimID";
            gridReimbursedClaim.Columns["ClaimID"].DisplayIndex = 0;
            gridReimbursedClaim.Columns["ClaimID"].Width = 80;
            
            gridReimbursedClaim.Columns.Add("OriginalClaimID", "Org.ClaimID");
            gridReimbursedClaim.Columns["OriginalClaimID"].DataPropertyName = "OriginalClaimID";
            gridReimbursedClaim.Columns["OriginalClaimID"].DisplayIndex = 1;
            gridReimbursedClaim.Columns["OriginalClaimID"].Width = 80;

            gridReimbursedClaim.Columns.Add("Lastname", "Efternamn");
            gridReimbursedClaim.Columns["LastName"].DataPropertyName = "LastName";
            gridReimbursedClaim.Columns["LastName"].DisplayIndex = 2;

            gridReimbursedClaim.Columns.Add("Firstname", "Förnamn");
            gridReimbursedClaim.Columns["FirstName"].DataPropertyName = "FirstName";
            gridReimbursedClaim.Columns["FirstName"].Width = 80;
            gridReimbursedClaim.Columns["FirstName"].DisplayIndex = 3;

            gridReimbursedClaim.Columns.Add("PatientIdentity", "Patient");
            gridReimbursedClaim.Columns["PatientIdentity"].DataPropertyName = "PatientIdentity";
            gridReimbursedClaim.Columns["PatientIdentity"].DisplayIndex = 4;

            gridReimbursedClaim.Columns.Add("CustomerNo", "Pat.nr");
            gridReimbursedClaim.Columns["CustomerNo"].DataPropertyName = "CustomerNo";
            gridReimbursedClaim.Columns["CustomerNo"].Width = 50;
            gridReimbursedClaim.Columns["CustomerNo"].DisplayIndex = 5;

            // Status has no DataPropertyName, so it is unbound. checkFaktID writes its text and
            // colour while the row is being formatted.
            gridReimbursedClaim.Columns.Add("Status", "Status");
            gridReimbursedClaim.Columns["Status"].Width = 110;
            gridReimbursedClaim.Columns["Status"].DisplayIndex = 6;

            gridReimbursedClaim.Columns.Add("CreatedDate", "Skapad");
            gridReimbursedClaim.Columns["CreatedDate"].DataPropertyName = "CreatedDate";
            gridReimbursedClaim.Columns["CreatedDate"].DisplayIndex = 7;

            // The constructor has set _faktID before this method runs. With an invoice context,
            // the invoice date and text columns are added, and the form is widened to 1200 to fit
            // them.
            if (_faktID > 0)
            {
                gridReimbursedClaim.Columns.Add("Dato", "Fakturerad");
                gridReimbursedClaim.Columns["Dato"].DataPropertyName = "Dato";
                gridReimbursedClaim.Columns["Dato"].DisplayIndex = 8;
                gridReimbursedClaim.Columns["Dato"].Width = 100;


                gridReimbursedClaim.Columns.Add("Tekst", "Text");
                gridReimbursedClaim.Columns["Tekst"].DataPropertyName = "Tekst";
                gridReimbursedClaim.Columns["Tekst"].DisplayIndex = 9;
                gridReimbursedClaim.Columns["Tekst"].Width = 160;

                this.Width = 1200;

            }

            gridReimbursedClaim.Columns.Add("Notes", "Notering");
            gridReimbursedClaim.Columns["Notes"].DataPropertyName = "Notes";
            // Notes takes the last display position that exists when it is added, after Dato and
            // Tekst when those are present. The columns added later follow it. Fill mode lets it
            // absorb spare width, but not below 100.
            gridReimbursedClaim.Columns["Notes"].DisplayIndex = gridReimbursedClaim.Columns.Count - 1;
            gridReimbursedClaim.Columns["Notes"].Width = 100;
            gridReimbursedClaim.Columns["Notes"].MinimumWidth = 100;
            gridReimbursedClaim.Columns["Notes"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;

            gridReimbursedClaim.Columns.Add("ClaimAmount", "Ersättning från FK");
            gridReimbursedClaim.Columns["ClaimAmount"].DataPropertyName = "ClaimAmount";
            gridReimbursedClaim.Columns["ClaimAmount"].Width = 60;
            gridReimbursedClaim.Columns["ClaimAmount"].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;

            gridReimbursedClaim.Columns.Add("MunicipalAmount", Properties.Resources.frmPaymentSpecification_MunicipalAmount);
            gridReimbursedClaim.Columns["MunicipalAmount"].DataPropertyName = "MunicipalAmount";
            gridReimbursedClaim.Columns["MunicipalAmount"].Width = 0;
            gridReimbursedClaim.Columns["MunicipalAmount"].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;
            gridReimbursedClaim.Columns["MunicipalAmount"].Visible = false;


            gridReimbursedClaim.Columns.Add("OpusClaimAmountResult", "Begärt belopp");
            gridReimbursedClaim.Columns["OpusClaimAmountResult"].DataPropertyName = "OpusClaimAmountResult";
            gridReimbursedClaim.Columns["OpusClaimAmountResult"].Width = 60;
            gridReimbursedClaim.Columns["OpusClaimAmountResult"].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;

            gridReimbursedClaim.Columns.Add("CorrectionType", "Korrigerad");
            gridReimbursedClaim.Columns["CorrectionType"].DataPropertyName = "CorrectionType";
            gridReimbursedClaim.Columns["CorrectionType"].Width = 60;
            gridReimbursedClaim.Columns["CorrectionType"].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;

            gridReimbursedClaim.Columns.Add("CorrectionAmount", "Korrigerad belopp");
            gridReimbursedClaim.Columns["CorrectionAmount"].DataPropertyName = "CorrectionAmount";
            gridReimbursedClaim.Columns["CorrectionAmount"].Width = 60;
            gridReimbursedClaim.Columns["CorrectionAmount"].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;

            // Binds the FaktID value written by the merge methods. checkFaktID, compareAmount and
            // the correction code read this cell to tell invoiced, subscription and unmatched rows
            // apart.
            gridReimbursedClaim.Columns.Add("faktID", "faktID");
            gridReimbursedClaim.Columns["faktID"].DataPropertyName = "faktID";
            gridReimbursedClaim.Columns["faktID"].Visible = false;

            // The column is added under the name "SEClaimMEssageID". Lookups as SEClaimMessageID
            // or SeClaimMessageID, including the Contains checks elsewhere, find it because grid
            // column names ignore case.
            gridReimbursedClaim.Columns.Add("SEClaimMEssageID", "SEClaimMessageID");
            gridReimbursedClaim.Columns["SEClaimMessageID"].DataPropertyName = "SEClaimMessageID";
            gridReimbursedClaim.Columns["SEClaimMessageID"].Visible = false;

            gridReimbursedClaim.Columns.Add("Active", "Active");
            gridReimbursedClaim.Columns["Active"].DataPropertyName = "Active";
            gridReimbursedClaim.Columns["Active"].Visible = false;
    
        }

        /// <summary>
        /// Looks up the customer with customer number -32000 and returns the ActorID of the first
        /// row, or -1 when there is none. The same lookup supplies the counter-posting actor in
        /// ExecuteCorrection1 and ExecuteCorrection2. The cast requires an int ActorID column.
        /// </summary>
        private int getFKActorID()
        {
            DataSet ds = OpusGlobal.Instance().MainWebService.GetCustomerByCustomerNo(-32000);
            if (ds.Tables["Customer"].Rows.Count > 0)
            {
                return (int)ds.Tables["Customer"].Rows[0]["ActorID"];
            }            
            else
            {
                return -1;
            }
        }

        /// <summary>
        /// Collects the ClaimID text of every claim row that has one, keeping duplicates and the
        /// row order. With no ReimbursedClaim table it returns an empty list.
        /// </summary>
        private List<string> getClaimIDList(ref DataSet dsClaims)
        {
            List<string> claimIDList = new List<string>();

            if (!dsClaims.Tables.Contains("ReimbursedClaim"))
            {
                return claimIDList;
            }
            for (int i = 0; i < dsClaims.Tables["ReimbursedClaim"].Rows.Count; i++)
            {
                if (dsClaims.Tables["ReimbursedClaim"].Rows[i]["ClaimID"] != System.DBNull.Value)
                {
                    claimIDList.Add(dsClaims.Tables["ReimbursedClaim"].Rows[i]["ClaimID"].ToString());
                }
            }
            return claimIDList;
        }

        /// <summary>
        /// Linear search that returns the first ClaimInvoiceInfo row whose ClaimID text equals
        /// claimID, or null. Rows with a DBNull ClaimID never match.
        /// </summary>
        private DataRow findInvoiceInfoRow(ref DataSet tempDS, string claimID)
        {
            for (int i = 0; i < tempDS.Tables["ClaimInvoiceInfo"].Rows.Count; i++)
            {
                if (tempDS.Tables["ClaimInvoiceInfo"].Rows[i]["ClaimID"] != System.DBNull.Value && tempDS.Tables["ClaimInvoiceInfo"].Rows[i]["ClaimID"].ToString() == claimID)
                {
                    return tempDS.Tables["ClaimInvoiceInfo"].Rows[i];
                }
            }
            return null;
        }

        /// <summary>
        /// Adds each column of the info table that the claim table lacks, with the same name and
        /// type, so the merge assignments have somewhere to go. Columns that already exist keep
        /// their own type. SeClaimMessageID and Active are added whether or not the info table has
        /// them.
        /// </summary>
        private void prepareTableForMerge(DataTable originalTable, DataTable table)
        {
            for (int i = 0; i < table.Columns.Count; i++)
            {
                if (!originalTable.Columns.Contains(table.Columns[i].ColumnName))
                {
                    originalTable.Columns.Add(new DataColumn(table.Columns[i].ColumnName, table.Columns[i].DataType));
                }
            }
            originalTable.Columns.Add(new DataColumn("SeClaimMessageID", typeof(int)));
            originalTable.Columns.Add(new DataColumn("Active", typeof(bool)));
        }

        /// <summary>
        /// Same search as findInvoiceInfoRow, over the SeClaimMessage table in the invoice-info
        /// DataSet. loadFormData uses it only when there is no invoice context.
        /// </summary>
        private DataRow findSeClaimMessageRow(ref DataSet tempDS, string claimID)
        {
            for (int i = 0; i < tempDS.Tables["SeClaimMessage"].Rows.Count; i++)
            {
                if (tempDS.Tables["SeClaimMessage"].Rows[i]["ClaimID"] != System.DBNull.Value && tempDS.Tables["SeClaimMessage"].Rows[i]["ClaimID"].ToString() == claimID)
                {
                    return tempDS.Tables["SeClaimMessage"].Rows[i];
                }
            }
            return null;
        }

        /// <summary>
        /// A contract row matches when its DentalcareContractID text or its RfrID text equals the
        /// claim ID. Rows with a DBNull contract ID are skipped. The table name appears with two
        /// casings, and both resolve to the same table.
        /// </summary>
        private DataRow findSeDentalCareContractRow(ref DataSet tempDS, string contractID)
        {
            for (int i = 0; i < tempDS.Tables["SeDentalCareContractInfo"].Rows.Count; i++)
            {
                if (tempDS.Tables["SeDentalCareContractInfo"].Rows[i]["DentalcareContractID"] != System.DBNull.Value)
                {
                    if ((tempDS.Tables["SeDentalcareContractInfo"].Rows[i]["DentalcareContractID"].ToString() == contractID) || (tempDS.Tables["SeDentalcareContractInfo"].Rows[i]["RfrID"].ToString() == contractID))
                    {
                        return tempDS.Tables["SeDentalcareContractInfo"].Rows[i];
                    }
                   
                }
            }
            return null;
        }

        /// <summary>
        /// Copies the local invoice or claim-message fields into the claim row, including the
        /// Lastname column into LastName. SeClaimMessageID and Active are copied only when both
        /// tables have them. Without a source row, FaktID is cleared to DBNull.
        /// </summary>
        private void mergeClaimRow(DataRow originalRow, DataRow rowWithExtraData)
        {
            if (rowWithExtraData != null)
            {
                originalRow["ActorID"] = rowWithExtraData["ActorID"];
                originalRow["ClaimAmountResult"] = rowWithExtraData["ClaimAmountResult"];
                originalRow["FaktID"] = rowWithExtraData["FaktID"];
                originalRow["Dato"] = rowWithExtraData["Dato"];
                originalRow["CreatedDate"] = rowWithExtraData["CreatedDate"];
                originalRow["Tekst"] = rowWithExtraData["Tekst"];
                originalRow["FirstName"] = rowWithExtraData["FirstName"];
                originalRow["LastName"] = rowWithExtraData["Lastname"];
                originalRow["CustomerNo"] = rowWithExtraData["CustomerNo"];
                originalRow["OpusClaimAmountResult"] = rowWithExtraData["OpusClaimAmountResult"];
                originalRow["Notes"] = rowWithExtraData["Notes"];
                originalRow["CorrectionType"] = rowWithExtraData["CorrectionType"];
                originalRow["CorrectionAmount"] = rowWithExtraData["CorrectionAmount"];

                if (originalRow.Table.Columns.Contains("SeClaimMessageID") && rowWithExtraData.Table.Columns.Contains("SeClaimMessageID"))
                {
                    originalRow["SeClaimMessageID"] = rowWithExtraData["SeClaimMessageID"];
                    originalRow["Active"] = rowWithExtraData["Active"];
                }
            }
            else
            {
                originalRow["FaktID"] = System.DBNull.Value;
            }
        }
        
        /// <summary>
        /// Fills a claim row from a subscription contract. FaktID -1 marks it so that checkFaktID
        /// shows "Abonnemang" and compareAmount skips it. Dato comes from StartDate, CreatedDate
        /// from AbDato, and ClaimAmountResult is cleared. Without a contract row, FaktID becomes
        /// DBNull.
        /// </summary>
        private void mergeContractRow(DataRow originalRow, DataRow rowWithExtraData)
        {
            if (rowWithExtraData != null)
            {
                originalRow["ActorID"] = rowWithExtraData["ActorID"];
                originalRow["ClaimAmountResult"] = System.DBNull.Value;
                originalRow["FaktID"] = -1;
                originalRow["Dato"] = rowWithExtraData["StartDate"];
                originalRow["CreatedDate"] = rowWithExtraData["AbDato"];
                originalRow["Tekst"] = "Abonnemang";
                originalRow["FirstName"] = rowWithExtraData["FirstName"];
                originalRow["LastName"] = rowWithExtraData["Lastname"];
                originalRow["CustomerNo"] = rowWithExtraData["CustomerNo"];
                originalRow["OpusClaimAmountResult"] = rowWithExtraData["OpusClaimAmountResult"];
                if (originalRow.Table.Columns.Contains("SeClaimMessageID") && rowWithExtraData.Table.Columns.Contains("SeClaimMessageID"))
                {
                    originalRow["SeClaimMessageID"] = rowWithExtraData["SeClaimMessageID"];
                    originalRow["Active"] = rowWithExtraData["Active"];
                }
            }
            else
            {
                originalRow["FaktID"] = System.DBNull.Value;
            }
        }
        
        private void cmdClose_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// Runs for every cell as it is painted. It turns the correction-type number into a short
        /// label, derives the Status cell for claim rows, flags mismatched amounts in the
        /// ClaimAmount column, and paints every cell of the summation row yellow.
        /// </summary>
        private void gridReimbursedClaim_CellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            if (gridReimbursedClaim.Columns[e.ColumnIndex].Name.ToLower() == "correctiontype" && e.Value != null && e.Value != "" && e.Value != System.DBNull.Value)
            {
                // The cell value is converted to Int16 and read as SeClaimCorrectionType. Values
                // not listed keep their numeric display. Correction10 is shown as "Korr. 3".
                switch ((SeClaimCorrectionType)Convert.ToInt16(e.Value))
                {
                    case SeClaimCorrectionType.Correction1:
                        e.Value = "korr. 1";
                        gridReimbursedClaim[e.ColumnIndex, e.RowIndex].ToolTipText = "Denna begäran är korrigerad";
                        break;
                    case SeClaimCorrectionType.Correction2:
                        e.Value = "Korr. 2";
                        gridReimbursedClaim[e.ColumnIndex, e.RowIndex].ToolTipText = "Denna begäran är korrigerad";
                        break;
					case SeClaimCorrectionType.Correction10:
						e.Value = "Korr. 3";
						gridReimbursedClaim[e.ColumnIndex, e.RowIndex].ToolTipText = "Denna begäran är korrigerad";
						break;
					case SeClaimCorrectionType.None:
						e.Value = "";
						break;
                }
            }

            // The summation row is excluded because its ClaimId cell holds SUMMROWCAPTION and it
            // has no claim behind it.
            if (this.gridReimbursedClaim.Columns[e.ColumnIndex].Name.ToLower() == "status" && this.gridReimbursedClaim["ClaimId", e.RowIndex].Value != SUMMROWCAPTION)
            {
                this.checkFaktID(ref e);
            }
            if (this.gridReimbursedClaim.Columns[e.ColumnIndex].Name.ToLower() == "claimamount")
            {
                this.compareAmount(ref e);
            }

            if (this.gridReimbursedClaim["ClaimId", e.RowIndex].Value == SUMMROWCAPTION)
            {
                e.CellStyle.BackColor = Color.Yellow;
            }
        }

        /// <summary>
        /// Derives the status from the row's faktID. DBNull with a claim message that is Active
        /// gives green "OK att fakturera". DBNull with a claim message that is not Active leaves
        /// the status unchanged. DBNull without a claim message gives red "ClaimID okänt". -1 gives
        /// "Abonnemang". Equal to _faktID gives "Fakturerad". Any other value gives orange
        /// "Fakturerad tidigare". Example: with _faktID 12, a row with faktID 12 shows "Fakturerad"
        /// and one with 9 shows "Fakturerad tidigare".
        /// </summary>
        private void checkFaktID(ref DataGridViewCellFormattingEventArgs e)
        {
            if (this.gridReimbursedClaim["faktID", e.RowIndex].Value == null || this.gridReimbursedClaim["faktID", e.RowIndex].Value == System.DBNull.Value)
            {
                if (this.gridReimbursedClaim.Columns.Contains("SeClaimMessageID") && this.gridReimbursedClaim["SeClaimMessageID",e.RowIndex].Value != System.DBNull.Value)
                {
                    if (
                        this.gridReimbursedClaim["Active", e.RowIndex].Value != System.DBNull.Value &&
                        (bool)this.gridReimbursedClaim["Active", e.RowIndex].Value == true)
                    {
                        this.gridReimbursedClaim["Status", e.RowIndex].Value = "OK att fakturera";
                        this.gridReimbursedClaim["Status", e.RowIndex].Style.ForeColor = Color.DarkGreen;
                    }
                }
                else
                {
                    this.gridReimbursedClaim["Status", e.RowIndex].Style.ForeColor = Color.Red;
                    this.gridReimbursedClaim["Status", e.RowIndex].Value = "ClaimID okänt";
                }
            }
            else
            {
                // The cast requires the bound value to be an int. Without an invoice context
                // _faktID is -1, so every invoiced row that is not a subscription falls into
                // "Fakturerad tidigare".
                if ((int)this.gridReimbursedClaim["faktID", e.RowIndex].Value == -1)
                {
                    this.gridReimbursedClaim["Status", e.RowIndex].Style.ForeColor = Color.DarkGreen;
                    this.gridReimbursedClaim["Status", e.RowIndex].Value = "Abonnemang";
                }
                else if ((int)this.gridReimbursedClaim["faktID", e.RowIndex].Value == this._faktID)
                {
                    this.gridReimbursedClaim["Status", e.RowIndex].Style.ForeColor = Color.DarkGreen;
                    this.gridReimbursedClaim["Status", e.RowIndex].Value = "Fakturerad";
                }
                else
                {
                    this.gridReimbursedClaim["Status", e.RowIndex].Style.ForeColor = Color.DarkOrange;
                    this.gridReimbursedClaim["Status", e.RowIndex].Value = "Fakturerad tidigare";
                }
            }

        }

        /// <summary>
        /// Colours both the reimbursed and the requested amount red when one of them is missing or
        /// the two differ. Example: ClaimAmount 800 against OpusClaimAmountResult 1000 turns both
        /// red. Subscription rows, with faktID -1, are skipped. Only red is ever set here, and no
        /// branch restores the default colour.
        /// </summary>
        private void compareAmount(ref DataGridViewCellFormattingEventArgs e)
        {
            if(Functions.NotDBNullInt(this.gridReimbursedClaim["faktID",e.RowIndex].Value) == -1)
            {
                return;
            }

            if (e.Value == null && this.gridReimbursedClaim["OpusClaimAmountResult", e.RowIndex].Value != System.DBNull.Value)
            {
                e.CellStyle.ForeColor = Color.Red;
                this.gridReimbursedClaim["OpusClaimAmountResult", e.RowIndex].Style.ForeColor = Color.Red;
            }

            else if (e.Value != null && this.gridReimbursedClaim["OpusClaimAmountResult", e.RowIndex].Value == System.DBNull.Value)
            {
                e.CellStyle.ForeColor = Color.Red;
                this.gridReimbursedClaim["OpusClaimAmountResult", e.RowIndex].Style.ForeColor = Color.Red;
            }
            else if ((decimal)this.gridReimbursedClaim["OpusClaimAmountResult", e.RowIndex].Value != (decimal)e.Value)
            {
                e.CellStyle.ForeColor = Color.Red;
                this.gridReimbursedClaim["OpusClaimAmountResult", e.RowIndex].Style.ForeColor = Color.Red;
            }
        }

        /// <summary>
        /// Double-clicking any cell makes that row's patient the active customer. The ActorID cell
        /// is used only to reach the owning row and its bound DataRowView.
        /// </summary>
        private void gridReimbursedClaim_CellMouseDoubleClick(object sender, DataGridViewCellMouseEventArgs e)
        {
            try
            {
                DataRowView drw = (DataRowView)this.gridReimbursedClaim["ActorID", e.RowIndex].OwningRow.DataBoundItem;
                this.ActivatePatient(drw);
            }
            catch (Exception error)
            {
                HandleError(error);
            }
        }

        /// <summary>
        /// Prints only when data is bound and the grid has rows, and the summation row counts as a
        /// row. The report gets the whole DataSet and the invoice ID. The wait cursor is reset on
        /// both the success and the error path.
        /// </summary>
        private void cmdPrint_Click(object sender, EventArgs e)
        {
            try
            {
                if (this.gridReimbursedClaim.DataSource != null && this.gridReimbursedClaim.Rows.Count != 0)
                {
                    this.Cursor = System.Windows.Forms.Cursors.WaitCursor;
                    UI.General.PrintUI.PrintReport(new rptPaymentSpecification(this._dsDataSource, this._faktID), OPUS.UI.General.PrintType.NoETK);
                    this.Cursor = System.Windows.Forms.Cursors.Default;
                }
            }
            catch (Exception error)
            {
                this.Cursor = System.Windows.Forms.Cursors.Default;
                base.HandleError(error);
            }
        }

        /// <summary>
        /// Writes the claim grid to a semicolon-separated .csv file, using the form caption as
        /// title text. Cancelling the dialog writes nothing.
        /// </summary>
        private void cmdExportToExcel_Click(object sender, EventArgs e)
        {
                try
                {
                    string destinationPath = "";
                    SaveFileDialog sf = new SaveFileDialog();
                    sf.Filter = "Excel CSV (*.csv)|*.csv";

                    sf.FilterIndex = 1;
                    sf.RestoreDirectory = true;

                    if (sf.ShowDialog() == DialogResult.OK)
                    {
                        destinationPath = sf.FileName;

                        OPUS.UI.General.rptDynamicDatasetUtils.ExportGridtoValueSeparatedFile(this.gridReimbursedClaim, this.Text, destinationPath, OPUS.UI.General.ValueSeparator.SemiColon);                      
                    }
                }
                catch (Exception error)
                {
                    HandleError(error);
                }            
        }

        /// <summary>
        /// Corrects the selected claim row. Only rows not corrected before are considered. A row
        /// with neither an invoice nor a claim message needs a known patient: it first tries to
        /// link an existing claim message (ExecuteCorrection3) and otherwise creates one
        /// (ExecuteCorrection2). An invoiced row is refused. A row with a claim message whose
        /// amounts differ is corrected with ExecuteCorrection1. After a correction the form
        /// reloads.
        /// </summary>
        private void mnuCorrect1_Click(object sender, EventArgs e)
        {
            //Skapa ett SeClaimMessage av type=2
            //Skapa 1 PaymentPosting som ersätter en som inte fattats
            //Skapa 1 PaymentPosting som minuspost (för samma belopp som ovann)
            if (this.gridReimbursedClaim.CurrentCell == null)
            {
                return;
            }

            OpusGlobal opusGlobal = OpusGlobal.Instance();

            short result = 0;

            try
            {
                DataRowView drw = (DataRowView)this.gridReimbursedClaim.CurrentCell.OwningRow.DataBoundItem;               

                // The patient is found by personal identity, not by the row's ActorID. Identities
                // shorter than 11 characters, or with no match, give -1.
                int patientActorID = this.PatientExists(Functions.NotDBNullString(drw["PatientIdentity"]));
                // NotDBNullShort is used for the correction type, so a row that has never been
                // corrected, including one with a DBNull CorrectionType, passes the "< 1" test.
                if (this.gridReimbursedClaim.Columns.Contains("SeClaimMessageID") && Functions.NotDBNullShort(drw["CorrectionType"]) < 1)
                {
                    //Relationen saknas i Openinvoice
                    if (drw["faktID"] == System.DBNull.Value && drw["SeClaimMessageID"] == System.DBNull.Value)
                    {
                        if (patientActorID > 0)
                        {
                            // Linking is tried only when the sign fits the claim kind: a negative
                            // amount with an original claim, or a positive amount without one.
                            // Example: -300 with an OriginalClaimID goes to ExecuteCorrection3. If
                            // that returns 0, or if the amount is zero, ExecuteCorrection2 creates
                            // a new claim message.
                            if (Functions.NotDBNullDecimal(drw["ClaimAmount"]) < 0 && drw["OriginalClaimID"] != System.DBNull.Value)
                            {
                                result = this.ExecuteCorrection3(patientActorID, ref drw);
                            }
                            else if (Functions.NotDBNullDecimal(drw["ClaimAmount"]) > 0 && drw["OriginalClaimID"] == System.DBNull.Value)
                            {
                                result = this.ExecuteCorrection3(patientActorID, ref drw);
                            }

                            if (result == 0)
                            {
                                result = this.ExecuteCorrection2(patientActorID, ref drw);
                            }

                            if (result > 0)
                            {
                                OPUS.UI.General.UserMessage.ShowInformation("Den markerade raden är nu korrigerad");
                                this.loadFormData();
                            }
                        }
                        else
                        {
                            OPUS.UI.General.UserMessage.ShowError("Patienten kan inte hittas i Opus.\nDet går inte att utföra någon korrigering på denna rad!");
                        }
                    }
                    else if (drw["faktID"] != System.DBNull.Value)
                    {
                        OPUS.UI.General.UserMessage.ShowError("Raden är redan fakturerad.\nDet går inte att utföra någon korrigering på denna rad!");
                    }
                    else if (Functions.NotDBNullDecimal(drw["OpusClaimAmountResult"]) != Functions.NotDBNullDecimal(drw["ClaimAmountResult"]) && drw["SeClaimMessageID"] != System.DBNull.Value)
                    {
                        this.ExecuteCorrection1(ref drw);
                        OPUS.UI.General.UserMessage.ShowInformation("Den markerade raden är nu korrigerad");
                        this.loadFormData();
                    }
                    else
                    {
                        OPUS.UI.General.UserMessage.ShowError("Kan inte utföra någon korrigering på denna rad!");
                    }
                }
                else
                {
                    OPUS.UI.General.UserMessage.ShowError("Kan inte utföra någon korrigering på denna rad!");
                }                
            }
            catch (Exception error)
            {
                this.HandleError(error);
            }

        }
                
        /// <summary>
        /// Balances a claim message whose requested amount differs from the reimbursed one. diff =
        /// OpusClaimAmountResult - ClaimAmount. A posting of diff goes to the patient and a posting
        /// of -diff to the actor of customer -32000, both of kind 32010. The claim message is then
        /// marked as correction type 1 with both new posting IDs. All three writes share one
        /// transaction.
        /// </summary>
        private void ExecuteCorrection1(ref DataRowView drw)
        {
            int newMessageID = 0;
            int newRelaID = 0;
            string strText = "claim: " + drw["ClaimID"].ToString();
            if (drw["OriginalClaimID"] != System.DBNull.Value)
            {
                strText += " (org. claim: " + drw["OriginalClaimID"].ToString() + ") ";
            }
            strText += ", " + this._strPaymentSpecificationNr;

            int iSeRegistrationType = -2;
            // Example: a requested 1000 and a reimbursed 800 give diff 200. The patient posting is
            // 200 and the counter-posting -200.
            decimal diff = Functions.NotDBNullDecimal(drw["OpusClaimAmountResult"]) - Functions.NotDBNullDecimal(drw["ClaimAmount"]);

            //Get Seclaimmessage data from selected row
            int seClaimMessageID = int.Parse(drw["SeClaimMessageID"].ToString());
            int patientActorID = int.Parse(drw["ActorID"].ToString());
            // The BID comes from the owner of the claim message's journal. It falls back to the
            // logged-in employee's ELID when the claim ID is blank or no journal row exists.
            int BID = this.GetSeClaimMessageBID(Functions.NotDBNullString(drw["ClaimID"]));
            int BLID = OPUS.Global.OpusGlobal.Instance().ActiveBusiness.BLID;

            SqlConnection cn = new SqlConnection();
            SqlTransaction tran = null;

            decimal irelaAmount = diff;

            bool IsReady = false;
            bool IsClosed = false;
            int Program = 200807;
            string Status = "N";
            decimal OPAddition = 0;
            decimal OPPayment = 0;

            string strPatientID = "";
            string strPatientName = "";

            //Credit the patient
            try
            {
                //Korrigeringen ska göras på originaltransaktionen till patienten
                if (OpusGlobal.Instance().ActiveCustomer.ActorID == patientActorID)
                {
                    // When the patient is the active customer, its number and name come from
                    // ActiveCustomer. Otherwise a PatientHandler loads them for the text of the
                    // counter-posting.
                    strPatientID = OpusGlobal.Instance().ActiveCustomer.CustomerNumber.ToString();
                    strPatientName = OpusGlobal.Instance().ActiveCustomer.DisplayedName;
                }
                else
                {
                    PatientHandler patientHandler = new PatientHandler(patientActorID);
                    strPatientID = patientHandler.Data.CustomerNumber.ToString();
                    strPatientName = patientHandler.Data.DisplayedName;
                }

                // StartTransaction sets cn and tran. Both inserts and the final update receive
                // them, so the commit or rollback covers all three writes together.
                OpusGlobal.Instance().MainWebService.StartTransaction(ref cn, ref tran);

                newMessageID = OpusGlobal.Instance().DentalWebService.InsertRecord(
                     ref cn
                    ,ref tran
                    ,BID                                                //SELaimMessage BID
                    ,BLID                                               //SECLaimMessage BLID
                    ,patientActorID
                    ,System.DateTime.Now
                    ,seClaimMessageID
                    , 32010
                    , "[a]Rättning ersättningsbegäran " + strText
                    ,IsClosed
                    ,"U"
                    ,irelaAmount
                    ,null //FKTreatingClinicActorID
                    ,null //OperationID
                    ,null //ToothList
                    ,null //NoninvoiceableReason
                    ,null //ConsumedMaterials
                    ,null //ProductsID
                    ,null //CommentsGeneral
                    ,IsReady
                    ,Program
                    , OPPayment
                    , OPAddition
                    , Status
                    , 0
                    , null
                    , 0
                    , null
                    , iSeRegistrationType
                    );

                // The counter-posting goes to the actor of customer number -32000, with the sign
                // reversed. The remaining values are reset to the same settings as the first
                // posting.
                patientActorID = (int)(OpusGlobal.Instance().MainWebService.GetCustomerByCustomerNo(-32000).Tables[0].Rows[0]["ActorID"]);
                irelaAmount = (diff * -1);
                IsReady = false;
                IsClosed = false;
                Program = 200807;
                iSeRegistrationType = -2;
                Status = "N";
                OPAddition = 0;
                OPPayment = 0;

                //Set patientID CustomerNo and Name
                newRelaID = OpusGlobal.Instance().DentalWebService.InsertRecord(
                     ref cn
                    , ref tran
                    , BID                                                //SELaimMessage BID
                    , BLID                                               //SECLaimMessage BLID
                    , patientActorID
                    , System.DateTime.Now
                    , seClaimMessageID
                    , 32010
                    , "[a]Rättning ersättningsbegäran från patient " + strPatientID + " - " + strPatientName + " " + strText
                    ,IsClosed
                    ,"U"
                    ,irelaAmount
                    ,null //FKTreatingClinicActorID
                    ,null //OperationID
                    ,null //ToothList
                    ,null //NoninvoiceableReason
                    ,null //ConsumedMaterials
                    ,null //ProductsID
                    ,null //CommentsGeneral
                    , IsReady
                    , Program
                    , OPPayment
                    , OPAddition
                    , Status
                    , 0
                    , null
                    , 0
                    , null
                    , iSeRegistrationType
                    );

                //SeClaimMesageID till NewTherapyPlanClaim ska markeras med en siffra som beskriver korrigeringen.
                short CorrectionType = 1;

                // At this point irelaAmount holds the negated difference, -200 in the example, and
                // it is stored together with both new posting IDs and correction type 1.
                OpusGlobal.Instance().DentalWebService.UpdateSeClaimMessageCorrection(ref cn, ref tran, seClaimMessageID, false, irelaAmount, newMessageID,newRelaID , CorrectionType, false);

                tran.Commit();

                if (cn.State == ConnectionState.Open)
                {
                    cn.Close();
                }
            }
            catch (Exception error)
            {
                // On any error the transaction is rolled back, the connection is closed and the
                // error goes to HandleError. It is not rethrown.
                tran.Rollback();
                if (cn.State == ConnectionState.Open)
                {
                    cn.Close();
                }
                HandleError(error);
            } 
        }

        /// <summary>
        /// Handles a reimbursed claim that has no local claim message. Inside one transaction it
        /// creates a new claim message for the claim amount, posts the negated amount to the
        /// patient and the amount to the actor of customer -32000, and marks the message as
        /// correction type 2. Example: ClaimAmount 500 gives a new message of 500, a patient
        /// posting of -500 and a counter-posting of 500.
        /// </summary>
        private short ExecuteCorrection2(int actorID, ref DataRowView drw)
        {
            int newMessageID = 0;
            int newRelaID = 0;
            string strText = "claim: " + drw["ClaimID"].ToString();
            if (drw["OriginalClaimID"] != System.DBNull.Value)
            {
                strText += " (org. claim: " + drw["OriginalClaimID"].ToString() + ") ";
            }
            strText += ", " + this._strPaymentSpecificationNr;

            int iSeRegistrationType = -2;
            decimal diff = Functions.NotDBNullDecimal(drw["ClaimAmount"]);

            //Get Seclaimmessage data from selected row
            int patientActorID = actorID;
            int BID = OpusGlobal.Instance().ActiveEmployee.ELID; //Alltid innloggad användare - rättning ska göras till användare som startat betalningsförfrågan
            int BLID = OPUS.Global.OpusGlobal.Instance().ActiveBusiness.BLID;

            SqlConnection cn = new SqlConnection();
            SqlTransaction tran = null;

            decimal irelaAmount = diff;

            bool IsReady = false;
            bool IsClosed = false;
            int Program = 200807;
            string Status = "N";
            decimal OPAddition = 0;
            decimal OPPayment = 0;

            string strPatientID = "";
            string strPatientName = "";

            //Debit the patient
            try
            {
                //Korrigeringen ska göras på originaltransaktionen till patienten
                if (OpusGlobal.Instance().ActiveCustomer.ActorID == patientActorID)
                {
                    strPatientID = OpusGlobal.Instance().ActiveCustomer.CustomerNumber.ToString();
                    strPatientName = OpusGlobal.Instance().ActiveCustomer.DisplayedName;
                }
                else
                {
                    PatientHandler patientHandler = new PatientHandler(patientActorID);
                    strPatientID = patientHandler.Data.CustomerNumber.ToString();
                    strPatientName = patientHandler.Data.DisplayedName;
                }

                OpusGlobal.Instance().MainWebService.StartTransaction(ref cn, ref tran);

                // The claim message is created inside the same transaction. Its ID links both
                // postings and receives the correction mark.
                int seClaimMessageID = this.CreateSeClaimMessage(patientActorID, Functions.NotDBNullString(drw["PatientIdentity"]), diff, drw["ClaimID"].ToString(), this._clinicID, ref cn, ref tran);

                newMessageID = OpusGlobal.Instance().DentalWebService.InsertRecord(
                     ref cn
                    ,ref tran
                    ,BID                                                //SELaimMessage BID
                    ,BLID                                               //SECLaimMessage BLID
                    ,patientActorID
                    ,System.DateTime.Now
                    ,seClaimMessageID
                    , 32001
                    , "[a] Ersättningsbegäran, "  + strText
                    ,IsClosed
                    ,"U"
                    ,(irelaAmount * -1)
                    ,null //FKTreatingClinicActorID
                    ,null //OperationID
                    ,null //ToothList
                    ,null //NoninvoiceableReason
                    ,null //ConsumedMaterials
                    ,null //ProductsID
                    ,null //CommentsGeneral
                    ,IsReady
                    ,Program
                    , OPPayment
                    , OPAddition
                    , Status
                    , 0
                    , null
                    , 0
                    , null
                    , iSeRegistrationType
                    );

                //Credit the insurance company fund
                patientActorID = (int)(OpusGlobal.Instance().MainWebService.GetCustomerByCustomerNo(-32000).Tables[0].Rows[0]["ActorID"]);

                IsReady = false;
                IsClosed = false;
                Program = 200807;   //Sätt 200807 för att den ska matchas mot SeClaimMessage
                iSeRegistrationType = -2;
                Status = "N";
                OPAddition = 0;
                OPPayment = 0;

                newRelaID = OpusGlobal.Instance().DentalWebService.InsertRecord(
                     ref cn
                    , ref tran
                    , BID                                                //SELaimMessage BID
                    , BLID                                               //SECLaimMessage BLID
                    , patientActorID
                    , System.DateTime.Now
                    , seClaimMessageID
                    , 32001
                    , "[a] Ersättningsbegäran från patient " + strPatientID + " - " + strPatientName + " " + strText
                    ,IsClosed
                    ,"U"
                    ,irelaAmount
                    ,null //FKTreatingClinicActorID
                    ,null //OperationID
                    ,null //ToothList
                    ,null //NoninvoiceableReason
                    ,null //ConsumedMaterials
                    ,null //ProductsID
                    ,null //CommentsGeneral
                    , IsReady
                    , Program
                    , OPPayment
                    , OPAddition
                    , Status
                    , 0
                    , null
                    , 0
                    , null
                    , iSeRegistrationType
                    );

                //SeClaimMesageID till NewTherapyPlanClaim ska markeras med en siffra som beskriver korrigeringen.
                short CorrectionType = 2;

                // Here the full claim amount, not a difference, is stored as the correction
                // amount.
                OpusGlobal.Instance().DentalWebService.UpdateSeClaimMessageCorrection(ref cn, ref tran, seClaimMessageID, false, diff, newMessageID,newRelaID , CorrectionType, false);

                tran.Commit();

                if (cn.State == ConnectionState.Open)
                {
                    cn.Close();
                }
            }
            catch (Exception error)
            {
                tran.Rollback();
                if (cn.State == ConnectionState.Open)
                {
                    cn.Close();
                }
                HandleError(error);
            }
            // Returns 2 once the try/catch is done. Both callers count any positive result as one
            // correction.
            return 2;
        }

        /// <summary>
        /// Tries to attach this reimbursed claim to an existing claim message of the patient that
        /// has no ClaimID yet. The first match, newest CreatedDate first, is linked through
        /// SetSeClaimMessageCorrection3 without a transaction. Returns 3 when it links one, and 0
        /// when the sign or original-claim check fails or nothing matches, which makes callers fall
        /// back to ExecuteCorrection2.
        /// </summary>
        private short ExecuteCorrection3(int actorID, ref DataRowView drw)
        {
            // Despite the variable names, the window is the issue date minus two months up to the
            // issue date minus one day. Both are exact offsets, not month starts.
            DateTime firstDayOfPaymentMonth = this._issueDate.AddMonths(-2);
            DateTime firstDayOfclaimMonth = this._issueDate.AddDays(-1);

            List<short> correctionTypeList = new List<short>();
            correctionTypeList.Add((short)SeClaimCorrectionType.Correction1);
            correctionTypeList.Add((short)SeClaimCorrectionType.Correction3);

            DataSet dset = OpusGlobal.Instance().DentalWebService.GetSeClaimMessageByPatient(actorID, firstDayOfPaymentMonth, firstDayOfclaimMonth, correctionTypeList, false);
            DataView dview = new DataView(dset.Tables[0]);
            
            string strClaimType1, strClaimType3;
            strClaimType1 = ((short)ClaimType.Initial).ToString();
            strClaimType3 = ((short)ClaimType.Correction).ToString();

            decimal claimAmount1 = Functions.NotDBNullDecimal(drw["ClaimAmount"]);
            string claimID = drw["ClaimID"].ToString();

            if (claimAmount1 < 0 && drw["OriginalClaimID"] != System.DBNull.Value)
            {
                // Negative amount with an original claim: only submitted correction-type claims
                // are searched, with a negative requested amount, pre-assessment status 0, and
                // ClaimAmountResult equal to this amount.
                dview.RowFilter = "ClaimID is null AND SubmittedDate is not null AND OriginalClaimID is not null AND  PreAssessmentClaimStatus = 0 AND ClaimType = " + strClaimType3
                    + " AND OpusClaimAmountResult < 0 AND ClaimAmountResult = " + claimAmount1.ToString().Replace(",", ".");
                dview.Sort = "CreatedDate DESC";
            }
            else if (Functions.NotDBNullDecimal(drw["ClaimAmount"]) >= 0 && drw["OriginalClaimID"] == System.DBNull.Value)
            {

                // Otherwise only submitted initial claims with pre-assessment status 0 and a
                // ClaimAmountResult equal to this amount are searched.
                dview.RowFilter = "ClaimID is null AND SubmittedDate is not null AND  PreAssessmentClaimStatus = 0 AND ClaimType = " + strClaimType1
                    + " AND ClaimAmountResult = " + claimAmount1.ToString().Replace(",", ".");
                dview.Sort = "CreatedDate DESC";

            }
            else
            {
                return 0;
            }

            if (dview.Count > 0)
            {
                OpusGlobal.Instance().DentalWebService.SetSeClaimMessageCorrection3(int.Parse(dview[0]["SeClaimMessageID"].ToString()), claimID);
            }
            else
            {
                return 0;
            }
            return 3;
        }
        
        //Creates a New Seclaimmessage
        private int CreateSeClaimMessage(int patientActorID, string patientIdentity, decimal claimamountresult, string claimID, string clinicID, ref SqlConnection conn, ref SqlTransaction tran)
        {
            // The claim message fetched with ID -1 provides the SeClaimMessage table used as the
            // template for NewRow.
            DataSet dset = OpusGlobal.Instance().DentalWebService.GetClaimMessageByID_V2(-1);
            DataRow row = dset.Tables["SeClaimMessage"].NewRow();
            int iretSeClaimMessageID = -1;

            row["SeClaimMessageID"] = -1;
            row["ClaimID"] = claimID;
            row["PatientActor_ID"] = patientActorID;
            row["PatientID"] = patientIdentity;
            row["ClaimType"] = (short)ClaimType.Invoicing;
            row["CreatedDate"] = System.DateTime.Now;
            row["ClaimAmount"] = 0;
            row["ClaimAmountResult"] = claimamountresult;            
            row["OpusClaimAmountResult"] = claimamountresult;
            row["PreAssessmentClaimStatus"] = 0;
            row["ClinicID"] = clinicID;
            row["Active"] = 1;
            row["Treated"] = 0;
            row["Validated"] = 0;
            row["Submitted"] = 1;
            row["SubmittedDate"] = System.DateTime.Now;
            row["FKResponse"] = (short)1; //Korrekt
            row["FKResponsedate"] = System.DateTime.Now;
            row["TeethCount"] = 0;
            row["ATBUsageCount"] = 0;
            row["UntreatedTeethCount"] = 0;
            row["HighCostResetFlag"] = 0;
            row["ProviderSocialInsuranceNo"] = "";

            dset.Tables["SeClaimMessage"].Rows.Add(row);
            OpusGlobal.Instance().DentalWebService.updateSeClaimMessage_V2(ref conn, ref tran, dset, false);

            if (dset.Tables["SeClaimMessage"].Rows.Count > 0)
            {
                iretSeClaimMessageID = int.Parse(dset.Tables["SeClaimMessage"].Rows[0]["SeClaimMessageID"].ToString());
            }

            return iretSeClaimMessageID;
        } 

        /// <summary>
        /// Returns the ActorID of the first patient with this personal identity, or -1. Identities
        /// shorter than 11 characters return -1 without a service call.
        /// </summary>
        private int PatientExists(string patientIdentity)
        {
            if (patientIdentity.Length < 11)
            {
                return -1;
            }

            DataSet ds = OpusGlobal.Instance().MainWebService.GetPatientByPersonalNr(patientIdentity);
            if (ds.Tables["Patient"].Rows.Count == 0)
            {
                return -1;
            }
            else
            {
                return int.Parse(ds.Tables["Patient"].Rows[0]["ActorID"].ToString());
            }
        }
        
        /// <summary>
        /// Before the context menu opens, makes the right-clicked row the only selected row and the
        /// current cell. The menu handlers read CurrentCell, so they act on that row. Correcting
        /// and adding a note are disabled for rows without a patient identity. Exceptions are
        /// swallowed, and the menu still opens.
        /// </summary>
        private void gridReimbursedClaim_RowContextMenuStripNeeded(object sender, DataGridViewRowContextMenuStripNeededEventArgs e)
        {
            try
            {
                if (e.RowIndex != -1)
                {
                    this.gridReimbursedClaim.ClearSelection();
                    if (this.gridReimbursedClaim.SelectedRows.Count > 0)
                    {
                        this.gridReimbursedClaim.SelectedRows[0].Selected = false;
                    }
                    // The current cell is placed in FirstName because setting CurrentCell needs a
                    // visible column. Any visible column would identify the same row.
                    this.gridReimbursedClaim.CurrentCell = this.gridReimbursedClaim["FirstName", e.RowIndex];
                    this.gridReimbursedClaim.Rows[e.RowIndex].Selected = true;

                    if (this.gridReimbursedClaim["PatientIdentity", e.RowIndex].Value == System.DBNull.Value)
                    {
                        this.mnuCorrect1.Enabled = false;
                        this.mnuCreateNote.Enabled = false;
                    }
                    else
                    {
                        this.mnuCorrect1.Enabled = true;
                        this.mnuCreateNote.Enabled = true;
                    }
                }
            }
            catch (Exception)
            {
            }
            
        }

        /// <summary>
        /// Makes the patient of the current row the active customer. HandleError reports failures.
        /// </summary>
        private void mnuActivatePatient_Click(object sender, EventArgs e)
        {
            if (this.gridReimbursedClaim.CurrentCell == null)
            {
                return;
            }

            try
            {
                DataRowView drw = (DataRowView)this.gridReimbursedClaim.CurrentCell.OwningRow.DataBoundItem;
                this.ActivatePatient(drw);
            }
            catch (Exception error)
            {
                HandleError(error);
            }
        }

        /// <summary>
        /// Uses the row's ActorID, or looks the actor up by personal identity when it is DBNull. A
        /// result of 0 shows "not found", any other value below 1 shows "could not be selected",
        /// and only a positive ID changes the active customer.
        /// </summary>
        private void ActivatePatient(DataRowView drv)
        {
            int patientActorID = -1;

            if (drv["ActorID"] == System.DBNull.Value)
            {
                patientActorID = OpusGlobal.Instance().MainWebService.GetActorIDBySSN(Functions.NotDBNullString(drv["PatientIdentity"]));
            }
            else
            {
                patientActorID = int.Parse(drv["ActorID"].ToString());
            }

            if (patientActorID == 0)
            {
                OPUS.UI.General.UserMessage.ShowWarning("Patient kunde inte hittas i Opus");
            }
            else if (patientActorID < 1)
            {
                OPUS.UI.General.UserMessage.ShowWarning("Patient kunde inte väljas");
            }
            else
            {
                OpusGlobal.Instance().ChangeActiveCustomer(this, patientActorID, false, false, false);
            }
        }

        /// <summary>
        /// Asks for confirmation, runs AutoCorrect with a wait cursor and reports the count. The
        /// form reloads only when at least one row was corrected, and the cursor is reset on error.
        /// </summary>
        private void cmdAutoCorrect_Click(object sender, EventArgs e)
        {
            try
            {
                if (UserMessage.ShowQuestion("Vill du utföra automatisk korrigering av avvikelser i betalspecifikationen?") == System.Windows.Forms.DialogResult.Yes)
                {
                    this.Cursor = System.Windows.Forms.Cursors.WaitCursor;

                    int corrections = this.AutoCorrect();

                    this.Cursor = System.Windows.Forms.Cursors.Default;

                    if (corrections > 0)
                    {
                        UserMessage.ShowInformation("Automatisk korrigering av " + corrections.ToString() + " rad(er) är nu utförd!");
                        this.loadFormData();
                    }
                    else
                    {
                        UserMessage.ShowInformation("Inga rader korrigerades!");
                    }
                }

            }
            catch (Exception error)
            {
                this.Cursor = System.Windows.Forms.Cursors.Default;
                base.HandleError(error);
            }
        }

        /// <summary>
        /// Applies the manual correction rules to every grid row without reloading between rows.
        /// Rows with neither an invoice nor a claim message get ExecuteCorrection3 or
        /// ExecuteCorrection2 when a patient is found. Uninvoiced rows with a claim message get
        /// ExecuteCorrection1 when the amounts differ by more than 1. It returns how many rows it
        /// corrected.
        /// </summary>
        private int AutoCorrect()
        {
            DataRowView drw = null;
            int patientActorID = 0;
            int noOfCorrections = 0;
            short result = 0;

            // RowCount includes the summation row, which goes through the same checks as any other
            // row.
            for (int i = 0; i < this.gridReimbursedClaim.RowCount; i++)
            {
                drw = (DataRowView)this.gridReimbursedClaim.Rows[i].DataBoundItem;
                result = 0;
                if (this.gridReimbursedClaim.Columns.Contains("SeClaimMessageID") && Functions.NotDBNullShort(drw["CorrectionType"]) < 1)
                {
                    // Unlike the manual path, the row's ActorID is preferred here. The
                    // personal-identity lookup is used only when ActorID is DBNull.
                    if (drw["ActorID"] == System.DBNull.Value)
                    {
                        patientActorID = PatientExists(Functions.NotDBNullString(drw["PatientIdentity"]));
                    }
                    else
                    {
                        patientActorID = int.Parse(drw["ActorID"].ToString());
                    }
                    //Patient inte fakturerad ännu
                    if (drw["faktID"] == System.DBNull.Value && drw["SeClaimMessageID"] == System.DBNull.Value)
                    {
                        if (patientActorID > 0)
                        {
                            if (Functions.NotDBNullDecimal(drw["ClaimAmount"]) < 0 && drw["OriginalClaimID"] != System.DBNull.Value)
                            {
                                result = this.ExecuteCorrection3(patientActorID, ref drw);
                            }
                            else if (Functions.NotDBNullDecimal(drw["ClaimAmount"]) > 0 && drw["OriginalClaimID"] == System.DBNull.Value)
                            {
                                result = this.ExecuteCorrection3(patientActorID, ref drw);
                            }
                            if (result == 0)
                            {
                                result = this.ExecuteCorrection2(patientActorID, ref drw);
                            }
                            if (result > 0)
                            {
                                noOfCorrections ++;
                            }
                        }

                    }
                    else if (drw["faktID"] == System.DBNull.Value && Functions.NotDBNullDecimal(drw["OpusClaimAmountResult"]) != Functions.NotDBNullDecimal(drw["ClaimAmount"]) && drw["SeClaimMessageID"] != System.DBNull.Value)
                    {
                        decimal diff = Functions.NotDBNullDecimal(drw["OpusClaimAmountResult"]) - Functions.NotDBNullDecimal(drw["ClaimAmount"]);
                        // Differences up to 1 in either direction are ignored. Example: requested
                        // 500 against reimbursed 499 gives diff 1 and is skipped, while 501.50
                        // against 500 gives 1.50 and is corrected.
                        if (diff > 1 || diff < -1)
                        {
                            this.ExecuteCorrection1(ref drw);
                            noOfCorrections ++;
                        }
                    }
                }
            }

            return noOfCorrections;
        }

        //Get Seclaimmessage bid from selected row
        private int GetSeClaimMessageBID(string claimID)
        {
            if (claimID.Trim() == "")
            {
                return OPUS.Global.OpusGlobal.Instance().ActiveEmployee.ELID;
            } 
            
            DataSet dset = OPUS.Global.OpusGlobal.Instance().DentalWebService.GetSeClaimMessageOwnerInfo(claimID);
            if (dset.Tables["Journal"].Rows.Count > 0)
            {
                return Functions.NotDBNullInt(dset.Tables["Journal"].Rows[0]["BID"]);
            }

            return OPUS.Global.OpusGlobal.Instance().ActiveEmployee.ELID;
        }

        /// <summary>
        /// Counts the rows that AutoCorrect would act on, without writing anything. Rows without an
        /// invoice or claim message count whenever a patient is found, and no link through
        /// ExecuteCorrection3 is tried. Amount differences count only above the same tolerance of
        /// 1.
        /// </summary>
        public int GetErrors()
        {
            DataRowView drw = null;
            int patientActorID = 0;
            int noOfCorrections = 0;

            for (int i = 0; i < this.gridReimbursedClaim.RowCount; i++)
            {
                drw = (DataRowView)this.gridReimbursedClaim.Rows[i].DataBoundItem;

                if (this.gridReimbursedClaim.Columns.Contains("SeClaimMessageID") && Functions.NotDBNullShort(drw["CorrectionType"]) < 1)
                {

                    try
                    {
                        if (drw["ActorID"] == System.DBNull.Value)
                        {
                            patientActorID = PatientExists(Functions.NotDBNullString(drw["PatientIdentity"]));
                        }
                        else
                        {
                            patientActorID = int.Parse(drw["ActorID"].ToString());
                        }
                        if (drw["faktID"] == System.DBNull.Value && drw["SeClaimMessageID"] == System.DBNull.Value)
                        {
                            if (patientActorID > 0)
                            {
                                noOfCorrections++;
                            }
                        }
                        else if (drw["faktID"] == System.DBNull.Value && Functions.NotDBNullDecimal(drw["OpusClaimAmountResult"]) != Functions.NotDBNullDecimal(drw["ClaimAmount"]) && drw["SeClaimMessageID"] != System.DBNull.Value)
                        {
                            decimal diff = Functions.NotDBNullDecimal(drw["OpusClaimAmountResult"]) - Functions.NotDBNullDecimal(drw["ClaimAmount"]);
                            if (diff > 1 || diff < -1)
                            {
                                noOfCorrections++;
                            }
                        }
                    }
                    catch (Exception error)
                    {
                        // Any error from a row ends the count and goes to the caller.
                        throw error;
                    }
                  

                }
            }

            return noOfCorrections;
        }

        /// <summary>
        /// Disposes the designer's component container, which owns the context menu, before the
        /// base form is disposed.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Opens the claim behind the current row in the claim editor. The claim message ID comes
        /// from the row or, when missing, from a lookup by ClaimID. The patient comes from ActorID
        /// or from the personal identity. A warning is shown and nothing opens when either lookup
        /// gives a value below 1.
        /// </summary>
        private void OpenTVR()
        {
            if (this.gridReimbursedClaim.CurrentCell == null)
            {
                return;
            }

            int seClaimMessageID = 0;
            int patientActorID = 0;

            DataRowView drw = (DataRowView)this.gridReimbursedClaim.CurrentCell.OwningRow.DataBoundItem;

            if (drw["SEClaimMessageID"] == System.DBNull.Value)
            {
                seClaimMessageID = OpusGlobal.Instance().DentalWebService.GetSeClaimMessageIdByClaimID(drw["ClaimID"].ToString());
                if (seClaimMessageID < 1)
                {
                    OPUS.UI.General.UserMessage.ShowWarning("Ersättningsbegäran kan inte hittas!");
                    return;
                }
            }
            else
            {
                seClaimMessageID = int.Parse(drw["SEClaimMessageID"].ToString());
            }

            if (drw["ActorID"] == System.DBNull.Value)
            {
                patientActorID = OpusGlobal.Instance().MainWebService.GetActorIDBySSN(Functions.NotDBNullString(drw["PatientIdentity"]));
                if (patientActorID < 1)
                {
                    OPUS.UI.General.UserMessage.ShowWarning("Patient kunde inte hittas");
                    return;
                }
            }
            else
            {
                patientActorID = int.Parse(drw["ActorID"].ToString());
            }

            PatientHandler patientHandler = new PatientHandler(patientActorID);

            UISeTVR2008 tvr2006 = new UISeTVR2008();
            // The claim is always opened with FKClaimMode.V1.
            tvr2006.OpenTVR2008(seClaimMessageID, patientHandler, FKClaimMode.V1);

        }

        /// <summary>
        /// Errors from opening the claim, including parse failures on the row values, are reported
        /// through HandleError.
        /// </summary>
        private void mnuOpenTVR_Click(object sender, EventArgs e)
        {
            try
            {
                this.OpenTVR();
            }
            catch (Exception error)
            {
                HandleError(error);
            }
        }

        /// <summary>
        /// Designer layout. It wires the grid's formatting, double-click and context-menu events,
        /// attaches cMenu1 to the claim grid and anchors the buttons at the bottom right, so they
        /// move when the form is widened.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmPaymentSpecification));
            this.gridPaymentSpecification = new OpusDataGridView();
            this.gridReimbursedClaim = new OpusDataGridView();
            this.cMenu1 = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.mnuActivatePatient = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuOpenTVR = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuCorrect1 = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuCreateNote = new System.Windows.Forms.ToolStripMenuItem();
            this.cmdClose = new OpusButton();
            this.lblPaymentSpecification = new OpusLabel();
            this.lblReimbursedClaim = new OpusLabel();
            this.cmdPrint = new OpusButton();
            this.cmdExportToExcel = new OpusButton();
            this.cmdAutoCorrect = new OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridPaymentSpecification)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridReimbursedClaim)).BeginInit();
            this.cMenu1.SuspendLayout();
            this.SuspendLayout();
            // 
            // gridPaymentSpecification
            // 
            this.gridPaymentSpecification.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.gridPaymentSpecification.Location = new System.Drawing.Point(10, 27);
            this.gridPaymentSpecification.MultiSelect = false;
            this.gridPaymentSpecification.Name = "gridPaymentSpecification";
            this.gridPaymentSpecification.ReadOnly = true;
            this.gridPaymentSpecification.RowHeadersVisible = false;
            this.gridPaymentSpecification.Size = new System.Drawing.Size(443, 54);
            this.gridPaymentSpecification.TabIndex = 0;
            // 
            // gridReimbursedClaim
            // 
            this.gridReimbursedClaim.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.gridReimbursedClaim.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.gridReimbursedClaim.ContextMenuStrip = this.cMenu1;
            this.gridReimbursedClaim.Location = new System.Drawing.Point(9, 120);
            this.gridReimbursedClaim.MultiSelect = false;
            this.gridReimbursedClaim.Name = "gridReimbursedClaim";
            this.gridReimbursedClaim.ReadOnly = true;
            this.gridReimbursedClaim.RowHeadersVisible = false;
            this.gridReimbursedClaim.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.gridReimbursedClaim.Size = new System.Drawing.Size(846, 380);
            this.gridReimbursedClaim.TabIndex = 0;
            this.gridReimbursedClaim.CellFormatting += new System.Windows.Forms.DataGridViewCellFormattingEventHandler(this.gridReimbursedClaim_CellFormatting);
            this.gridReimbursedClaim.CellMouseDoubleClick += new System.Windows.Forms.DataGridViewCellMouseEventHandler(this.gridReimbursedClaim_CellMouseDoubleClick);
            this.gridReimbursedClaim.RowContextMenuStripNeeded += new System.Windows.Forms.DataGridViewRowContextMenuStripNeededEventHandler(this.gridReimbursedClaim_RowContextMenuStripNeeded);
            // 
            // cMenu1
            // 
            this.cMenu1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuActivatePatient,
            this.mnuOpenTVR,
            this.mnuCorrect1,
            this.mnuCreateNote});
            this.cMenu1.Name = "cMenu1";
            this.cMenu1.Size = new System.Drawing.Size(191, 92);
            // 
            // mnuActivatePatient
            // 
            this.mnuActivatePatient.Name = "mnuActivatePatient";
            this.mnuActivatePatient.Size = new System.Drawing.Size(190, 22);
            this.mnuActivatePatient.Text = "Välj patient";
            this.mnuActivatePatient.Click += new System.EventHandler(this.mnuActivatePatient_Click);
            // 
            // mnuOpenTVR
            // 
            this.mnuOpenTVR.Name = "mnuOpenTVR";
            this.mnuOpenTVR.Size = new System.Drawing.Size(190, 22);
            this.mnuOpenTVR.Text = "Visa ersättningsbegäran";
            this.mnuOpenTVR.Click += new System.EventHandler(this.mnuOpenTVR_Click);
            // 
            // mnuCorrect1
            // 
            this.mnuCorrect1.Name = "mnuCorrect1";
            this.mnuCorrect1.Size = new System.Drawing.Size(190, 22);
            this.mnuCorrect1.Text = "Korrigera";
            this.mnuCorrect1.Click += new System.EventHandler(this.mnuCorrect1_Click);
            // 
            // mnuCreateNote
            // 
            this.mnuCreateNote.Name = "mnuCreateNote";
            this.mnuCreateNote.Size = new System.Drawing.Size(190, 22);
            this.mnuCreateNote.Text = "Skapa notering";
            this.mnuCreateNote.Click += new System.EventHandler(this.mnuCreateNote_Click);
            // 
            // cmdClose
            // 
            this.cmdClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdClose.BackColor = System.Drawing.Color.Transparent;
            this.cmdClose.DockingControl = null;
            this.cmdClose.Location = new System.Drawing.Point(781, 506);
            this.cmdClose.Name = "cmdClose";
            this.cmdClose.Size = new System.Drawing.Size(75, 23);
            this.cmdClose.TabIndex = 1;
            this.cmdClose.Text = "Stäng";
            this.cmdClose.UseVisualStyleBackColor = false;
            this.cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
            // 
            // lblPaymentSpecification
            // 
            this.lblPaymentSpecification.Location = new System.Drawing.Point(9, 10);
            this.lblPaymentSpecification.Name = "lblPaymentSpecification";
            this.lblPaymentSpecification.Size = new System.Drawing.Size(558, 23);
            this.lblPaymentSpecification.TabIndex = 2;
            this.lblPaymentSpecification.Text = "Betalningsspecifikation";
            // 
            // lblReimbursedClaim
            // 
            this.lblReimbursedClaim.Location = new System.Drawing.Point(8, 104);
            this.lblReimbursedClaim.Name = "lblReimbursedClaim";
            this.lblReimbursedClaim.Size = new System.Drawing.Size(635, 23);
            this.lblReimbursedClaim.TabIndex = 3;
            this.lblReimbursedClaim.Text = "Betalningsspecifikationen innehåller följande rader";
            // 
            // cmdPrint
            // 
            this.cmdPrint.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdPrint.BackColor = System.Drawing.Color.Transparent;
            this.cmdPrint.DockingControl = null;
            this.cmdPrint.Image = Properties.Resources.Print;
            this.cmdPrint.Location = new System.Drawing.Point(654, 506);
            this.cmdPrint.Name = "cmdPrint";
            this.cmdPrint.Size = new System.Drawing.Size(24, 25);
            this.cmdPrint.TabIndex = 6;
            this.cmdPrint.UseVisualStyleBackColor = false;
            this.cmdPrint.Click += new System.EventHandler(this.cmdPrint_Click);
            // 
            // cmdExportToExcel
            // 
            this.cmdExportToExcel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdExportToExcel.BackColor = System.Drawing.Color.Transparent;
            this.cmdExportToExcel.DockingControl = null;
            this.cmdExportToExcel.Image = Properties.Resources.Excel;
            this.cmdExportToExcel.Location = new System.Drawing.Point(628, 506);
            this.cmdExportToExcel.Name = "cmdExportToExcel";
            this.cmdExportToExcel.Size = new System.Drawing.Size(24, 25);
            this.cmdExportToExcel.TabIndex = 7;
            this.cmdExportToExcel.UseVisualStyleBackColor = false;
            this.cmdExportToExcel.Click += new System.EventHandler(this.cmdExportToExcel_Click);
            // 
            // cmdAutoCorrect
            // 
            this.cmdAutoCorrect.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdAutoCorrect.BackColor = System.Drawing.Color.Transparent;
            this.cmdAutoCorrect.DockingControl = null;
            this.cmdAutoCorrect.Location = new System.Drawing.Point(688, 506);
            this.cmdAutoCorrect.Name = "cmdAutoCorrect";
            this.cmdAutoCorrect.Size = new System.Drawing.Size(87, 23);
            this.cmdAutoCorrect.TabIndex = 8;
            this.cmdAutoCorrect.Text = "Korrigera alla";
            this.cmdAutoCorrect.UseVisualStyleBackColor = false;
            this.cmdAutoCorrect.Click += new System.EventHandler(this.cmdAutoCorrect_Click);
            // 
            // frmPaymentSpecification
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(868, 535);
            this.Controls.Add(this.cmdAutoCorrect);
            this.Controls.Add(this.cmdExportToExcel);
            this.Controls.Add(this.cmdPrint);
            this.Controls.Add(this.cmdClose);
            this.Controls.Add(this.gridReimbursedClaim);
            this.Controls.Add(this.gridPaymentSpecification);
            this.Controls.Add(this.lblPaymentSpecification);
            this.Controls.Add(this.lblReimbursedClaim);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmPaymentSpecification";
            this.Text = "Betalspecifikation";
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridPaymentSpecification)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridReimbursedClaim)).EndInit();
            this.cMenu1.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        /// <summary>
        /// Opens the note editor for the current row's claim message. On OK, the returned note is
        /// shown in the row's Notes cell.
        /// </summary>
        private void mnuCreateNote_Click(object sender, EventArgs e)
        {
            if (this.gridReimbursedClaim.CurrentCell == null)
            {
                return;
            }

            try
            {
                DataRowView drw = (DataRowView)this.gridReimbursedClaim.CurrentCell.OwningRow.DataBoundItem;

                if (this.gridReimbursedClaim.Columns.Contains("SeClaimMessageID"))
                {
                    int seMessageID = Functions.NotDBNullInt(drw["SeClaimMessageID"]);

                    string useNote = null;
                    string claimID = null;

                    frmEditTVRNotes noteForm = new frmEditTVRNotes(seMessageID, false);
                    if (noteForm.ShowDialog(ref useNote, ref claimID) == System.Windows.Forms.DialogResult.OK )
                    {
                        this.gridReimbursedClaim["Notes", this.gridReimbursedClaim.CurrentCell.RowIndex].Value = useNote;
                    }
                }
            }
            catch (Exception error)
            {
                HandleError(error);

            }
        }
	}
}
