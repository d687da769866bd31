/*
 * A Windows Forms list window for dental claim messages, payments and statistical visits, with
 * actions gated by the active business and user permissions. Both constructors build the three
 * grids the same way. The parameterless constructor asks whether to refresh from
 * Försäkringskassan, loads data, subscribes to global events and applies permissions. The
 * clinic-number constructor only stores the clinic and leaves loading to reload.
 * checkActiveBusiness compares the stored _clinicNo with the active business and passes the result
 * through SetEnabled to the permission provider, after SetPermissions has registered the controls'
 * entity.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.BusinessLogic;
using OPUS.Data.Dental;
using OPUS.Data.Main;
using DataTable = System.Data.DataTable;
using OPUS.Global;
using System.Linq;
using Actor = OPUS.Data.Main.Actor;

namespace OPUS.UI.Dental
{
  public partial class frmTVR2008List : frmBase
  {
    private DataSet _dsClaimMessage;
    private DataSet _dsStatisticalVisits;
    private DataSet _dsPayments;
    private UISeTVR2008 _uiTVR2008Dental;
    /// <summary>
    /// Assigned only by the clinic-number constructor. checkActiveBusiness compares it with the
    /// active business's ClinicNo to decide whether submit and handling actions are enabled.
    /// </summary>
    private string _clinicNo;
    /// <summary>
    /// Set to true after each load, both in reload and in the parameterless constructor.
    /// </summary>
    private bool _invoiceWarningMessage;
    /// <summary>
    /// Midnight of the day 14 days before today; for example, run on the 20th of a month it holds
    /// the 6th at 00:00. Each date part is computed from a separate AddDays(-14) call on
    /// DateTime.Today.
    /// </summary>
    private DateTime _lastDayRule;

    /// <summary>
    /// True only when the form is built by the parameterless constructor; the clinic-number
    /// constructor leaves it false.
    /// </summary>
    private bool useAttachFiles;

    public bool IsStartedFromElderix = false;

    private IContainer components;
    private OpusDataGridView gridTVRRows;
    private OpusButton btnClose;
    private OpusButton btnGetMessage;
    private OpusDataGridView gridPayments;
    private OpusButton btnHandlePayment;
    private OpusGroupBox grpPayments;
    private OpusButton cmdSubmitAll;
    private OpusButton cmdSubmitYesterday;
    private OpusButton cmdChoose;
    private OpusLabel lblFilterInfo;
    private ContextMenuStrip cmsMenu;
    private ToolStripMenuItem mnuSelectPatient;
    private ToolStripMenuItem mnuSelectPatientAfterCheck;
    private ToolStripMenuItem mnuOpenTVR;
    private ToolStripMenuItem mnuChangeTVRStatus;
    private ContextMenuStrip paymentMenu;
    private ToolStripMenuItem mnuShowInfo;
    private ToolStripMenuItem mnuDeleteTVR;
    private OpusCheckBox chkStatusError;
    private OpusCheckBox chkStatusNone;
    private OpusDateTimePicker dtmTo;
    private OpusLabel label1;
    private OpusCheckBox chkDate;
    private OpusDateTimePicker dtmFrom;
    private ToolStripMenuItem mnuStatusExistingPaymentSpec;
    private OpusButton btnHandleInvoice;
    private ToolStripMenuItem mnuStatusMissingPaymentSpec;
    private ToolStripMenuItem mnuReset;
    private ToolStripMenuItem mnuDelete;
    private ToolStripMenuItem mnuRollbackItem;
    private ToolStripMenuItem mnuSetClaimID;
    private ToolStripMenuItem mnuGetClaimID;
    private ToolStripMenuItem mnuEditNotes;
    private ToolStripMenuItem mnuEditNotesAfterCheck;
    private ToolStripMenuItem mnuCorrection;
    private OpusGroupBox groupBox1;
    private OpusGroupBox groupBox2;
    private OpusRadioButton rbnAllPatients;
    private OpusGroupBox groupBox3;
    private OpusGroupBox groupBox4;
    private OpusGroupBox groupBox5;
    private OpusRadioButton rbnActivePatient;
    private OpusRadioButton rbnPAClaim;
    private OpusRadioButton rbnClaim;
    private OpusCheckBox chkStatusManualHandle;
    private OpusCheckBox chkHandled;
    private OpusCheckBox chkStatusApproved;
    private OpusCheckBox chkActive;
    private OpusRadioButton rbnAfterCheck;
    private ContextMenuStrip mnuAfterCheck;
    private ToolStripMenuItem mnuItemSetClaimId;
    private ToolStripMenuItem mnuOpenAfterCheck;
    private ToolStripMenuItem mnuMarkAsReady;
    private ToolStripMenuItem mnuMarkAsNotReady;
    private ToolStripMenuItem mnuDeleteAfterCheck;
    private OpusRadioButton rbStatisticalVisits;
    private OpusDataGridView gridStatisticalVisits;
    private OpusButton btnDeleteSubmittedStatisticalVisits;
    private OpusButton btnSubmitStatisticalVisits;
    private OpusButton btnCreateStatisticalVisits;
    private ContextMenuStrip mnuStatisticalVisit;
    private ToolStripMenuItem selectPatientToolStripMenuItem;
    private ProgressBar progressBar1;
    private ContextMenuStrip mnuPreAssessment;
    private ToolStripMenuItem mnuSelectPatientPreAssement;
    private ToolStripMenuItem mnuShowPreAssesment;
    private ToolStripMenuItem mnuPreAssesmentMarkAsFinished;
    private ToolStripMenuItem mnuPreAssesmentMarkAsNotFinished;
    private ToolStripMenuItem mnuPreAssementEditNotes;
    private ToolStripMenuItem mnuDeletePreAssessment;
    private ToolStripMenuItem mnuMarkPreassessmentAsNotSent;
    private ToolStripMenuItem mnuCheckPreAssessmentResponse;

    #region Constructors

    /// <summary>
    /// Sets up the grids and translation, then records the clinic. Unlike the parameterless
    /// constructor, it loads no data, registers no permissions and subscribes to no events, so
    /// callers load data through reload.
    /// </summary>
    public frmTVR2008List(string clinicNo)
    {
      InitializeComponent();
      _uiTVR2008Dental = new UISeTVR2008();

      initClaimGrid();
      initPaymentGrid();
      initStatisticalVisitGrid();

      Translate();
      _clinicNo = clinicNo;
      rbStatisticalVisits.Checked = true;
    }

    #endregion


    #region Public

    /// <summary>
    /// If OKToClose returns false, only enablement is refreshed and the current rows stay.
    /// Otherwise the claim and payment lists are refilled, but not statistical visits, before
    /// enablement and the certificate check. Only exceptions from CertificateInfo are caught and
    /// reported through HandleError.
    /// </summary>
    public void reload()
    {
      if (!OKToClose())
      {
        checkActiveBusiness();
        return;
      }
      fillFormData();
      FillPaymentList();
      checkActiveBusiness();
      _invoiceWarningMessage = true;
      try
      {
        CertificateInfo();
      }
      catch (Exception ex)
      {
        HandleError(ex);
      }
    }

    /// <summary>
    /// The submit-all, submit-yesterday and get-claim-ID controls get the same permission and
    /// enabled state. ApplyPermissions runs last so all three settings take effect together.
    /// </summary>
    public void SetEnabled(bool enable, OPUS.Main.Permission permission)
    {
      permissionProvider.SetPermission(cmdSubmitAll, permission);
      permissionProvider.SetState(cmdSubmitAll, enable);
      permissionProvider.SetPermission(cmdSubmitYesterday, permission);
      permissionProvider.SetState(cmdSubmitYesterday, enable);
      permissionProvider.SetPermission(mnuGetClaimID, permission);
      permissionProvider.SetState(mnuGetClaimID, enable);
      permissionProvider.ApplyPermissions();
    }


    #endregion


    #region Private

    /// <summary>
    /// Sets the permission on the components
    /// </summary>
    private void SetPermissions()
    {
      // Ties the same three controls that SetEnabled handles to the TVR2008Message entity. In the
      // parameterless constructor this runs before checkActiveBusiness sets their permission and
      // state.
      permissionProvider.SetEntity(cmdSubmitAll, OPUS.Main.Entity.TVR2008Message);
      permissionProvider.SetEntity(cmdSubmitYesterday, OPUS.Main.Entity.TVR2008Message);
      permissionProvider.SetEntity(mnuGetClaimID, OPUS.Main.Entity.TVR2008Message);
      permissionProvider.ApplyPermissions();
    }

    /// <summary>
    /// Subscribed only by the parameterless constructor. Errors are passed to HandleError rather
    /// than escaping from the global event.
    /// </summary>
    private void TVR2008List_ActiveBusinessChanged(object sender, EventArgs e)
    {
      try
      {
        checkActiveBusiness();
      }
      catch (Exception ex)
      {
        HandleError(ex);
      }
    }

    /// <summary>
    /// Enabling needs the form's clinic to equal the active business's clinic; otherwise every
    /// gated control is disabled and perm stays Write. With a matching clinic, perm stays Write if
    /// the user has write access. Otherwise it becomes ReadOnly when any business authorized for
    /// the employee has the active ActorID. Example: no write access, authorized ActorIDs 5 and 9,
    /// active actor 9, gives ReadOnly; active actor 7 leaves Write.
    /// </summary>
    private void checkActiveBusiness()
    {
      OPUS.Main.Permission perm = OPUS.Main.Permission.Write;
      bool enable = false;
      int activeActor = OpusGlobal.Instance().ActiveBusiness.ActorID;
      if (_clinicNo == OpusGlobal.Instance().ActiveBusiness.ClinicNo)
      {
        enable = true;
        if (OpusGlobal.Instance().Permission.HasAccess(OPUS.Main.Entity.TVR2008Message, OPUS.Main.Permission.Write))
          perm = OPUS.Main.Permission.Write;
        else
        {
          int emplID = OpusGlobal.Instance().ActiveUser.Employee_ID;
          DataSet dsAuthorizedBusiness =
            OpusGlobal.Instance().MainWebService.GetBusinessByEmployeeID(emplID);
          // The loop has no break, so later rows are still parsed after a match; int.Parse throws
          // if an ActorID value is not numeric.
          for (int i = 0; i < dsAuthorizedBusiness.Tables["Business"].Rows.Count; i++)
          {
            if (int.Parse(dsAuthorizedBusiness.Tables["Business"].Rows[i]["ActorID"].ToString()) == activeActor)
              perm = OPUS.Main.Permission.ReadOnly;
          }
        }
      }
      SetEnabled(enable, perm);
      // These four controls follow the clinic match alone, whatever permission was chosen.
      btnHandleInvoice.Enabled = enable;
      btnHandlePayment.Enabled = enable;
      cmdChoose.Enabled = enable;
      cmsMenu.Enabled = enable;
    }

    /// <summary>
    /// Columns are declared by hand because AutoGenerateColumns is off. Each one binds by
    /// DataPropertyName to the data column of the same name, and DisplayIndex 0 to 7 fixes the
    /// visible order. The two ID columns are hidden but stay in each row, so row actions can still
    /// read the message and patient.
    /// </summary>
    private void initStatisticalVisitGrid()
    {
      gridStatisticalVisits.ReadOnly = true;
      gridStatisticalVisits.AllowUserToAddRows = false;
      gridStatisticalVisits.AutoGenerateColumns = false;
      gridStatisticalVisits.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
      gridStatisticalVisits.MultiSelect = true;
      gridStatisticalVisits.DefaultCellStyle.SelectionBackColor = Color.LightSteelBlue;
      gridStatisticalVisits.AllowUserToResizeRows = false;

      // The first argument becomes the column's Name, which the following indexers use as the key.
      gridStatisticalVisits.Columns.Add("SeClaimMessageID", "SeClaimMessageID");
      gridStatisticalVisits.Columns["SeClaimMessageID"].Visible = false;
      gridStatisticalVisits.Columns["SeClaimMessageID"].DataPropertyName = "SeClaimMessageID";

      gridStatisticalVisits.Columns.Add("PatientActor_ID", "PatientActor_ID");
      gridStatisticalVisits.Columns["PatientActor_ID"].Visible = false;
      gridStatisticalVisits.Columns["PatientActor_ID"].DataPropertyName = "PatientActor_ID";

      gridStatisticalVisits.Columns.Add("FirstName", "FirstName");
      gridStatisticalVisits.Columns["FirstName"].DisplayIndex = 0;
      gridStatisticalVisits.Columns["FirstName"].DataPropertyName = "FirstName";
      gridStatisticalVisits.Columns["FirstName"].Width = 80;
      gridStatisticalVisits.Columns["FirstName"].HeaderText = "Namn";

      gridStatisticalVisits.Columns.Add("LastName", "LastName");
      gridStatisticalVisits.Columns["LastName"].DisplayIndex = 1;
      gridStatisticalVisits.Columns["LastName"].DataPropertyName = "LastName";
      gridStatisticalVisits.Columns["LastName"].Width = 100;
      gridStatisticalVisits.Columns["LastName"].HeaderText = "Efternamn";

      gridStatisticalVisits.Columns.Add("DisplayedPersonalNo", "DisplayedPersonalNo");
      gridStatisticalVisits.Columns["DisplayedPersonalNo"].DisplayIndex = 2;
      gridStatisticalVisits.Columns["DisplayedPersonalNo"].DataPropertyName = "DisplayedPersonalNo";
      gridStatisticalVisits.Columns["DisplayedPersonalNo"].Width = 90;
      gridStatisticalVisits.Columns["DisplayedPersonalNo"].HeaderText = "Personnummer";

      gridStatisticalVisits.Columns.Add("FKResponse", "FKResponse");
      gridStatisticalVisits.Columns["FKResponse"].DisplayIndex = 3;
      gridStatisticalVisits.Columns["FKResponse"].DataPropertyName = "FKResponse";
      gridStatisticalVisits.Columns["FKResponse"].Width = 70;
      gridStatisticalVisits.Columns["FKResponse"].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
      gridStatisticalVisits.Columns["FKResponse"].HeaderText = "Status";

      gridStatisticalVisits.Columns.Add("TreatmentDate", "TreatmentDate");
      gridStatisticalVisits.Columns["TreatmentDate"].DisplayIndex = 4;
      gridStatisticalVisits.Columns["TreatmentDate"].DataPropertyName = "TreatmentDate";
      gridStatisticalVisits.Columns["TreatmentDate"].Width = 100;
      gridStatisticalVisits.Columns["TreatmentDate"].HeaderText = "Beh. datum";

      gridStatisticalVisits.Columns.Add("Submitted", "Submitted");
      gridStatisticalVisits.Columns["Submitted"].DisplayIndex = 5;
      gridStatisticalVisits.Columns["Submitted"].DataPropertyName = "Submitted";
      gridStatisticalVisits.Columns["Submitted"].Width = 60;
      gridStatisticalVisits.Columns["Submitted"].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
      // Submitted is bound but hidden, so the visible Skickad header belongs to SubmittedDate.
      gridStatisticalVisits.Columns["Submitted"].Visible = false;
      gridStatisticalVisits.Columns["Submitted"].HeaderText = "Skickad";

      gridStatisticalVisits.Columns.Add("CreatedDate", "CreatedDate");
      gridStatisticalVisits.Columns["CreatedDate"].DisplayIndex = 6;
      gridStatisticalVisits.Columns["CreatedDate"].DataPropertyName = "CreatedDate";
      gridStatisticalVisits.Columns["CreatedDate"].Width = 100;
      gridStatisticalVisits.Columns["CreatedDate"].HeaderText = "Skapad";

      gridStatisticalVisits.Columns.Add("SubmittedDate", "SubmittedDate");
      gridStatisticalVisits.Columns["SubmittedDate"].DisplayIndex = 7;
      gridStatisticalVisits.Columns["SubmittedDate"].DataPropertyName = "SubmittedDate";
      gridStatisticalVisits.Columns["SubmittedDate"].Width = 100;
      gridStatisticalVisits.Columns["SubmittedDate"].HeaderText = "Skickad";
    }

    #endregion

    /// <summary>
    /// Constructor to use when start list from main menu
    /// </summary>
    public frmTVR2008List()
    {
      InitializeComponent();
      _uiTVR2008Dental = new UISeTVR2008();
      useAttachFiles = true;

      initClaimGrid();
      initPaymentGrid();
      initStatisticalVisitGrid();

      // Yes hands loading to updateFromFK. No fills the claim, payment and statistical-visit lists
      // directly from local data.
      if (DialogResult.Yes == UserMessage.ShowQuestion(
        "Vill du uppdatera status på ersättningsbegäran och kontrollera om du mottagit någon betalningsspecifikation från Försäkringskassan?"))
      {
        // Both branches start the same performance feature, so the FeatureEnded call at the end
        // closes it on either path.
        Cursor = Cursors.WaitCursor;
        PerformanceLogger.Instance.FeatureStarted("SIO send/receive", ".ctor");
        updateFromFK();
      }
      else
      {
        Cursor = Cursors.WaitCursor;
        PerformanceLogger.Instance.FeatureStarted("SIO send/receive", ".ctor");
        PerformanceLogger.Instance.LogPerformance("Display results", "Start", ".ctor");
        fillFormData();
        FillPaymentList();
        fillFormDataStatisticalVisit(_clinicNo);
      }

      PerformanceLogger.Instance.LogPerformance("Displayed message check unsubmitted claims", "", ".ctor");
      // Runs after either loading path, so the unsubmitted-claims check sees the loaded state.
      CheckUnsubmittedClaims();
      _invoiceWarningMessage = true;
      _lastDayRule = new DateTime(DateTime.Today.AddDays(-14).Year, DateTime.Today.AddDays(-14).Month,
        DateTime.Today.AddDays(-14).Day, 0, 0, 0);

      // The get-claim-ID menu item is shown only when the SeFKInterface2b application setting is
      // on; otherwise it keeps its designer visibility.
      if (OpusGlobal.Instance().App.SeFKInterface2b)
      {
        mnuGetClaimID.Visible = true;
      }


      // The cursor is reset before the certificate check; the catch block resets it again so an
      // error dialog never shows a wait cursor.
      Cursor = Cursors.Default;
      // Global subscriptions made only here keep this form reacting to business switches and to FK
      // file attachments being closed.
      OpusGlobal.Instance().ActiveBusinessChanged += TVR2008List_ActiveBusinessChanged;
      OpusGlobal.Instance().DelCloseFKFileAttachment += frmTVR2008List_CloseFKFileAttachment;
      try
      {
        CertificateInfo();
      }
      catch (Exception ex)
      {
        Cursor = Cursors.Default;
        HandleError(ex);
      }
      // Registration comes before checkActiveBusiness so that SetEnabled acts on controls that
      // already carry their entity. Translate runs last, after visibility and state are final.
      SetPermissions();
      checkActiveBusiness();
      Translate();
      PerformanceLogger.Instance.FeatureEnded(".ctor");
    }
  }
}
