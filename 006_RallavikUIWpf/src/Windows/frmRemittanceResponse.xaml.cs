/*
 * Shows a window for creating, viewing, saving, answering and cancelling a response to an
 * electronic remittance. One of three LoadData overloads fills the remittanceResponse and
 * remittance fields from an existing response, a journal record or a remittance GUID. It then
 * binds them to the header, patient-info and response user controls and calls Toggle to lay out
 * the form for the mode. Sending starts at the header's SendClicked event and runs through
 * validation, requester and receiver setup, fresh GUIDs and a status chosen by mode. It ends in
 * Send, which hands the message to RemittanceResponseController and writes a journal record, or in
 * Cancel. Saving instead stores a not-sent draft with its own journal row, and the Swedish path
 * adds student-approval checks to both. The _mode field is set by LoadData, btnSave_Click and
 * SendCreatedNotSend, and decides the branch taken at each of these steps.
 */
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Entities.Eprescription;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.EventArg;
using OPUS.Data.Main;
using OPUS.DataAccess.Dental.Health;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.Main;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Windows;
using System.Windows.Controls;
using System.Data;
using Rallavik.UI.Wpf.UserControls;
using System.Windows.Media;
using System.Windows.Input;
using Original = OPUS.Original;

namespace Rallavik.UI.Wpf.Windows
{
  /// <summary>
  /// Interaction logic for frmRemittanceResponse.xaml
  /// </summary>
  public partial class frmRemittanceResponse : Base.frmBase
  {
    /// <summary>
    /// Set only when LoadData runs in Saved mode. DeleteTreatmentPlanningRows later uses it to
    /// remove the stored draft's message-central row once that draft is sent.
    /// </summary>
    private Guid savedRemittanceResonseGuid;
    /// <summary>
    /// Result of the last GetDataFromRecords run, or false after a failed lookup. The int overload
    /// of LoadData returns it to the caller.
    /// </summary>
    private bool IsDataOk = false;
    /// <summary>
    /// Mode passed to the first LoadData overload. btnSave_Click changes it to Saved and
    /// SendCreatedNotSend changes it to Create. ValidatUserInput, SetGuids,
    /// SetRemittanceResponseStatus and SendRemittanceResponse branch on it; the other two LoadData
    /// overloads leave it at its default.
    /// </summary>
    private RemittanceResponseFormModesEnum _mode;
    private RemittanceResponse _remittanceResponse;
    /// <summary>
    /// Parent remittance of the response being edited. SetRequester, SetReceiverType, Send and
    /// InserRemittanceResponseSentIntoRecords read its MessageRoutingType and RemittanceInfo, so it
    /// must be loaded before any of them run. The Show and default branches of the first LoadData
    /// overload do not load it.
    /// </summary>
    private Remittance remittance;

    #region Properties
    private RemittanceResponse remittanceResponse
    {
      get { return _remittanceResponse; }
      set
      {
        _remittanceResponse = value;
      }
    }

    /// <summary>
    /// Translate and Permission run right after InitializeComponent because both touch named XAML
    /// elements. Neither needs loaded data, so they run before any LoadData call.
    /// </summary>
    public frmRemittanceResponse()
    {
      InitializeComponent();
      Translate();
      Permission();

      // Both IsDataOk and IsRemittance are reset here, before a LoadData overload decides the real
      // state.
      ctrlMessageHeader.IsRemittance = false;
      IsDataOk = false;

      // Header send clicks and medication add/remove clicks are routed to this window, so the
      // window's remittanceResponse stays the single object being edited and sent.
      ctrlMessageHeader.SendClicked += new RoutedEventHandler(SendRemittanceResponse);
      ctrlRemittanceResponse.ctrlPharmaceutical.AddClicked += new RoutedEventHandler(ctrlPharmaceutical_AddClicked);
      ctrlRemittanceResponse.ctrlPharmaceutical.RemoveClicked += new RoutedEventHandler(ctrlPharmaceutical_RemoveClicked);

      // When UseTba returns false, the service-related fields of the patient panel are hidden for
      // the whole life of the window.
      if (!OpusGlobal.Instance().UseTba())
      {
        ctrlPatientInfo.HideServiceFields();
      }
    }
    #endregion

    #region utility

    /// <summary>
    /// Every Swedish-specific branch in this window asks the global instance each time rather than
    /// caching the answer.
    /// </summary>
    private bool IsSwedishRemittance()
    {
      return OpusGlobal.Instance().IsSwedishRemittance();
    }

    /// <summary>
    /// Medication from eprescription
    /// </summary>
    private bool _prescriptionsFilled = false;

    /// <summary>
    /// Method used for adding medications to remittance response based on eprescriptions
    /// </summary>
    /// <param name="list">List of prescriptions use as source for medications</param>
    public void FillPrescriptions(List<Prescription> list)
    {
      ctrlRemittanceResponse.FillMedicationsFromEPrescription(list);
      // frmBase_Loaded reads this flag and widens the window to fit the medication columns only
      // after prescriptions have been added this way. That means FillPrescriptions has to be
      // called before the window is loaded.
      _prescriptionsFilled = true;
    }

    /// <summary>
    /// Replaces CAVE with the library text, a newline and the CAVE text, then trims the result; an
    /// empty sfmLibText leaves just caveText. Because LoadData's Toggle call already sets CAVE
    /// through SetCaveFm, calling this after LoadData overrides that value. remittanceResponse must
    /// already be loaded.
    /// </summary>
    public void FillFmCaveText(string caveText, string sfmLibText)
    {
      remittanceResponse.CAVE = sfmLibText + Environment.NewLine + caveText;
      remittanceResponse.CAVE = remittanceResponse.CAVE.Trim();
    }

    /// <summary>
    /// Opens an existing response. GetDataFromXML runs before any binding so the controls see
    /// fields parsed from the stored XML. Answer, Cancel and Saved modes also fetch the parent
    /// remittance through RefToParentGUID, which must therefore have a value. Whenever the method
    /// completes it returns true.
    /// </summary>
    public bool LoadData(RemittanceResponse remResp, RemittanceResponseFormModesEnum mode)
    {
      _mode = mode;
      Guid receivedRemittanceResponseGuid = remResp.MessageGUID;
      if (mode == RemittanceResponseFormModesEnum.Saved)
      {
        this.savedRemittanceResonseGuid = receivedRemittanceResponseGuid;
      }

      this.remittanceResponse = remResp;
      this.remittanceResponse.GetDataFromXML();
      this.ctrlRemittanceResponse.ctrlPharmaceutical.DataBind(this.remittanceResponse);
      // By default the patient is the response's Customer_ID. Saved mode replaces this with the
      // actor found from the patient's SSN before binding and before Toggle receives it.
      var patientActorId = remResp.Customer_ID;

      switch (mode)
      {
        // In Answer and Cancel mode, the message header info is rebuilt from the response's
        // RemittanceInfo, so the header control binds the data the reply will be sent with.
        case RemittanceResponseFormModesEnum.Answer:
        case RemittanceResponseFormModesEnum.Cancel:
          this.remittance = OPUS.BusinessLogic.Facade.Remittance.GetRemittance(remResp.RefToParentGUID.Value);
          this.remittance.GetRemittanceInfoFromXml();
          this.remittanceResponse.MsgHeadInfo = new MessageHeaderInfo(this.remittanceResponse.RemittanceInfo);
          ctrlMessageHeader.DataBind(this.remittanceResponse.RemittanceInfo);
          ctrlPatientInfo.DataBind(this.remittanceResponse.RemittanceInfo);
          ctrlRemittanceResponse.DataBind(this.remittanceResponse, true, -1, patientActorId);
          ctrlViewXml.BindData(remResp);
          break;
       
        // A saved draft is refreshed from its parent. RemapServReq copies the service request
        // details from the remittance, and both the issue and approval dates are reset to the
        // moment of opening.
        case RemittanceResponseFormModesEnum.Saved:
          this.remittance = OPUS.BusinessLogic.Facade.Remittance.GetRemittance(remResp.RefToParentGUID.Value);
          this.remittance.GetRemittanceInfoFromXml();
          this.remittanceResponse.RemittanceInfo.RemapServReq(this.remittance);
          this.remittanceResponse.RemittanceInfo.ServRprt_IssueDate = DateTime.Now;
          this.remittanceResponse.RemittanceInfo.ServRprt_ApprDate = DateTime.Now;

          this.remittanceResponse.MsgHeadInfo = new MessageHeaderInfo(this.remittanceResponse.RemittanceInfo);
          ctrlMessageHeader.DataBind(this.remittanceResponse.RemittanceInfo);
          ctrlPatientInfo.DataBind(this.remittanceResponse.RemittanceInfo);

          // The patient actor is looked up from the SSN instead of trusting Customer_ID, and the
          // result is passed to both the response control binding and Toggle.
          var patFetcher = new OPUS.DataAccess.Main.PatientFetcherBase();
          patientActorId = patFetcher.GetPatientActorIdFromSSN(this.remittanceResponse.RemittanceInfo.PatientSSN);
          ctrlRemittanceResponse.DataBind(this.remittanceResponse, true, -1, patientActorId);
          ctrlViewXml.BindData(remResp);
          break;
        // Show mode loads stored attachments first and binds the response control with the
        // editable flag set to false. Toggle then makes the rest of the form read-only.
        case RemittanceResponseFormModesEnum.Show:
          this.GetAttachements();
          ctrlMessageHeader.DataBind(this.remittanceResponse.RemittanceInfo);
          ctrlPatientInfo.DataBind(this.remittanceResponse.RemittanceInfo);
          ctrlRemittanceResponse.DataBind(this.remittanceResponse, false, -1, patientActorId);
          ctrlViewXml.BindData(remResp);
          break;
        // Every mode not named above binds the form as editable, after loading any stored
        // attachments.
        default:
          this.GetAttachements();
          ctrlMessageHeader.DataBind(this.remittanceResponse.RemittanceInfo);
          ctrlPatientInfo.DataBind(this.remittanceResponse.RemittanceInfo);
          ctrlRemittanceResponse.DataBind(this.remittanceResponse, true, -1, patientActorId);
          ctrlViewXml.BindData(remResp);
          break;
      }
      // Toggle runs after binding because it changes visibility and selections on controls that
      // DataBind has just filled. It is passed -1 as the record id.
      this.Toggle(mode, -1, patientActorId);

      var opusGlobal = OpusGlobal.Instance();
      // For Swedish remittances, sending is blocked when the journal row is marked "STU" and the
      // user lacks permission to sign student records. A Record_ID of zero or less leaves the
      // status empty, which counts as not a student, so send stays allowed.
      if (IsSwedishRemittance())
      {
        string tjStatus = "";
        if (remResp.Record_ID > 0)
        {
          tjStatus = OPUS.BusinessLogic.Facade.Journal.GetStatusFromJournalRow(remResp.Record_ID);
        }

        var isSenderStudent = (tjStatus.ToUpper() == "STU");
        var hasPermissionToSendStuffFromStudents = opusGlobal.Permission.HasAccess(OPUS.Main.Entity.Journal_SignStudentDentalrecords, OPUS.Main.Permission.Yes);
        ctrlMessageHeader.SendAllowed = !isSenderStudent || hasPermissionToSendStuffFromStudents;
      }

      // The Swedish patient panel updates are applied last, after Toggle and all bindings.
      if (IsSwedishRemittance())
      {
        ctrlPatientInfo.ApplyKiUpdates();
      }

      return true;
    }

    /// <summary>
    /// Starts a new response from the remittance linked to journal record record_ID. Records,
    /// diagnoses and treatments are pulled in, the form is switched to Create mode, and IsDataOk is
    /// returned. When no remittance is found, an error is shown and the method returns false
    /// without binding or toggling.
    /// </summary>
    public bool LoadData(int record_ID)
    {
      remittance = OPUS.BusinessLogic.Facade.Remittance.GetRemittanceByRecordID(record_ID);

      if (remittance != null)
      {
        remittance.GetRemittanceInfoFromXml();
        // A fresh response is built from the remittance, so any earlier response is not reused
        // here.
        remittanceResponse = new RemittanceResponse(remittance);
        ctrlRemittanceResponse.ctrlPharmaceutical.DataBind(remittanceResponse);
        ctrlViewXml.BindData(remittanceResponse);
        // Runs before Toggle, so Findings and ResponseTreatments are already filled when Toggle's
        // Create branch (on Swedish systems) binds the controls again.
        IsDataOk = GetDataFromRecords(record_ID);

        var opusGlobal = OpusGlobal.Instance();
        if (IsSwedishRemittance())
        {
          // Here the student check uses the active employee's type, because no journal row exists
          // yet for a new response.
          bool isSenderStudent = (opusGlobal.ActiveEmployee.EmployeeType == EmployeeType.STUDENT);
          bool hasPermissionToSendStuffFromStudents = opusGlobal.Permission.HasAccess(OPUS.Main.Entity.Journal_SignStudentDentalrecords, OPUS.Main.Permission.Yes);
          ctrlMessageHeader.SendAllowed = !isSenderStudent || hasPermissionToSendStuffFromStudents;
        }

        // The active customer is used as the patient, unlike the first overload, which takes it
        // from the response.
        this.Toggle(RemittanceResponseFormModesEnum.Create, record_ID, opusGlobal.ActiveCustomer.ActorID);
      }
      else
      {
        MessageBox.Show(Properties.Resources.frmRemittanceResponse_Error_NotReceivedElectronic);
        IsDataOk = false;
      }

      if (IsSwedishRemittance())
      {
        ctrlPatientInfo.ApplyKiUpdates();
      }

      return IsDataOk;
    }

    /// <summary>
    /// Called when sender opens remittance response for revision or to send a cancellation reauest for already sent remittance
    /// </summary>
    /// <param name="remittanceGuid"></param>
    /// <returns></returns>
    public bool LoadData(Guid remittanceGuid, RemittanceResponse remittanceResponse)
    {
      // Builds a new response from the remittance with the given GUID; the remittanceResponse
      // argument is not read, since the field is assigned instead. Unlike the other overloads this
      // one calls neither Toggle nor GetDataFromXML. GetDataFromRecords is passed rowId 0.
      remittance = OPUS.BusinessLogic.Facade.Remittance.GetRemittance(remittanceGuid);
      remittance.GetRemittanceInfoFromXml();
      this.remittanceResponse = new RemittanceResponse(remittance);
      ctrlRemittanceResponse.ctrlPharmaceutical.DataBind(this.remittanceResponse);

      var opusGlobal = OpusGlobal.Instance();
      if (IsSwedishRemittance())
      {
        // Uses the journal status of the new response's Record_ID, as the first overload does, to
        // decide whether a student sent it.
        var statusInJournal = OPUS.BusinessLogic.Facade.Journal.GetStatusFromJournalRow(this.remittanceResponse.Record_ID);

        bool isSenderStudent = (statusInJournal.ToUpper() == "STU");
        bool hasPermissionToSendStuffFromStudents = opusGlobal.Permission.HasAccess(OPUS.Main.Entity.Journal_SignStudentDentalrecords, OPUS.Main.Permission.Yes);
        ctrlMessageHeader.SendAllowed = !isSenderStudent || hasPermissionToSendStuffFromStudents;
      }

      // rowId 0 is passed to the controller queries as the row id.
      bool dataOk = GetDataFromRecords(0);

      if (IsSwedishRemittance())
      {
        ctrlPatientInfo.ApplyKiUpdates();
      }

      return dataOk;
    }

    /// <summary>
    /// All captions come from resources. The two patient-info labels are assigned from the resource
    /// entries as written.
    /// </summary>
    private void Translate()
    {
      this.Title = Properties.Resources.frmRemittanceResponce_Title;

      btnCancel.Content = Properties.Resources.frmRemittance_btnCancel;
      btnSave.Content = Properties.Resources.frmRemittance_btnSave;

      ctrlPatientInfo.lblReferringTreater_Name_Name.Content = Properties.Resources.ctrlPatientInfo_lbl_Reciever_PersonName_Name;
      ctrlPatientInfo.lbl_Reciever_PersonName_Name.Content = Properties.Resources.ctrlPatientInfo_lblReferringTreater_Name_Name;

      tiViewRemittanceResponse.Header = Properties.Resources.frmRemittance_tbControl_MainInformation;
      tiViewXml.Header = Properties.Resources.frmRemittance_tbControl_AllInformation;

      ctrlCancellationSplash.SplashText = Properties.Resources.frmMessageCental_MenuItem_Cancelled;
    }

    /// <summary>
    /// Printing is allowed only with the Yes permission for printing electronic remittance
    /// responses; nothing else is restricted here.
    /// </summary>
    private void Permission()
    {
      OPUS.Global.OpusGlobal global = OpusGlobal.Instance();

      btnPrint.IsEnabled = global.Permission.HasAccess(OPUS.Main.Entity.Message_ElectronicRemittanceResponse_Prints, OPUS.Main.Permission.Yes);
    }

    /// <summary>
    /// Sets which tabs, fields and buttons are shown for a mode. In Create, Answer and Saved it
    /// also fills requester details and CAVE into the response. record_Id and patientActorId are
    /// passed on to those steps. At the end, the cancellation banner is shown only when the
    /// response's status is CancellationSent.
    /// </summary>
    private void Toggle(RemittanceResponseFormModesEnum mode, int record_Id = -1, int patientActorId = 0)
    {
      switch (mode)
      {
        case RemittanceResponseFormModesEnum.Create:
          // Create collapses both tabs and the tab control's border, so only the editing view
          // remains.
          this.tiViewRemittanceResponse.Visibility = Visibility.Collapsed;
          this.tiViewXml.Visibility = Visibility.Collapsed;
          this.tbControl.BorderBrush = Brushes.Transparent;

          // Hidden, unlike Collapsed, keeps each field's layout space in WPF, so the editing
          // layout does not shift.
          ctrlRemittanceResponse.fdCAVE.Visibility = Visibility.Hidden;
          ctrlRemittanceResponse.fdEarlierDiseases.Visibility = Visibility.Hidden;
          ctrlRemittanceResponse.fdFindings.Visibility = Visibility.Hidden;
          ctrlRemittanceResponse.fdInformationToPatient.Visibility = Visibility.Hidden;
          ctrlRemittanceResponse.fdResponseJudgment.Visibility = Visibility.Hidden;
          ctrlRemittanceResponse.fdResponseTreatments.Visibility = Visibility.Hidden;
          ctrlRemittanceResponse.fdReasonForRemittance.Visibility = Visibility.Hidden;

          // The first service type and status items are selected, and the service type can't be
          // changed.
          ctrlRemittanceResponse.cboServTypes.IsEnabled = false;
          ctrlRemittanceResponse.cboServTypes.SelectedIndex = 0;
          ctrlRemittanceResponse.cboStatuses.SelectedIndex = 0;
          
          // SetRequester must run while remittance is loaded. SetCaveFm overwrites CAVE with the
          // latest CAVE text for the patient. On Swedish systems the controls are then rebound so
          // they show these values.
          SetRequester();
          SetCaveFm(patientActorId);
          if (IsSwedishRemittance())
            DataBindControls(record_Id, patientActorId);
          
          btnSave.Visibility = Visibility.Visible;
          break;
        // Show only locks the form; it does not touch requester data or CAVE.
        case RemittanceResponseFormModesEnum.Show:
          SetReadOnlyGUI();
       
          break;
        // Answer fixes the service type to "M" and locks the To and Copy buttons, so the reply
        // goes to the recipients already bound in the header.
        case RemittanceResponseFormModesEnum.Answer:
          this.tiViewRemittanceResponse.Visibility = Visibility.Collapsed;
          this.tiViewXml.Visibility = Visibility.Collapsed;
          this.tbControl.BorderBrush = Brushes.Transparent;

          ctrlRemittanceResponse.fdCAVE.Visibility = Visibility.Hidden;
          ctrlRemittanceResponse.fdEarlierDiseases.Visibility = Visibility.Hidden;
          ctrlRemittanceResponse.fdFindings.Visibility = Visibility.Hidden;
          ctrlRemittanceResponse.fdInformationToPatient.Visibility = Visibility.Hidden;
          ctrlRemittanceResponse.fdResponseJudgment.Visibility = Visibility.Hidden;
          ctrlRemittanceResponse.fdResponseTreatments.Visibility = Visibility.Hidden;
          ctrlRemittanceResponse.fdReasonForRemittance.Visibility = Visibility.Hidden;

          this.ctrlRemittanceResponse.cboServTypes.IsEnabled = false;
          this.ctrlRemittanceResponse.cboServTypes.SelectedValue = "M";
          ctrlMessageHeader.btnTo.IsEnabled = false;
          ctrlMessageHeader.btnCopy.IsEnabled = false;

          SetRequester();
          SetCaveFm(patientActorId);
          break;
        // Cancel shows the fd fields and collapses the matching text boxes and the diagnosis and
        // drug buttons. The request is then read-only, and sending uses the status "F" and service
        // type "C" set below.
        case RemittanceResponseFormModesEnum.Cancel:
          this.Title = Properties.Resources.frmRemittanceResponse_Title_Cancel;

          ctrlRemittanceResponse.fdCAVE.Visibility = Visibility.Visible;
          ctrlRemittanceResponse.fdEarlierDiseases.Visibility = Visibility.Visible;
          ctrlRemittanceResponse.fdFindings.Visibility = Visibility.Visible;
          ctrlRemittanceResponse.fdInformationToPatient.Visibility = Visibility.Visible;
          ctrlRemittanceResponse.fdResponseJudgment.Visibility = Visibility.Visible;
          ctrlRemittanceResponse.fdResponseTreatments.Visibility = Visibility.Visible;
          ctrlRemittanceResponse.fdReasonForRemittance.Visibility = Visibility.Visible;

          ctrlRemittanceResponse.txtCAVE.Visibility = Visibility.Collapsed;
          ctrlRemittanceResponse.txtDiagnosis.Visibility = Visibility.Collapsed;
          ctrlRemittanceResponse.txtEarlierDiseases.Visibility = Visibility.Collapsed;
          ctrlRemittanceResponse.txtInformationToPatient.Visibility = Visibility.Collapsed;
          ctrlRemittanceResponse.txtJudgment.Visibility = Visibility.Collapsed;
          ctrlRemittanceResponse.txtReasonForRemittance.Visibility = Visibility.Collapsed;
          ctrlRemittanceResponse.txtTreatements.Visibility = Visibility.Collapsed;

          ctrlRemittanceResponse.btnDiagnosisRemove.Visibility = Visibility.Collapsed;
          ctrlRemittanceResponse.btnGetIcd10.Visibility = Visibility.Collapsed;
          ctrlRemittanceResponse.ctrlPharmaceutical.btnDrugAdd.Visibility = Visibility.Collapsed;
          ctrlRemittanceResponse.ctrlPharmaceutical.btnDrugRemove.Visibility = Visibility.Collapsed;

          ctrlRemittanceResponse.dpTreatmentEndDate.IsEnabled =
          ctrlRemittanceResponse.dpTreatmentStartDate.IsEnabled = false;

          ctrlRemittanceResponse.cboStatuses.IsEnabled = false;
          ctrlRemittanceResponse.cboStatuses.SelectedValue = "F";

          this.ctrlRemittanceResponse.cboServTypes.IsEnabled = false;
          this.ctrlRemittanceResponse.cboServTypes.SelectedValue = "C";
          this.ctrlMessageHeader.btnTo.IsEnabled = false;
          this.ctrlMessageHeader.btnCopy.IsEnabled = false;
          // The send button gets a cancel caption, so the same SendClicked path carries the
          // cancellation.
          this.ctrlMessageHeader.btnSend.Content = Properties.Resources.ctrlMessageHeader_btnSend_Cancel;

          SetRequester();
          break;
        // Saved mode sets the same editing layout as Create but leaves the tabs visible. On
        // Swedish systems it rebinds with record id -1.
        case RemittanceResponseFormModesEnum.Saved:
          ctrlRemittanceResponse.fdCAVE.Visibility = Visibility.Hidden;
          ctrlRemittanceResponse.fdEarlierDiseases.Visibility = Visibility.Hidden;
          ctrlRemittanceResponse.fdFindings.Visibility = Visibility.Hidden;
          ctrlRemittanceResponse.fdInformationToPatient.Visibility = Visibility.Hidden;
          ctrlRemittanceResponse.fdResponseJudgment.Visibility = Visibility.Hidden;
          ctrlRemittanceResponse.fdResponseTreatments.Visibility = Visibility.Hidden;
          ctrlRemittanceResponse.fdReasonForRemittance.Visibility = Visibility.Hidden;

          this.ctrlRemittanceResponse.cboServTypes.IsEnabled = false;
          this.ctrlRemittanceResponse.cboServTypes.SelectedIndex = 0;
          this.ctrlRemittanceResponse.cboStatuses.SelectedIndex = 0;
          
          btnSave.Visibility = Visibility.Visible;

          SetRequester();
          SetCaveFm(patientActorId);
          if (IsSwedishRemittance())
            DataBindControls(-1, patientActorId);
       

          break;
        default:
          break;
      }
      // remittanceResponse can still be null if Toggle runs before any response is loaded, so the
      // banner is left untouched in that case.
      if (remittanceResponse != null)
      {
        if (remittanceResponse.Status == RemittanceResponseStatusEnum.CancellationSent)
        {
          ctrlCancellationSplash.Visibility = Visibility.Visible;
        }
        else
        {
          ctrlCancellationSplash.Visibility = Visibility.Collapsed;
        }
      }
    }

    /// <summary>
    /// The latest CAVE string for patientActorId replaces whatever CAVE the response held.
    /// remittanceResponse must not be null.
    /// </summary>
    private void SetCaveFm(int patientActorId)
    {
      HealthFetcher healthFetcher = new HealthFetcher();
      string caveString = healthFetcher.GetCaveLatestString(patientActorId);
      this.remittanceResponse.CAVE = caveString;
    }

    /// <summary>
    /// Fills Findings and ResponseTreatments from journal rows for the active customer, limited by
    /// the date of the last remittance. It then rebinds the controls and sets IsDataOk as well as
    /// returning it. If that date is null or empty, nothing is filled, an error is shown and the
    /// result is false.
    /// </summary>
    private bool GetDataFromRecords(int rowId)
    {

      RemittanceResponseController controller = new RemittanceResponseController(false);
      int patientActorId = OpusGlobal.Instance().ActiveCustomer.ActorID;
      string lastRemittanceDate = controller.GetDateOfLastRemittance(patientActorId, rowId);

      if (lastRemittanceDate != "" && lastRemittanceDate != null)
      {

        // Each query's first table is turned into text by RemittanceResponseStringBuilder, so both
        // DataSets must hold at least one table.
        DataSet dsDiagnosisFromRecords = controller.GetDiagnosisFromRecordsByActorID(rowId, patientActorId, lastRemittanceDate);
        remittanceResponse.Findings = RemittanceResponseStringBuilder(dsDiagnosisFromRecords);

        DataSet dsTreatmentsFromRecords = controller.GetTreatmentsFromRecordsByActorID(rowId, patientActorId, lastRemittanceDate);
        remittanceResponse.ResponseTreatments = RemittanceResponseStringBuilder(dsTreatmentsFromRecords);

        DataBindControls(rowId, patientActorId);

        // When neither query found rows, the user decides: No makes the data not OK, Yes accepts
        // an empty response. If either table has rows, the data is OK without asking.
        if (dsDiagnosisFromRecords.Tables[0].Rows.Count == 0 && dsTreatmentsFromRecords.Tables[0].Rows.Count == 0)
        {
          var result = MessageBox.Show(Properties.Resources.frmRemittanceResponse_Question_MissingTreatmentsAndDiagnosis, "", MessageBoxButton.YesNo, MessageBoxImage.Question);
          if (result == MessageBoxResult.No)
          {
            IsDataOk = false;
          }
          else
          {
            IsDataOk = true;
          }
        }
        else
        {
          IsDataOk = true;
        }
      }
      else
      {
        MessageBox.Show(Properties.Resources.frmRemittanceResponse_Error_NoRemittanceRegistered, "", MessageBoxButton.OK);
        IsDataOk = false;
      }

      return IsDataOk;
    }

    /// <summary>
    /// Does nothing until a response is loaded. It rebinds the header, the patient panel and the
    /// editable response control in that order.
    /// </summary>
    private void DataBindControls(int record_Id = -1, int patientActorId = 0)
    {
      if (this.remittanceResponse == null)
        return;

      ctrlMessageHeader.DataBind(this.remittanceResponse.RemittanceInfo);
      ctrlPatientInfo.DataBind(this.remittanceResponse.RemittanceInfo);
      ctrlRemittanceResponse.DataBind(this.remittanceResponse, true, record_Id, patientActorId);
    }

    /// <summary>
    /// Returns whether the response may be sent (save false) or saved (save true). Cancel mode
    /// skips every check. When a check fails, sending shows the collected message and returns
    /// false, while saving asks whether to save without the mandatory fields. Example: a Swedish
    /// response with empty diagnosis text and no medication fails the text check, so the
    /// no-medication question is skipped and sending shows the message.
    /// </summary>
    private bool ValidatUserInput(bool save)
    {
      if (_mode == RemittanceResponseFormModesEnum.Cancel)
      {
        return true;
      }
      bool valOk = true;
      string valMess = Properties.Resources.frmRemittance_ValMess + "\n";

      bool isSwedish = IsSwedishRemittance();
      // Only non-Swedish responses must have at least one coded diagnosis.
      if (isSwedish == false && remittanceResponse.Diagnosis.Count == 0)
      {
        valMess = valMess + Properties.Resources.frmRemittance_ValMessDiagnosis + "\n";
        valOk = false;
      }

      // The empty diagnosis text box adds a different message per country but fails validation in
      // both cases.
      if (string.IsNullOrEmpty(ctrlRemittanceResponse.txtDiagnosis.Text))
      {
        if (isSwedish)
        {
          valMess = valMess + Environment.NewLine + Properties.Resources.RemittanceResponseValidationResponseRequired;
          valOk = false;
        }
        else
        {
          valMess = valMess + Properties.Resources.ctrlRemittanceResponse_Judgment + "\n";
          valOk = false;
        }
      }

      if (string.IsNullOrEmpty(ctrlRemittanceResponse.txtDiagnosis.Text)
        && !isSwedish)
      {
        valMess = valMess + Properties.Resources.ctrlRemittanceResponse_Findings + "\n";
        valOk = false;
      }

      // The no-medication question is asked only when every earlier check passed. Answering No
      // fails validation, and the failure handling below then applies.
      if (remittanceResponse.Pharmaceuticals.Count == 0)
      {
        if (valOk)
        {
          string question = "";
          if (save)
          {
            question = Properties.Resources.frmRemittance_Question_NoMedications_Save;
          }
          else
          {
            question = Properties.Resources.frmRemittance_Question_NoMedications;
          }

          if (MessageBox.Show(question, "", MessageBoxButton.YesNo) == MessageBoxResult.Yes)
          {
            valOk = true;
          }
          else
          {
            valOk = false;
          }
        }
      }

      if (!valOk)
      {
        if (save)
        {
          if (MessageBox.Show(Properties.Resources.frmRemittance_Question_SaveWithoutMandatoryFields, "", MessageBoxButton.YesNo) == MessageBoxResult.Yes)
          {
            valOk = true;
          }
          else
          {
            valOk = false;
          }
        }
        else
        {
          MessageBox.Show(valMess, Properties.Resources.RemittanceResponseValidationHeader, MessageBoxButton.OK, MessageBoxImage.Information);
        }
      }

      return valOk;
    }

    /// <summary>
    /// Handler for the header's send button. After validation, the order matters: requester and
    /// receiver types are set first, then new GUIDs, then the status for the mode. Send and Cancel
    /// read all of these. Other forms are refreshed whether or not validation passed.
    /// </summary>
    private void SendRemittanceResponse(object sender, RoutedEventArgs e)
    {
      var global = OpusGlobal.Instance();

      if (this.ValidatUserInput(false))
      {
        this.SetRequester();
        this.SetReceiverType((MessageHeaderInfo)this.ctrlMessageHeader.DataContext);
        this.SetGuids();
        this.SetRemittanceResponseStatus();

        // ApiSend routing always goes through Send, even in Cancel mode. Send then calls Cancel
        // itself once the message is sent with a CancellationReady or AnswerReady status.
        if (remittanceResponse.MessageRoutingType == MessageRoutingTypeEnum.ApiSend)
        {
          Send();
        }
        else if (_mode == RemittanceResponseFormModesEnum.Cancel)
        {
          this.Cancel();
          this.Close();
        }
        else
        {
          Send();
        }
      }

      global.DoRefreshAllForms(this);
    }

    /// <summary>
    /// Finishes a cancellation or answer. The journal entry is cancelled first, then a status is
    /// chosen: CancellationReady becomes CancellationSent, AnswerReady becomes Answered, and any
    /// other status becomes Received. That status is written to the parent message through
    /// RefToParentGUID, which must have a value.
    /// </summary>
    private void Cancel()
    {
      OpusGlobal global = OpusGlobal.Instance();
      RemittanceResponseController r_Controller = new RemittanceResponseController(IsSwedishRemittance());

      new RemittanceController().CancelRemittanceInJournal(remittanceResponse.Record_ID, RemittanceServiceTypeEnum.Response);
      global.DoRefreshAllForms(this);

      RemittanceResponseStatusEnum statusToSet = RemittanceResponseStatusEnum.Received; //this is default

      if (remittanceResponse.Status == RemittanceResponseStatusEnum.CancellationReady)
      {
        statusToSet = RemittanceResponseStatusEnum.CancellationSent;
      }
      else if (remittanceResponse.Status == RemittanceResponseStatusEnum.AnswerReady)
      {
        statusToSet = RemittanceResponseStatusEnum.Answered;
      }

      // For a cancellation, every response in the conversation is then marked cancelled, and that
      // step writes the audit entry. Other statuses are audited directly.
      if (remittanceResponse.Status == RemittanceResponseStatusEnum.CancellationReady)
      {
        r_Controller.SetRemittanceResponseStatus(statusToSet, remittanceResponse.RefToParentGUID.Value);
        this.CancelRemittanceResponse(r_Controller, remittanceResponse);
      }
      else
      {
        r_Controller.SetRemittanceResponseStatus(statusToSet, remittanceResponse.RefToParentGUID.Value);

        if (remittanceResponse.Status == RemittanceResponseStatusEnum.CancellationReady)
        {
          MessageBox.Show(Properties.Resources.frmRemittanceResponse_Info_RemittanceResponseCancelSent);
        }
        AuditCancelRemittanceResponse();
      }
    }

    /// <summary>
    /// Sends through the controller and replaces remittanceResponse with the returned object; the
    /// routing type comes from the parent remittance. When the result is SENT, answers and
    /// cancellations move on to Cancel. Other sends are recorded in the journal, their attachments
    /// stored, the response updated, and the user asked whether to mark the remittance's treatment
    /// complete. When the result is SEND_FAILURE, the failed state is stored and the error is
    /// shown. Any other status does nothing.
    /// </summary>
    private void Send()
    {
      RemittanceResponseController r_Controller = new RemittanceResponseController(this.IsSwedishRemittance());
      MessageHeaderInfo msgHeaderInfo = (MessageHeaderInfo)this.ctrlMessageHeader.DataContext;

      this.remittanceResponse = r_Controller.SendRemittanceResponse(this.remittanceResponse, (MessageHeaderInfo)this.ctrlMessageHeader.DataContext, remittance.MessageRoutingType);
      int student_remittance_response_record_id = -1;

      switch (remittanceResponse.MessageStatus)
      {
        case MessageStatusEnum.SENT:
          if (this.remittanceResponse.Status == RemittanceResponseStatusEnum.CancellationReady
              || this.remittanceResponse.Status == RemittanceResponseStatusEnum.AnswerReady)
          {
            this.Cancel();
            this.Close();
            return;
          } 

          // capture these injournalrow to avoid attempt to re-hide on remittances re-sends
          if (IsStudentJournalRow(remittanceResponse.Record_ID))
          {
            student_remittance_response_record_id = remittanceResponse.Record_ID;
          }
          // A draft saved as CreatedStu has to pass SendCreatedNotSend. When that returns false
          // (the user declined or the password check failed), the window stays open, although the
          // message has already gone through the controller.
          if (this.remittanceResponse.Status == RemittanceResponseStatusEnum.CreatedStu
              && SendCreatedNotSend() == false)
          {
            return;
          }


          // Record_ID is overwritten with the new journal record's id. That is why the student row
          // id was captured above and why SendCreatedNotSend, which deletes the old row, runs
          // first.
          remittanceResponse.Record_ID = InserRemittanceResponseSentIntoRecords();

          // need to update student document, since we have a record_id now
          if (IsSwedishRemittance()
              && student_remittance_response_record_id>0)
          {
            this.UpdateJournalField("StudentActor_ID", remittanceResponse.RemittanceInfo.ReferringStudentEmployeeNumber, this.remittanceResponse.Record_ID);
            UpdateTeacherAndStudentJournalRowOnSend(remittanceResponse.Record_ID, student_remittance_response_record_id);
          }

          // Attachments are saved through the controller for non-Swedish responses, or linked to
          // the journal row for Swedish ones. Both use the new Record_ID.
          if (msgHeaderInfo.ListOfAttachements.Count > 0)
          {
            if (IsSwedishRemittance() == false)
            {
              r_Controller.SaveAttachements(_remittanceResponse, msgHeaderInfo.ListOfAttachements);
            }
            else
            {
              this.remittanceResponse.LinkFilesToJournalRow();
            }
          }
          r_Controller.UpdateRemittanceResponse(this.remittanceResponse);

          MessageBox.Show(Properties.Resources.frmRemittanceResponse_Info_RemittanceResponseSent, "", MessageBoxButton.OK);

          // Yes is the default button. Answering Yes marks the parent remittance
          // TREATMENT_COMPLETE using RefToParentGUID.
          if (MessageBox.Show(Properties.Resources.frmRemittanceResponse_Question_SetTreatmentComplete, "", MessageBoxButton.YesNo, MessageBoxImage.Question, MessageBoxResult.Yes) == MessageBoxResult.Yes)
          {
            OPUS.BusinessLogic.Facade.Remittance.SetRemittanceStatus(RemittanceStatusEnum.TREATMENT_COMPLETE, remittanceResponse.RefToParentGUID.Value);
          }

          this.AuditRemittanceResponseSend();
          this.Close();
          break;
        // The failed state is still persisted, so the stored message shows the failure. The form
        // stays open for another attempt.
        case MessageStatusEnum.SEND_FAILURE:
          r_Controller.UpdateRemittanceResponse(this.remittanceResponse);
          MessageBox.Show(Properties.Resources.frmRemittanceResponse_Error_RemittanceResponseNotSent + remittanceResponse.ErrorMessage, "", MessageBoxButton.OK);
          break;
        default:
          break;
      }
    }

    /// <summary>
    /// Any exception while reading the journal status makes the row count as not a student row.
    /// </summary>
    private bool IsStudentJournalRow(int recordId)
    {
      var isStudent = false;
      try
      {
        var row_status = OPUS.BusinessLogic.Facade.Journal.GetStatusFromJournalRow(recordId);
        isStudent = (row_status.ToUpper() == "STU");
      }
      catch (Exception ex) {}
      
      return (isStudent);
    }

    /// <summary>
    /// Finds every response in the same conversation (RefToConversationGUID must have a value). On
    /// Swedish systems it keeps only those whose XML matches this response's XML, ignoring case.
    /// Each kept item gets service type "C" and XML regenerated from this response and the current
    /// header, is updated, and is then marked CancellationSent by its own GUID.
    /// </summary>
    private void CancelRemittanceResponse(RemittanceResponseController controller, RemittanceResponse remittanceResponse)
    {
      OpusGlobal.Instance().DoRefreshAllForms(this);
      List<RemittanceResponse> responses = controller.GetRemittanceResponsesByConversationId(remittanceResponse.RefToConversationGUID.Value).ToList();

      if (IsSwedishRemittance())
      {
        responses.RemoveAll(response => response.XmlMessage.ToLower() != remittanceResponse.XmlMessage.ToLower());
      }
      MessageHeaderInfo msgInfo = this.ctrlMessageHeader.GetMsgHeaderInfo();

      RemittanceResponseController r = new RemittanceResponseController(false);
      foreach (RemittanceResponse item in responses)
      {
        item.RemittanceInfo.ServReq_ServType = "C";
        item.XmlMessage = IsSwedishRemittance() ? remittanceResponse.ToKiXml(msgInfo, null) : remittanceResponse.ToKITHXml(msgInfo);
        controller.UpdateRemittanceResponse(item);
        r.CancelRemittanceResponse(RemittanceResponseStatusEnum.CancellationSent, item.MessageGUID);
      }

      MessageBox.Show(Properties.Resources.frmRemittanceResponse_Info_RemittanceResponseCancelSent, "", MessageBoxButton.OK);
      AuditCancelRemittanceResponse();
    }

    /// <summary>
    /// Decides whether a CreatedStu draft may go out. On Swedish systems, a student row sent by a
    /// user who may sign student records needs a Yes and a password check; the student row is then
    /// hidden and stamped with the approval time. A row not made by a student has its draft rows
    /// deleted, and in every other Swedish case the method returns true unchanged. On other systems
    /// the draft rows are deleted and the response and form return to Created/Create.
    /// </summary>
    private bool SendCreatedNotSend()
    {
      var opusGlobal = OpusGlobal.Instance();

      //  student row
      if (IsSwedishRemittance())
      {
        var cursenderNotTeacher = OPUS.BusinessLogic.Facade.Journal.GetStatusFromJournalRow(remittanceResponse.Record_ID).ToUpper() == "STU";
        var userHasPermissionToApprove =
            opusGlobal.Permission.HasAccess(OPUS.Main.Entity.Journal_SignStudentDentalrecords, OPUS.Main.Permission.Yes);

        if (cursenderNotTeacher && userHasPermissionToApprove)
        {
          if (MessageBox.Show("Remissvaret är skapat av en student. För att kunna skickas måste det godkännas och signeras. Vill du fortsätta?", "Skicka remissvar", MessageBoxButton.YesNo, MessageBoxImage.Question) != MessageBoxResult.Yes)
          {
            return false;
          }

          // A failed employee password check stops the send before the row is hidden, so the draft
          // stays as it was.
          if (new UIMain().CheckPassword(OpusPWType.Employee, -1, "-1", -1, "-1") == false)
          {
            return false;
          }

          // hide the student row
          this.HideJournalRow(remittanceResponse.Record_ID);

          // add application/Li/sign-info to the journal
          this.UpdateJournalField("TeacherApprovedDate", DateTime.Now.ToString(), remittanceResponse.Record_ID);
        }

        if (cursenderNotTeacher == false)
        {
          DeleteTreatmentPlanningRows();
        }
        return true;
      }

      DeleteTreatmentPlanningRows();

      this.remittanceResponse.Status = RemittanceResponseStatusEnum.Created;
      this._mode = RemittanceResponseFormModesEnum.Create;

      return true;
    }
    /// <summary>
    /// Hide journalrow for signing the remittance
    /// </summary>
    /// <param name="recordId">Record ID of the row to hide</param>
    private void HideJournalRow(int recordId)
    {
      new JournalController().UpdateJournalField("Skjult", 1.ToString(), recordId.ToString());
    }
    /// <summary>
    /// Sets the outgoing status from _mode: Cancel becomes CancellationReady, Answer becomes
    /// AnswerReady, and Create or Show become Created. Saved and any other mode keep the current
    /// status, so a draft keeps CreatedStu and Send's approval check still applies.
    /// </summary>
    private void SetRemittanceResponseStatus()
    {
      switch (this._mode)
      {
        case RemittanceResponseFormModesEnum.Cancel:
          this.remittanceResponse.Status = RemittanceResponseStatusEnum.CancellationReady;
          break;
        case RemittanceResponseFormModesEnum.Answer:
          remittanceResponse.Status = RemittanceResponseStatusEnum.AnswerReady;
          break;
        case RemittanceResponseFormModesEnum.Create:
        case RemittanceResponseFormModesEnum.Show:
          this.remittanceResponse.Status = RemittanceResponseStatusEnum.Created;
          break;
        case RemittanceResponseFormModesEnum.Saved:
          break;
        default:
          break;
      }
    }

    /// <summary>
    /// Turns the first table of a journal query into text. A date line starts each group, and a new
    /// group begins whenever the date or the code name changes from the previous row; every row
    /// after that adds a line of code name, text, tooth and surfaces. Example: two rows on the same
    /// day with codes that share a name give one date line and two item lines. The rows need the
    /// Dato, Kode, Tekst, Tann and FL1–FL5 columns.
    /// </summary>
    public string RemittanceResponseStringBuilder(DataSet ds)
    {
      string date = "";
      string tooth = "";
      string name = "";
      string flateString = "";
      StringBuilder sb = new StringBuilder();

      foreach (DataRow dr in ds.Tables[0].Rows)
      {
        // Remove(10, 9) drops the nine characters after position 10, so a 19-character Dato value
        // keeps only its first ten characters. Values shorter than 19 characters can't pass this
        // step.
        if (dr["Dato"].ToString().Remove(10, 9) != date || GetStringByKode(Int32.Parse(dr["Kode"].ToString())) != name)
        {
          if (date != "")
          {
            sb.Append("\n");
          }
          sb.Append(dr["Dato"].ToString().Remove(10, 9));
          sb.Append("\n");

          date = dr["Dato"].ToString().Remove(10, 9);
        }

        // Kode must parse as an integer. Codes that GetStringByKode doesn't know give an empty
        // name, and the four spaces are still added.
        name = GetStringByKode(Int32.Parse(dr["Kode"].ToString()));
        sb.Append(name + "    ");

        if (dr["Tekst"].ToString() != string.Empty)
        {
          tooth = dr["Tekst"].ToString();
          sb.Append(tooth);
        }

        // A DBNull Tann converts to an empty string, so rows without a tooth skip both the tooth
        // and the surface parts.
        if (dr["Tann"].ToString() != string.Empty)
        {
          tooth = dr["Tann"].ToString();
          sb.Append(" - " + Original.WPFHelperClass.CallLoadResString(3186) + " " + tooth);
        }

        if (dr["Tann"].ToString() != string.Empty)
        {
          // The Tann value is unboxed as short and FL1–FL5 as bool, so those columns must hold
          // exactly those types. An empty surface string adds nothing.
          flateString = Original.WPFHelperClass.CallFlater((short)dr["Tann"], (bool)dr["FL1"], (bool)dr["FL2"], (bool)dr["FL3"], (bool)dr["FL4"], (bool)dr["FL5"], 0, 0);
          if (flateString.Length != 0)
          {
            sb.Append(" " + Original.WPFHelperClass.CallLoadResString(1758) + " " + flateString);
          }
        }
        sb.Append("\n");
      }

      return sb.ToString();
    }

    private bool IsKiRemittanceResponse()
    {
      return remittanceResponse.MessageType == ExternalMessageTypesEnum.RemittanceResponse_KI;
    }

    private bool IsKiRemittance()
    {
      return remittanceResponse.MessageType == ExternalMessageTypesEnum.Remittance_KI;
    }

    /// <summary>
    /// Inserts a journal record for the response and returns the new record's ID from the first row
    /// of the returned DataSet. The status box's selected item must be a KeyValuePair of
    /// description and code. Code P maps to CodeY 2, A to 1, and F or anything else to 0. When text
    /// is empty, it is built from the selected description and the remittance's organisation and
    /// treater names.
    /// </summary>
    private int InserRemittanceResponseSentIntoRecords(int code = 22803, string status = "U", string text = "")
    {
      var nyp = ctrlRemittanceResponse.cboStatuses.SelectedValue as KeyValuePair<string, string>?;
      string statusDesc = nyp.Value.Key;
      string statusCode = nyp.Value.Value;

      short? statusCheck = 0;
      switch (statusCode)
      {
        case "P":
          statusCheck = 2;
          break;

        case "F":
          statusCheck = 0;
          break;

        case "A":
          statusCheck = 1;
          break;

        default:
          break;
      }

      if (text == "")
      {
        var statusString = string.Format(Properties.Resources.RemittanceResponseSentTextStart, statusDesc);

        // For service remittances the department and service names take the places of institution
        // and department, so the text reads department | service | treater.
        if (remittance.RemittanceInfo.IsService)
        {
          text = BuildRemittanceResponseSentInJournalText(statusString,
                                                          remittance.RemittanceInfo.DepartmentName,
                                                          remittance.RemittanceInfo.ServiceName,
                                                          remittance.RemittanceInfo.ReferringTreaterName);
        }
        else
        {
          text = BuildRemittanceResponseSentInJournalText(statusString,
                                                          remittance.RemittanceInfo.InstName,
                                                          remittance.RemittanceInfo.DepartmentName,
                                                          remittance.RemittanceInfo.ReferringTreaterName);
        }
      }

      var global = OpusGlobal.Instance();

      DataRecord record = new DataRecord
      {
        Code = code,
        CodeX = 1,
        CodeY = statusCheck,
        Status = status,
        BusinessLicenseID = global.ActiveBusiness.BLID,
        CustomerID = global.ActiveCustomer.ActorID,
        EmployeeLicenseID = global.ActiveEmployee.ELID,
        RecordText = text,
        Amount = null,
        Invoiced = false
      };

      // When the active employee is a student, the employee's license id is stored as
      // StudentActorId.
      if (global.ActiveEmployee.EmployeeType == OPUS.Main.EmployeeType.STUDENT)
      {
        record.StudentActorId = global.ActiveEmployee.ELID;
      }

      // Other forms are refreshed right after the insert so they show the new row.
      DataSet ds = global.InsertRecord(this, record);

      global.DoRefreshAllForms(this);

      return (int)ds.Tables[0].Rows[0]["ID"];
    }

    /// <summary>
    /// Returns a code-group name for a journal code, or an empty string when nothing matches. The
    /// ranges are tried first, in order, and the switch is consulted only when no range matched.
    /// Example: 20100 falls in 20000–20999 and returns resource 301, while 25000 matches no range
    /// and reaches the switch, returning resource 307.
    /// </summary>
    private string GetStringByKode(int kode)
    {
      string tmpKodenavn = string.Empty;


      if ((20000 <= kode) && (20999 >= kode))
      {
        tmpKodenavn = Original.WPFHelperClass.CallLoadResString(301);
      }
      else if ((29210 <= kode) && (29399 >= kode))
      {
        tmpKodenavn = Original.WPFHelperClass.CallLoadResString(303);
      }
      else if ((26000 <= kode) && (26999 >= kode))
      {
        tmpKodenavn = Original.WPFHelperClass.CallLoadResString(309);
      }
      else if ((29600 <= kode) && (29849 >= kode))
      {
        tmpKodenavn = Original.WPFHelperClass.CallLoadResString(311);
      }
      else if ((02000 <= kode) && (2300 >= kode))
      {
        tmpKodenavn = Original.WPFHelperClass.CallLoadResString(312);
      }
      else if (((10300 <= kode) && (10699 >= kode)) ||
               ((24000 <= kode) && (24299 >= kode)) ||
               ((2301 <= kode) && (2999 >= kode)))
      {
        tmpKodenavn = Original.WPFHelperClass.CallLoadResString(314);
      }
      else if ((29000 <= kode) && (29199 >= kode))
      {
        tmpKodenavn = Original.WPFHelperClass.CallLoadResString(315);
      }
      else if ((28000 <= kode) && (28999 >= kode))
      {
        tmpKodenavn = Original.WPFHelperClass.CallLoadResString(316);
      }
      else if ((21000 <= kode) && (21999 >= kode))
      {
        tmpKodenavn = Original.WPFHelperClass.CallLoadResString(317);
      }
      else if ((22000 <= kode) && (23999 >= kode))
      {
        tmpKodenavn = Original.WPFHelperClass.CallLoadResString(318);
      }

      if (tmpKodenavn != string.Empty)
        return tmpKodenavn;

      switch (kode)
      {
        case 20450:
        case 20460:
        case 21100:
        case 21200:
        case 21300:
        case 21400:
        case 21500:
          tmpKodenavn = Original.WPFHelperClass.CallLoadResString(301);
          break;
        case 12100:
        case 12101:
        case 24400:
        case 24401:
          tmpKodenavn = Original.WPFHelperClass.CallLoadResString(302);
          break;
        case 29392:
          tmpKodenavn = Original.WPFHelperClass.CallLoadResString(318);
          break;
        case 12200:
        case 29200:
          tmpKodenavn = Original.WPFHelperClass.CallLoadResString(303);
          break;
        case 12300:
        case 27000:
          tmpKodenavn = Original.WPFHelperClass.CallLoadResString(304);
          break;
        case 12400:
        case 12401:
        case 12402:
        case 12403:
        case 29400:
        case 29401:
        case 30101:
          tmpKodenavn = Original.WPFHelperClass.CallLoadResString(305);
          break;
        case 28200:
          tmpKodenavn = Original.WPFHelperClass.CallLoadResString(306);
          break;
        case 25000:
          tmpKodenavn = Original.WPFHelperClass.CallLoadResString(307);
          break;
        case 25500:
          tmpKodenavn = Original.WPFHelperClass.CallLoadResString(308);
          break;
        case 24500:
        case 28300:
          tmpKodenavn = Original.WPFHelperClass.CallLoadResString(309);
          break;
        case 27500:
          tmpKodenavn = Original.WPFHelperClass.CallLoadResString(310);
          break;
        case 25100:
          tmpKodenavn = Original.WPFHelperClass.CallLoadResString(311);
          break;
        case 25200:
          tmpKodenavn = Original.WPFHelperClass.CallLoadResString(313);
          break;
        case 3300:
        case 12000:
        case 29201:
        case 32010:
          tmpKodenavn = Original.WPFHelperClass.CallLoadResString(314);
          break;
        case 24300:
          // This single code returns a fixed text instead of a resource string.
          tmpKodenavn = "HYG";
          break;
        case 12150:
        case 29100:
          tmpKodenavn = Original.WPFHelperClass.CallLoadResString(9999);
          break;
        case 12500:
          tmpKodenavn = Original.WPFHelperClass.CallLoadResString(315);
          break;
        case 12600:
          tmpKodenavn = Original.WPFHelperClass.CallLoadResString(316);
          break;
        case 3100:
          tmpKodenavn = Original.WPFHelperClass.CallLoadResString(317);
          break;
        case 29370:
        case 29390:
        case 32100:
          tmpKodenavn = Original.WPFHelperClass.CallLoadResString(318);
          break;
        case 32000:
        case 32001:
        case 32003:
        case 32004:
        case 32005:
          tmpKodenavn = Original.WPFHelperClass.CallLoadResString(354);
          break;
        case 10000:
          tmpKodenavn = Original.WPFHelperClass.CallLoadResString(344);
          break;
        default:
          break;
      }

      return tmpKodenavn;
    }

    [Obsolete]
    private string GetToothNameByToothNumber(int number)
    {
#pragma warning disable 612, 618

      string tmp = "";
      switch (number)
      {
        case 11:
          tmp = "1+";
          break;
        case 12:
          tmp = "2+";
          break;
        case 13:
          tmp = "3+";
          break;
        case 14:
          tmp = "4+";
          break;
        case 15:
          tmp = "5+";
          break;
        case 16:
          tmp = "6+";
          break;
        case 17:
          tmp = "7+";
          break;
        case 18:
          tmp = "8+";
          break;
        case 21:
          tmp = "+1";
          break;
        case 22:
          tmp = "+2";
          break;
        case 23:
          tmp = "+3";
          break;
        case 24:
          tmp = "+4";
          break;
        case 25:
          tmp = "+5";
          break;
        case 26:
          tmp = "+6";
          break;
        case 27:
          tmp = "+7";
          break;
        case 28:
          tmp = "+8";
          break;
        case 31:
          tmp = "-1";
          break;
        case 32:
          tmp = "-2";
          break;
        case 33:
          tmp = "-3";
          break;
        case 34:
          tmp = "-4";
          break;
        case 35:
          tmp = "-5";
          break;
        case 36:
          tmp = "-6";
          break;
        case 37:
          tmp = "-7";
          break;
        case 38:
          tmp = "-8";
          break;
        case 41:
          tmp = "1-";
          break;
        case 42:
          tmp = "2-";
          break;
        case 43:
          tmp = "3-";
          break;
        case 44:
          tmp = "4-";
          break;
        case 45:
          tmp = "5-";
          break;
        case 46:
          tmp = "6-";
          break;
        case 47:
          tmp = "7-";
          break;
        case 48:
          tmp = "8-";
          break;

        //Primärtänderna:
        case 51:
          tmp = "01+";
          break;
        case 52:
          tmp = "02+";
          break;
        case 53:
          tmp = "03+";
          break;
        case 54:
          tmp = "04+";
          break;
        case 55:
          tmp = "05+";
          break;
        case 61:
          tmp = "+01";
          break;
        case 62:
          tmp = "+02";
          break;
        case 63:
          tmp = "+03";
          break;
        case 64:
          tmp = "+04";
          break;
        case 65:
          tmp = "+05";
          break;
        case 71:
          tmp = "-01";
          break;
        case 72:
          tmp = "-02";
          break;
        case 73:
          tmp = "-03";
          break;
        case 74:
          tmp = "-04";
          break;
        case 75:
          tmp = "-05";
          break;
        case 81:
          tmp = "01-";
          break;
        case 82:
          tmp = "02-";
          break;
        case 83:
          tmp = "03-";
          break;
        case 84:
          tmp = "04-";
          break;
        case 85:
          tmp = "05-";
          break;

        default:
          break;
      }
      return tmp;
#pragma warning restore 612, 618
    }

    /// <summary>
    /// Fills the responding side's institution, department and treater details from the active
    /// enterprise, business and employee. Service remittances are left unchanged. The ids and type
    /// codes then depend on the parent remittance's routing: OslTcp uses actor ids with "Lok", and
    /// ApiSend uses extranet e-mail addresses with "Her", replacing the DepartmentHerId set just
    /// before. Other routings keep the organisation numbers.
    /// </summary>
    private void SetRequester()
    {
      if (remittanceResponse.RemittanceInfo.IsService)
        return;

      OPUS.Data.Main.Business business = OpusGlobal.Instance().ActiveBusiness;
      OPUS.Data.Main.Employee activeEmployee = OpusGlobal.Instance().ActiveEmployee;
      OPUS.Data.Main.Enterprise activeEnterprise = OpusGlobal.Instance().ActiveEnterprise;

      remittanceResponse.RemittanceInfo.InstName = activeEnterprise.CompanyName;
      remittanceResponse.RemittanceInfo.InstNumber = activeEnterprise.OrgNo;
      remittanceResponse.RemittanceInfo.DepartmentName = business.CompanyName;
      remittanceResponse.RemittanceInfo.DepartmentHerId = business.OrgNo;
      remittanceResponse.RemittanceInfo.ReferringTreaterName = activeEmployee.DisplayedFirstNameLastName;
      remittanceResponse.RemittanceInfo.ReferringTreaterEmployeeNumber = activeEmployee.EmployeeNo;


      if (remittance.MessageRoutingType == MessageRoutingTypeEnum.OslTcp)
      {
        remittanceResponse.RemittanceInfo.ReferringTreaterId = activeEmployee.ActorID.ToString();
        remittanceResponse.RemittanceInfo.ReferringTreaterHerId = activeEmployee.ActorID.ToString();
        remittanceResponse.RemittanceInfo.ReferringTreaterTypeId = "Lok";

        remittanceResponse.RemittanceInfo.DepartmentHerId = business.ActorID.ToString();
        remittanceResponse.RemittanceInfo.DepartmentTypeId = "Lok";

        remittanceResponse.RemittanceInfo.DepartmentActorId = business.ActorID.ToString();
        remittanceResponse.RemittanceInfo.InstActorId = activeEnterprise.ActorID;
      }
      else if (remittance.MessageRoutingType == MessageRoutingTypeEnum.ApiSend)
      {
        remittanceResponse.RemittanceInfo.ReferringTreaterId = activeEmployee.EmailExtranet;
        remittanceResponse.RemittanceInfo.ReferringTreaterHerId = activeEmployee.EmailExtranet;
        remittanceResponse.RemittanceInfo.ReferringTreaterTypeId = "Her";

        remittanceResponse.RemittanceInfo.DepartmentHerId = business.EmailExtranet;
        remittanceResponse.RemittanceInfo.DepartmentTypeId = "Her";
      }
    }

    /// <summary>
    /// Changes the header's recipient list in place, so the MessageHeaderInfo later passed to the
    /// controller carries these types. Under OslTcp, service recipients get "Her" and others "Lop";
    /// under ApiSend every recipient gets "Her". Other routings are left unchanged.
    /// </summary>
    private void SetReceiverType(MessageHeaderInfo msg)
    {
      for (int index = 0; index < msg.MessageOriginalRecipients.Count; ++index)
      {
        if (remittance.MessageRoutingType == MessageRoutingTypeEnum.OslTcp)
        {
          if (msg.MessageOriginalRecipients[index].IsService)
          {
            msg.MessageOriginalRecipients[index].PersonTypeId = "Her";
          }
          else
          {
            msg.MessageOriginalRecipients[index].PersonTypeId = "Lop";
          }
        }
        else if (remittance.MessageRoutingType == MessageRoutingTypeEnum.ApiSend)
        {
          msg.MessageOriginalRecipients[index].PersonTypeId = "Her";
        }

      }
    }

    /// <summary>
    /// The medication control passes the Medication itself as sender. A sender of any other type
    /// becomes null through as and is handed to Remove as null.
    /// </summary>
    private void ctrlPharmaceutical_RemoveClicked(object sender, RoutedEventArgs e)
    {
      Medication medication = sender as Medication;
      remittanceResponse.Pharmaceuticals.Remove(medication);
    }

    /// <summary>
    /// The added Medication goes straight into the response's Pharmaceuticals list, so validation
    /// and sending see it without a separate bind.
    /// </summary>
    private void ctrlPharmaceutical_AddClicked(object sender, RoutedEventArgs e)
    {
      Medication medication = sender as Medication;
      remittanceResponse.Pharmaceuticals.Add(medication);
    }

    /// <summary>
    /// In Cancel and Answer mode the current GUID becomes RefToParentGUID before a new one is made,
    /// linking the new message to the one it replies to. Every other mode gets a new GUID that is
    /// also copied into ServRprt_ServProvId. Each call makes a new GUID, and in Cancel and Answer
    /// mode it shifts the chain again.
    /// </summary>
    private void SetGuids()
    {
      switch (_mode)
      {
        case RemittanceResponseFormModesEnum.Cancel:
        case RemittanceResponseFormModesEnum.Answer:
          remittanceResponse.RefToParentGUID = remittanceResponse.MessageGUID;
          remittanceResponse.MessageGUID = Guid.NewGuid();
          break;
        default:
          remittanceResponse.MessageGUID = Guid.NewGuid();
          remittanceResponse.RemittanceInfo.ServRprt_ServProvId = remittanceResponse.MessageGUID.ToString();
          break;
      }
    }

    /// <summary>
    /// Closes only after the user confirms. The question returns a Windows Forms DialogResult, and
    /// No keeps the window open.
    /// </summary>
    private void btnCancel_Click(object sender, RoutedEventArgs e)
    {
      if (UserMessage.ShowQuestion(Properties.Resources.frmRemittanceResponse_Info_WishToCancel) == System.Windows.Forms.DialogResult.No)
        return;
      this.Close();

    }

    /// <summary>
    /// Posts a print request with the response and the app's country to IndividualQueue3 instead of
    /// printing here. Nothing happens before a response is loaded.
    /// </summary>
    private void btnPrint_Click(object sender, RoutedEventArgs e)
    {

      if (this.remittanceResponse != null)
      {
        MessageBroker.Instance().PostMessage(this, new RequestPrintExternalMessageEventArgs(remittanceResponse, OpusGlobal.Instance().App.Country), MessageQueues.IndividualQueue3);
      }
    }

    /// <summary>
    /// Only a response that already has a journal record (Record_ID above zero) can have stored
    /// attachments. New responses keep the list they already hold.
    /// </summary>
    private void GetAttachements()
    {
      if (_remittanceResponse.Record_ID > 0) //existing record
      {
        _remittanceResponse.RemittanceInfo.ListOfAttachements = OPUS.BusinessLogic.Facade.ExternalMessages.LoadAttachements(_remittanceResponse.Record_ID);
      }
    }

    /// <summary>
    /// Stores the response as an outgoing draft that hasn't been sent. The XML and Base64 copy are
    /// built per country. A response without a journal row gets receiver types, GUIDs, a journal
    /// row and a database entry; one with a row is updated. Attachments are stored and the window
    /// closes. Any exception is shown as a message box and leaves the window open.
    /// </summary>
    private void btnSave_Click(object sender, RoutedEventArgs e)
    {
      RemittanceResponseController Controller = new RemittanceResponseController(false);

      // _mode is switched to Saved before validation, so later status and GUID steps treat the
      // response as a draft.
      _mode = RemittanceResponseFormModesEnum.Saved;

      Mouse.OverrideCursor = Cursors.Wait;
      if (ValidatUserInput(true))
      {
        try
        {
          MessageHeaderInfo msgHeaderInfo = (MessageHeaderInfo)(ctrlMessageHeader.DataContext);
          OPUS.BusinessLogic.Coordinators.MessageBroker.Instance().PostMessage(this, e, OPUS.BusinessLogic.Coordinators.MessageQueues.IndividualQueue3);

          OpusGlobal global = OpusGlobal.Instance();

          // Non-Swedish drafts are stored with the KITH XML of the current header. Swedish drafts
          // first set the sender to the active user and then build KI XML that also takes the
          // parent remittance. In both cases MessageBase64 is the UTF-8 bytes of that XML in
          // Base64.
          if (IsSwedishRemittance() == false)
          {
            this.remittanceResponse.MessageType = ExternalMessageTypesEnum.REMITTANCE_RESPONSE;
            this.remittanceResponse.ReceiverName = msgHeaderInfo.ReceiverTreaterName;
            this.remittanceResponse.ReceiverTopOrganization = msgHeaderInfo.ReceiverOrganisationName;
            this.remittanceResponse.SenderName = msgHeaderInfo.SenderTreaterName;
            this.remittanceResponse.SenderTopOrganization = msgHeaderInfo.SenderOrganisationName;
            remittanceResponse.XmlMessage = remittanceResponse.ToKITHXml(msgHeaderInfo);

            Byte[] base64Bytes = System.Text.Encoding.UTF8.GetBytes(remittanceResponse.XmlMessage);
            this.remittanceResponse.MessageBase64 = System.Convert.ToBase64String(base64Bytes);
          }
          else
          {
            this.remittanceResponse.MessageType = ExternalMessageTypesEnum.RemittanceResponse_KI;
            this.remittanceResponse.ReceiverName = msgHeaderInfo.ReceiverTreaterName;
            this.remittanceResponse.ReceiverTopOrganization = msgHeaderInfo.ReceiverOrganisationName;
            this.remittanceResponse.SenderName = msgHeaderInfo.SenderTreaterName;
            this.remittanceResponse.SenderTopOrganization = msgHeaderInfo.SenderOrganisationName;

            Controller.SetSenderToActive(this.remittanceResponse);

            this.remittanceResponse.XmlMessage = remittanceResponse.ToKiXml(msgHeaderInfo, remittance);

            Byte[] base64Bytes = System.Text.Encoding.UTF8.GetBytes(remittanceResponse.XmlMessage);
            this.remittanceResponse.MessageBase64 = System.Convert.ToBase64String(base64Bytes);
          }


          remittanceResponse.MessageDirection = MessageDirectionEnum.O;
          // A saved draft is stored as an outgoing message not sent, with status CreatedStu. Send
          // later checks CreatedStu to require approval.
          remittanceResponse.MessageStatus = MessageStatusEnum.NOT_SENT;
          remittanceResponse.Status = RemittanceResponseStatusEnum.CreatedStu;


          // Only the first save creates a journal row, using the journal code for saved-not-sent
          // responses and a status from StatusToUse. Later saves just update the stored response,
          // so the GUIDs and journal row stay the same.
          if (remittanceResponse.Record_ID == 0)
          {
            SetReceiverType(msgHeaderInfo);
            SetGuids();

            string status = StatusToUse(global);
            string initial = Properties.Resources.RemittanceResponce_JournalText_Started;
            remittanceResponse.Record_ID = InserRemittanceResponseSentIntoRecords(OPUS.Original.MainOpus.oKodeRemittanceResponseSavedNotSend, status, initial);
            Controller.CreateRemittanceResponse(remittanceResponse);
          }
          else
          {
            Controller.UpdateRemittanceResponse(remittanceResponse);
          }


          // Swedish drafts link attachment files to the journal row. Other drafts first remove the
          // stored attachments and then save the current list, so the stored set always matches
          // the header.
          if (IsSwedishRemittance())
          {
            if (msgHeaderInfo.ListOfAttachements.Count > 0)
            {
              this.remittanceResponse.LinkFilesToJournalRow();
            }
          }
          else
          {
            Controller.RemoveAttachments(remittanceResponse);
            if (msgHeaderInfo.ListOfAttachements.Count > 0)
            {
              this.remittanceResponse.SaveAttachments(this.remittanceResponse, msgHeaderInfo.ListOfAttachements);
            }
          }


          AuditRemittanceResponseSave();
          this.Close();
        }
        catch (Exception ex)
        {
          MessageBox.Show(ex.Message);
        }
      }

      Mouse.OverrideCursor = Cursors.Arrow;
    }

    /// <summary>
    /// Removes the stored draft: its message-central row by savedRemittanceResonseGuid, then its
    /// journal row by the current Record_ID. Send calls this, through SendCreatedNotSend, before
    /// Record_ID is replaced by the new sent record.
    /// </summary>
    private void DeleteTreatmentPlanningRows()
    {
      ExternalMessageController tpController = new ExternalMessageController();
      tpController.DeleteMessageCentralRow(savedRemittanceResonseGuid);

      JournalController jc = new JournalController();
      jc.DeleteJournalRow(this.remittanceResponse.Record_ID);
    }

    /// <summary>
    /// Writes an informational audit row for the active employee, business and customer with the
    /// send event. The two audit methods below differ only in their event and text.
    /// </summary>
    private void AuditRemittanceResponseSend()
    {
      var global = OpusGlobal.Instance();

      global.AuditAddRecord(null, new OpusAuditEventArgs(global.ActiveEmployee.ActorID,
                                                         global.ActiveBusiness.ActorID,
                                                         global.ActiveCustomer.ActorID,
                                                         OPUS.Main.AuditTable.UNKNOWN,
                                                         0, 0,
                                                         OPUS.Main.AuditType.AddRow,
                                                         OPUS.Main.AuditEvent.REMITTANCE_RESPONSE_SEND,
                                                         OPUS.Main.AuditSeverity.Information,
                                                         "Send remittance response", false));
    }

    private void AuditRemittanceResponseSave()
    {
      var global = OpusGlobal.Instance();

      global.AuditAddRecord(null, new OpusAuditEventArgs(global.ActiveEmployee.ActorID,
                                                         global.ActiveBusiness.ActorID,
                                                         global.ActiveCustomer.ActorID,
                                                         OPUS.Main.AuditTable.UNKNOWN,
                                                         0, 0,
                                                         OPUS.Main.AuditType.AddRow,
                                                         OPUS.Main.AuditEvent.REMITTANCE_RESPONSE_SAVE,
                                                         OPUS.Main.AuditSeverity.Information,
                                                         "Save remittance response", false));
    }

    private void AuditCancelRemittanceResponse()
    {
      var global = OpusGlobal.Instance();

      global.AuditAddRecord(null, new OpusAuditEventArgs(global.ActiveEmployee.ActorID,
                                                         global.ActiveBusiness.ActorID,
                                                         global.ActiveCustomer.ActorID,
                                                         OPUS.Main.AuditTable.UNKNOWN,
                                                         0, 0,
                                                         OPUS.Main.AuditType.AddRow,
                                                         OPUS.Main.AuditEvent.REMITTANCE_RESPONSE_CANCEL,
                                                         OPUS.Main.AuditSeverity.Information,
                                                         "Cancel remittance response", false));
    }

    /// <summary>
    /// Locks every editor, list and button for viewing and shows the print button. Non-Swedish
    /// responses collapse the text boxes, while Swedish ones hide the fd fields, so each country
    /// keeps one view of the content.
    /// </summary>
    private void SetReadOnlyGUI()
    {
      this.ctrlRemittanceResponse.txtReasonForRemittance.IsReadOnly = true;
      this.ctrlRemittanceResponse.txtCAVE.IsReadOnly = true;
      this.ctrlRemittanceResponse.txtDiagnosis.IsReadOnly = true;
      this.ctrlRemittanceResponse.txtEarlierDiseases.IsReadOnly = true;
      this.ctrlRemittanceResponse.txtTreatements.IsReadOnly = true;
      this.ctrlRemittanceResponse.cboServTypes.IsEnabled = false;
      this.ctrlRemittanceResponse.cboStatuses.IsEnabled = false;
      this.ctrlRemittanceResponse.ctrlPharmaceutical.IsEnabled = false;

      this.ctrlRemittanceResponse.txtJudgment.IsReadOnly = true;
      this.ctrlRemittanceResponse.txtInformationToPatient.IsReadOnly = true;
      this.ctrlRemittanceResponse.lstDiagnosis.IsEnabled = false;

      ctrlRemittanceResponse.btnDiagnosisRemove.Visibility = Visibility.Collapsed;
      ctrlRemittanceResponse.btnGetIcd10.Visibility = Visibility.Collapsed;
      ctrlRemittanceResponse.ctrlPharmaceutical.btnDrugAdd.Visibility = Visibility.Collapsed;
      ctrlRemittanceResponse.ctrlPharmaceutical.btnDrugRemove.Visibility = Visibility.Collapsed;

      this.ctrlMessageHeader.btnTo.IsEnabled = false;
      this.ctrlMessageHeader.btnCopy.IsEnabled = false;
      this.ctrlMessageHeader.btnSend.IsEnabled = false;
      this.ctrlMessageHeader.btnAddFile.IsEnabled = false;

      this.ctrlMessageHeader.lstOriginalRecipients.IsEnabled = false;
      this.ctrlMessageHeader.lstCopyRecipients.IsEnabled = false;

      this.ctrlRemittanceResponse.dpTreatmentEndDate.IsEnabled =
        this.ctrlRemittanceResponse.dpTreatmentStartDate.IsEnabled = false;

      this.btnPrint.Visibility = Visibility.Visible;
      if (!IsSwedishRemittance())
      {
        this.ctrlRemittanceResponse.txtCAVE.Visibility = Visibility.Collapsed;
        this.ctrlRemittanceResponse.txtDiagnosis.Visibility = Visibility.Collapsed;
        this.ctrlRemittanceResponse.txtEarlierDiseases.Visibility = Visibility.Collapsed;
        this.ctrlRemittanceResponse.txtInformationToPatient.Visibility = Visibility.Collapsed;
        this.ctrlRemittanceResponse.txtJudgment.Visibility = Visibility.Collapsed;
        this.ctrlRemittanceResponse.txtTreatements.Visibility = Visibility.Collapsed;
        this.ctrlRemittanceResponse.txtReasonForRemittance.Visibility = Visibility.Collapsed;
      }
      else
      {
        ctrlRemittanceResponse.fdCAVE.Visibility = Visibility.Hidden;
        ctrlRemittanceResponse.fdEarlierDiseases.Visibility = Visibility.Hidden;
        ctrlRemittanceResponse.fdFindings.Visibility = Visibility.Hidden;
        ctrlRemittanceResponse.fdInformationToPatient.Visibility = Visibility.Hidden;
        ctrlRemittanceResponse.fdResponseJudgment.Visibility = Visibility.Hidden;
        ctrlRemittanceResponse.fdResponseTreatments.Visibility = Visibility.Hidden;
        ctrlRemittanceResponse.fdReasonForRemittance.Visibility = Visibility.Hidden;
      }
    }

    /// <summary>
    /// Picks the journal status for a saved draft. In Sweden it is "U", or "STU" for students;
    /// elsewhere it is "P", or "STP" for students.
    /// </summary>
    private static string StatusToUse(OpusGlobal opusGlobal)
    {
      if (opusGlobal.App.Country == OpusCountry.Sweden)
      {
        if (opusGlobal.ActiveEmployee.EmployeeType != OPUS.Main.EmployeeType.STUDENT)
        {
          return "U";
        }
        else
        {
          return "STU";
        }
      }
      else
      {
        if (opusGlobal.ActiveEmployee.EmployeeType != OPUS.Main.EmployeeType.STUDENT)
        {
          return "P";
        }
        else
        {
          return "STP";
        }
      }
    }

    /// <summary>
    /// Joins the non-blank, trimmed parts as "start: inst | department | treater". Separators are
    /// added only between parts that are present. Example: start "S", empty inst, department "D",
    /// treater "T" gives "S: D | T".
    /// </summary>
    private string BuildRemittanceResponseSentInJournalText(string startText, string instName, string departmentName, string refferingTreaterName)
    {
      StringBuilder sb = new StringBuilder();

      bool anyBefore = false;
      if (!String.IsNullOrWhiteSpace(startText))
      {
        sb.Append(startText.Trim()).Append(": ");
      }

      if (!String.IsNullOrWhiteSpace(instName))
      {
        sb.Append(instName.Trim());
        anyBefore = true;
      }

      if (!String.IsNullOrWhiteSpace(departmentName))
      {
        if (anyBefore)
          sb.Append(" | ");
        sb.Append(departmentName.Trim());
        anyBefore = true;
      }

      if (!String.IsNullOrWhiteSpace(refferingTreaterName))
      {
        if (anyBefore)
          sb.Append(" | ");
        sb.Append(refferingTreaterName.Trim());
      }

      return sb.ToString();
    }

    /// <summary>
    /// The record id is passed to the JournalController as a string.
    /// </summary>
    private void UpdateJournalField(string fieldName, string value, int recordId)
    {
      new JournalController().UpdateJournalField(fieldName, value, recordId.ToString());
    }

    /// <summary>
    /// Links the new teacher journal row to the earlier student row. Send calls this only on
    /// Swedish systems and only when the old row was a student row.
    /// </summary>
    private void UpdateTeacherAndStudentJournalRowOnSend(int teacherRecordId, int studentRecordId)
    {
      new JournalController().UpdateTeacherAndStudentJournalRowOnSend(teacherRecordId, studentRecordId);
    }

    /// <summary>
    /// Runs once layout has given the controls their ActualWidth values, and only after
    /// FillPrescriptions. If the medication columns together are wider than the drug list, the
    /// window grows by the difference plus 30. Example: columns totalling 900 in an 800-wide list
    /// add 130 to Width.
    /// </summary>
    private void frmBase_Loaded(object sender, RoutedEventArgs e)
    {
      if (_prescriptionsFilled)
      {
        ctrlPharmaceutical medicationUc = ctrlRemittanceResponse.ctrlPharmaceutical;
        var width = medicationUc.lstViewDrugs.ActualWidth;
        var minWidth = medicationUc.grdDrugs_Name.ActualWidth + medicationUc.grdDrugs_Form.ActualWidth +
                       medicationUc.grdDrugs_Strenght.ActualWidth + medicationUc.grdDrugs_Unit.ActualWidth +
                       medicationUc.grdDrugs_Dosage.ActualWidth + medicationUc.grdDrugs_Status.ActualWidth +
                       medicationUc.grdDrugs_UsageArea.ActualWidth +
                       medicationUc.grdDrugs_DiscontinuationDate.ActualWidth;
        if (minWidth > width)
        {
          Width += ((minWidth - width) + 30);
        }
      }
    }
    #endregion
  }
}
