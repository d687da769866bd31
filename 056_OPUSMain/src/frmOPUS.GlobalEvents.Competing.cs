/*
 * Keeps the main window in step with the shared OpusGlobal object, and answers OpusGlobal's
 * requests that need a window. When the active employee, business, user or customer changes or is
 * refreshed, handlers refill the selectors and redraw the coloured buttons and status texts in the
 * customer bar. Other handlers ask the user which business or team to work under, check passwords,
 * take emergency-login reasons, save patient dates through the main web service, and open search,
 * archive, customer and recall forms. Most handlers pass exceptions to HandleError instead of
 * letting them reach the raiser; handlers that return a value then return false, null or 0. State
 * is read from _objGlobal and OpusGlobal.Instance(), and _loadingData is raised while the employee
 * combo box is changed from code.
 */
#pragma warning disable 1591
using System;
using System.Data;
using System.Diagnostics;
using System.Drawing;
using System.Management;
using System.Linq;
using System.Windows.Forms;
using Infragistics.Win.UltraWinGrid;
using Infragistics.Win.UltraWinGrid.ExcelExport;
using OPUS.Original;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.UI;
using OPUS.UI.Dental;
using OPUS.UI.DialogForms;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.UI.Scheduler;
using OPUS.Original.Properties;
#pragma warning restore 1591

namespace OPUS.Main
{
  /// <summary>
  /// The main window of Opus.
  /// Note that the opener/activator method names have the prefix "Open".
  /// Handler methods should start with "Handle".
  /// </summary>
  public sealed partial class frmOPUS : frmBase
  {
    #region Event handler methods

    #region OpusGlobal events

    /// <summary>
    /// Answers OpusGlobal when the active employee has no business. For a positive EmployeeID it
    /// shows a notice and opens frmEmployee limited to business settings. On OK the event is not
    /// cancelled, and BusinessID is set only when exactly one business was chosen; with two or more
    /// chosen, BusinessID keeps the value the event already held. Any other dialog result clears
    /// BusinessID and cancels. An ID of zero or less cancels at once, with no dialog.
    /// </summary>
    private void OpusGlobal_ActiveEmployeeNotLinkedToBusiness(Object sender, OpusEmployeeBusinessTeamEventArgs e)
    {
      try
      {
        var employeeID = e.EmployeeID;

        if (employeeID > 0)
        {
          UserMessage.ShowInformation(this, Properties.Resources.OPUS_msgConnectEmployeeBusiness_Text);

          var frmEmployee = new frmEmployee(employeeID)
                            {
                              SetBusinessOnly = true
                            };
          var result = frmEmployee.ShowDialog(this);

          // The business list is read before the result check, but it is used only on the OK path.
          var businessIDs = frmEmployee.GetBusinessIDs();
          if (result == DialogResult.OK)
          {
            if (1 == businessIDs.Count)
            {
              e.BusinessID = businessIDs[0];
            }

            e.Cancel = false;
          }
          else
          {
            e.BusinessID = 0;
            e.Cancel = true;
          }
        }
        else
        {
          e.Cancel = true;
        }
      }
      catch (Exception ex)
      {
        HandleError(ex);
      }
    }


    /// <summary>
    /// Asks the user for a team and a business for an employee linked to several, limited to the
    /// active office. On OK both IDs are written into the event; otherwise the event is cancelled
    /// and the IDs stay unchanged. There is no try/catch here, so an exception reaches the code
    /// that raised the event.
    /// </summary>
    private void OpusGlobal_ActiveEmployeeLinkedToManyTeamsBusinesses(Object sender, OpusEmployeeBusinessTeamEventArgs e)
    {
      var officeID = _objGlobal.ActiveOffice.OfficeID;
      var selectTeamAndBusinessUI = new SelectTeamAndBusinessUI(e.EmployeeID, officeID);
      if (selectTeamAndBusinessUI.Display() == DialogResult.OK)
      {
        e.BusinessID = selectTeamAndBusinessUI.SelectedBusinessID;
        e.TeamID = selectTeamAndBusinessUI.SelectedTeamID;
      }
      else
      {
        e.Cancel = true;
      }
    }


    /// <summary>
    /// Brings the employee combo box into line with OpusGlobal's active employee. If the box has a
    /// selection that differs, it refills the selector for the active business and selects the new
    /// ID, or clears the box when the new ID is 0. If the box has no selection, it is filled only
    /// when an employee is active.
    /// </summary>
    private void OpusGlobal_ActiveEmployeeChanged(Object sender, EventArgs e)
    {
      try
      {
        // Refresh the employee selector UI

        if (cboEmployee.SelectedValue != null)
        {
          // Switch UI employee to new employee.
          if ((int) cboEmployee.SelectedValue != _objGlobal.ActiveEmployee.ActorID)
          {
            var newEmployeeID = _objGlobal.ActiveEmployee.ActorID;

            if (newEmployeeID != 0)
            {
              var businessID = _objGlobal.ActiveBusiness.ActorID;
              FillEmployeeSelector(businessID, false, false);

              // _loadingData is raised while SelectedValue is set from code. It is then restored
              // to its saved value rather than to false, so a load already in progress stays
              // marked.
              var wasLoadingData = _loadingData;
              _loadingData = true;
              cboEmployee.SelectedValue = newEmployeeID;
              _loadingData = wasLoadingData;
            }
            else
            {
              var wasLoadingData = _loadingData;
              _loadingData = true;
              cboEmployee.SelectedIndex = -1;
              _loadingData = wasLoadingData;

              cboEmployee.Text = "";
            }
          }

          // Runs whether or not the selection had to change, as long as an employee is active.
          if (_objGlobal.ActiveEmployee.ActorID != 0)
          {
            RefreshEPrescriptionAfterActiveEmployeeChanged();
          }
        }
        else
        {
          // Employee com box has no current employee, but OpusGlobal and UI are not in sych
          var newEmployeeID = _objGlobal.ActiveEmployee.ActorID;


          if (newEmployeeID != 0)
          {
            var businessID = _objGlobal.ActiveBusiness.ActorID;
            FillEmployeeSelector(businessID, false, false);

            var wasLoadingData = _loadingData;
            _loadingData = true;
            cboEmployee.SelectedValue = newEmployeeID;
            _loadingData = wasLoadingData;
          }
        }
      }
      catch (Exception exception)
      {
        HandleError(exception);
      }
    }

    private void RefreshEPrescriptionAfterActiveEmployeeChanged()
    {
    }

    /// <summary>
    /// Redraws everything that depends on the business, in this order: the header, the business
    /// selector, the SMS menus and the permissions. Invoice colouring is reloaded only when a
    /// customer is active. The economy button label is chosen only for the Advanced economy type,
    /// and it depends on whether SIE XML is in use. The payment-terminal menu follows the
    /// business's terminal licence.
    /// </summary>
    private void OpusGlobal_ActiveBusinessChanged(Object sender, EventArgs e)
    {
      try
      {
        SetAppHeader();

        ResetBusinessSelector(false);

        SetSMSMenus();

        UpdateDynamicPermissions();

        if (_objGlobal.ActiveCustomer.ActorID != 0)
        {
          _objGlobal.ActiveCustomerHandler.RefreshHasInvoice();
          SetCustomerHasInvoice();
        }

        var usingSIEXML = ClassicServiceObject.GetUsingOfSIEXML();
        if (_objGlobal.App.EconomyType == EconomyType.Advanced)
        {
          if (usingSIEXML)
          {
            _cmdEconomy.Text = Properties.Resources.OPUS_cmdOpusEconomy_Text;
            toolTip.SetToolTip(_cmdEconomy, Properties.Resources.OPUS_cmdOpusEconomy_Text);
          }
          else
          {
            _cmdEconomy.Text = Properties.Resources.OPUS_cmdEconomy_Text;
            toolTip.SetToolTip(_cmdEconomy, Properties.Resources.OPUS_cmdEconomy_Text);
          }
        }

        mnuPaymentTerminal.Visible = OpusGlobal.Instance().ActiveBusinessHandler.PayTerminalLicense;

        // Check if the Certificate is close to expire, shows expire warning
        if (!OpusGlobal.Instance().App.X509ExpireDateChecked)
        {
          // The flag is set before the web call. The certificate check therefore runs at most once
          // per App object, even when the call throws and the exception goes to HandleError.
          OpusGlobal.Instance().App.X509ExpireDateChecked = true;

          var certificatRemainingDays = OpusGlobal.Instance().DentalWebService.TandenGetCertificateRemainingDays(OpusGlobal.Instance().ActiveBusiness.ActorID);
          // Opens the certificate list when 0 to 13 days remain. For example, 13 opens it, while
          // 14 or any negative value does not.
          if (certificatRemainingDays > -1 && certificatRemainingDays < 14)
          {
            OpusGlobal.Instance().OpenCertificateList(null, new EventArgs());
          }
        }
      }
      catch (Exception exception)
      {
        HandleError(exception);
      }
    }

    /// <summary>
    /// Reloads the user data first, then redraws the header, the team footer and the customer menu,
    /// which are built from that data.
    /// </summary>
    private void OpusGlobal_ActiveUserChanged(Object sender, EventArgs e)
    {
      try
      {
        RefreshActiveUserData();

        SetAppHeader();

        SetTeamFooter();

        RefreshCustomerMenu();
      }
      catch (Exception exception)
      {
        HandleError(exception);
      }
    }

    /// <summary>
    /// Start checking user inactivity
    /// </summary>
    private static void StartUserInactivityCheck()
    {
      var objSetting = new OpusSetting(false);
      // The delay setting is in minutes. For example, 15 becomes 15 * 60 * 1000 = 900000 ms for
      // the filter below, which is added for the whole application.
      var timeout = (int) objSetting.GetSetting(9000, (byte) GlobalSetting.USER_INACTIVITY_DELAY, SettingType.Int32);
      var guiUserInactivityCheck = (bool)objSetting.GetSetting(9000, (byte) GlobalSetting.DO_GUI_USER_INACTIVITY_CHECK, SettingType.Int32);
      if (guiUserInactivityCheck)
      {
        Application.AddMessageFilter(new UserInactiveMessageFilter(timeout * 60 * 1000));
      }
    }

    /// <summary>
    /// Checks if customer has invoice.
    /// Sets and alerts the UI that the customer has invoices if so.
    /// </summary>
    private void SetCustomerHasInvoice()
    {
      try
      {
        // Sets the payment button colour. It is black with no active customer or no invoice, red
        // when an invoice has a reminder, and blue for an invoice without one.
        if (_objGlobal.ActiveCustomer.ActorID != 0)
        {
          if (_objGlobal.ActiveCustomer.HasInvoice)
          {
            if (_objGlobal.ActiveCustomer.HasReminder)
            {
              _cmdPayment.ForeColor = Color.Red;
            }
            else
            {
              _cmdPayment.ForeColor = Color.Blue;
            }
          }
          else
          {
            _cmdPayment.ForeColor = Color.Black;
          }
        }
        else
        {
          _cmdPayment.ForeColor = Color.Black;
        }
      }
      catch (Exception exception)
      {
        HandleError(exception);
      }
    }

    /// <summary>
    /// Checks if customer has appointments.
    /// Sets and alerts the UI that the customer has appointment(s) if so.
    /// </summary>
    private void SetAppointments()
    {
      // The colour is reset to black first, so a customer with no appointments never keeps a
      // previous customer's blue. The `as` cast and null check skip a customer whose ActorType is
      // Patient but whose object is not a Patient.
      _cmdAppointments.ForeColor = Color.Black;
      var patient = _objGlobal.ActiveCustomer as Patient;
      if ((_objGlobal.ActiveCustomer.ActorID != 0) &&
          (_objGlobal.ActiveCustomer.ActorType == ActorType.Patient))
      {
        if ((patient != null) && patient.HasAppointment)
        {
          _cmdAppointments.ForeColor = Color.Blue;
        }
      }
    }

    /// <summary>
    /// Builds the short status text on cmdNBStatus for a patient. "Quit" takes precedence over
    /// "moved", and "moved" takes precedence over the ortho and watch-list markers. Quit and moved
    /// also put their date in the tooltip. For any other actor type the button stays hidden and
    /// empty.
    /// </summary>
    private void SetCustomerStatus()
    {
      cmdNBStatus.Text = "";
      cmdNBStatus.Visible = false;

      if (_objGlobal.ActiveCustomer.ActorType == ActorType.Patient)
      {
        var patient = (Patient) _objGlobal.ActiveCustomer;

        if (patient.HasQuitted)
        {
          cmdNBStatus.Visible = true;
          cmdNBStatus.Text = Properties.Resources.OPUS_cmdNBStatus_1_Text;
          toolTip.SetToolTip(cmdNBStatus, patient.RegQuitted.ToShortDateString());
        }
        else if (patient.HasMoved)
        {
          cmdNBStatus.Visible = true;
          cmdNBStatus.Text = Properties.Resources.OPUS_cmdNBStatus_2_Text1;
          toolTip.SetToolTip(cmdNBStatus, patient.RegMoved.ToShortDateString());
        }
        else
        {        
          // Sets and alerts the UI for all other states
          
          var sTemp = "";

          // Builds the text from several flags. For example, a patient in retention and in active
          // ortho who is on the waiting list gives " R " + " A " + WatchListShort + ":" + "
          // <waiting label> ".
          if (patient.OrthoRetention)
          {
            sTemp = " R ";
          }

          if (patient.OrthoActive)
          {
            sTemp = sTemp + " A ";
          }

          var sTemp2 = "";
          if (patient.HasWaitingList)
          {
            sTemp2 = sTemp2 + " " + OPUS.General.Functions.GetLeftText(Properties.Resources.frmOpus_chkWaitingList_Text) + " ";
          }
          if (patient.HasAbsenteeList)
          {
            sTemp2 = sTemp2 + " " + OPUS.General.Functions.GetLeftText(Properties.Resources.frmOpus_chkAbsentee_Text) + " ";
          }
          if (patient.HasCancelledList)
          {
            sTemp2 = sTemp2 + " " + OPUS.General.Functions.GetLeftText(Properties.Resources.frmOpus_chkCancelled_Text) + " ";
          }
          if (patient.HasQSList)
          {
            sTemp2 = sTemp2 + " " + OPUS.General.Functions.GetLeftText(Properties.Resources.frmOpus_chkQCS_Text) + " ";
          }
          // The watch-list prefix is added only when at least one list flag matched, so no bare
          // prefix appears.
          if (sTemp2.Length > 0)
          {
            sTemp2 = Properties.Resources.ResText_WatchListShort + ":" + sTemp2;
          }

          sTemp = sTemp + sTemp2;

          // behandling avslut - shows for Finnish business
          if (OpusGlobal.Instance().App.Country == OpusCountry.Finland && OpusGlobal.Instance().App.MajorType == MajorApplicationType.Dental &&
              OpusGlobal.Instance().App.MinorType == MinorApplicationType.BUPA && patient.TreatmentDone)
          {
            sTemp = " F ";
          }

          if (sTemp != "")
          {
            cmdNBStatus.Visible = true;
            cmdNBStatus.Text = sTemp;
          }
          else
          {
            cmdNBStatus.Visible = false;
          }        
        }
      }
    }

    /// <summary>
    /// Shows the examination button with its label and short date only for a patient with an
    /// examination date; otherwise the button stays hidden.
    /// </summary>
    private void SetExaminationDate()
    {
      try
      {
        cmdNBExamination.Visible = false;
        if ((_objGlobal.ActiveCustomer.ActorType == ActorType.Patient) &&
            ((Patient) _objGlobal.ActiveCustomer).HasExaminationDate)
        {
          cmdNBExamination.Visible = true;
          cmdNBExamination.Text = Properties.Resources.OPUS_cmdNBExamination_Text +
                                  ((Patient) _objGlobal.ActiveCustomer).ExaminationDate.ToShortDateString();
        }
      }
      catch (Exception exception)
      {
        HandleError(exception);
      }
    }

    private void SetSMSMenus()
    {
    }

    private void SetBWDate()
    {
      try
      {
        // The label depends on whether the active employee is an orthodontist; the date is the
        // same in both cases.
        cmdNBBW.Visible = false;
        if ((_objGlobal.ActiveCustomer.ActorType == ActorType.Patient) &&
            ((Patient) _objGlobal.ActiveCustomer).HasBWDate)
        {
          cmdNBBW.Visible = true;
          if (!_objGlobal.ActiveEmployeeHandler.Orthodontist)
          {
            cmdNBBW.Text = Properties.Resources.OPUS_cmdNBBW_1_Text + ((Patient) _objGlobal.ActiveCustomer).BWDate.ToShortDateString();
          }
          else
          {
            cmdNBBW.Text = Properties.Resources.OPUS_cmdNBBW_2_Text + ((Patient) _objGlobal.ActiveCustomer).BWDate.ToShortDateString();
          }
        }
      }
      catch (Exception exception)
      {
        HandleError(exception);
      }
    }

    private void SetOPGDate()
    {
      try
      {
        // Hides the OPG button first, then shows it with its label and date only for a patient
        // with an OPG date.
        cmdNBOPG.Visible = false;
        if ((_objGlobal.ActiveCustomer.ActorType == ActorType.Patient) &&
            ((Patient) _objGlobal.ActiveCustomer).HasOPGDate)
        {
          cmdNBOPG.Visible = true;
          cmdNBOPG.Text = Properties.Resources.OPUS_cmdNBOPG_Text + ((Patient) _objGlobal.ActiveCustomer).OPGDate.ToShortDateString();
        }
      }
      catch (Exception exception)
      {
        HandleError(exception);
      }
    }

    private void SetXRayDate()
    {
      try
      {
        // Hides the X-ray button first, then shows it with its label and date only for a patient
        // with an X-ray date.
        cmdNBXRay.Visible = false;
        if ((_objGlobal.ActiveCustomer.ActorType == ActorType.Patient) &&
            ((Patient) _objGlobal.ActiveCustomer).HasXRayDate)
        {
          cmdNBXRay.Visible = true;
          cmdNBXRay.Text = Properties.Resources.OPUS_cmdNBXRay_Text + ((Patient) _objGlobal.ActiveCustomer).XRayDate.ToShortDateString();
        }
      }
      catch (Exception exception)
      {
        HandleError(exception);
      }
    }

    /// <summary>
    /// Loads the recall rows from the scheduler service on each call and joins one "R&lt;employee
    /// no&gt;/&lt;yy.MM&gt;" part per row with "-". For example, two rows for employee no 7 and for
    /// a row with no employee give "R7/yy.MM-R - /yy.MM". The returned DataSet must hold both a
    /// "Recall" and a "RecallSetting" table.
    /// </summary>
    private void SetRecall()
    {
      try
      {
        cmdNBRecall.Text = "";
        cmdNBRecall.Visible = false;
        if (_objGlobal.ActiveCustomer.ActorType == ActorType.Patient)
        {
          var recallInformation = "";
          var recallEmployeeNo = "";
          var ds = OpusGlobal.Instance().SchedulerWebService.GetRecallByPatientID(_objGlobal.ActiveCustomer.ActorID);

          if (ds.Tables["Recall"].Rows.Count > 0)
          {
            foreach (DataRow dr in ds.Tables["Recall"].Rows)
            {
              if (recallInformation.Length > 0)
              {
                recallInformation += "-";
              }

              if (dr["Employee_ID"] == DBNull.Value)
              {
                // A row with no employee gets " - /" in place of the employee number, so the part
                // reads "R - /" followed by the date.
                recallEmployeeNo = " - /";
              }
              else
              {
                recallEmployeeNo = OpusGlobal.Instance().DSControlFiller.GetEmployeeNoByActorID((int) dr["Employee_ID"]) + "/";
              }

              recallInformation += "R" + recallEmployeeNo + ((DateTime)dr["NextRecall"]).ToString("yy.MM");
            }
          }

          // When the first RecallSetting row marks the patient as a self-caller, a label is put in
          // front of the recall text. This label is added even when there are no recall rows,
          // which still makes the button visible.
          if ((ds.Tables["RecallSetting"].Rows.Count > 0) && (bool) ds.Tables["RecallSetting"].Rows[0]["SelfCaller"])
          {
            recallInformation = Properties.Resources.frmArchiveList_chkPatientCall_Text + " " + recallInformation;
          }

          if (recallInformation.Length > 0)
          {
            cmdNBRecall.Text = recallInformation;
            cmdNBRecall.Visible = true;
          }
        }
      }
      catch (Exception exception)
      {
        HandleError(exception);
      }
    }

    /// <summary>
    /// Each refresh handler below redraws a single customer-bar element, without reloading the
    /// whole customer.
    /// </summary>
    private void OpusGlobal_PatientAppointmentsRefreshed(Object sender, EventArgs e)
    {
      SetAppointments();
    }

    private void OpusGlobal_CustomerHasInvoiceRefreshed(Object sender, EventArgs e)
    {
      SetCustomerHasInvoice();
    }

    /// <summary>
    /// The waiting-list event recomputes the whole status text, since the list markers share
    /// cmdNBStatus with the quit, moved and ortho markers.
    /// </summary>
    private void OpusGlobal_CustomerHasWaitingList(Object sender, EventArgs e)
    {
      SetCustomerStatus();
    }

    private void OpusGlobal_PatientExaminationDateRefreshed(Object sender, EventArgs e)
    {
      SetExaminationDate();
    }

    private void OpusGlobal_PatientBWDateRefreshed(Object sender, EventArgs e)
    {
      SetBWDate();
    }

    private void OpusGlobal_PatientOPGDateRefreshed(Object sender, EventArgs e)
    {
      SetOPGDate();
    }

    private void OpusGlobal_PatientXRayDateRefreshed(Object sender, EventArgs e)
    {
      SetXRayDate();
    }

    private void OpusGlobal_PatientRecallRefreshed(Object sender, EventArgs e)
    {
      SetRecall();
    }

    private void OpusGlobal_OfficesRefreshed(Object sender, EventArgs e)
    {
    }

    /// <summary>
    /// Refills the business selector after OpusGlobal reloads its businesses.
    /// </summary>
    private void OpusGlobal_BusinessesRefreshed(Object sender, EventArgs e)
    {
      try
      {
        FillBusinessSelector();
      }
      catch (Exception exception)
      {
        HandleError(exception);
      }
    }

    /// <summary>
    /// Refills the employee selector after OpusGlobal reloads its employees.
    /// </summary>
    private void OpusGlobal_EmployeesRefreshed(Object sender, EventArgs e)
    {
      try
      {
        // Refresh the employee selector UI
        RefillEmployeeSelector();
      }
      catch (Exception exception)
      {
        HandleError(exception);
      }
    }

    private void OpusGlobal_TeamsRefreshed(Object sender, EventArgs e)
    {
    }

    private void OpusGlobal_EnterprisesRefreshed(Object sender, EventArgs e)
    {
    }

    private void OpusGlobal_ActiveUserRefreshed(Object sender, EventArgs e)
    {
      try
      {
        RefreshActiveUserData();
      }
      catch (Exception exception)
      {
        HandleError(exception);
      }
    }

    /// <summary>
    /// First lets a logged-in Finnish e-prescription controller check for updates.
    /// OpusCustomerChangedEventArgs then redraws only the part named by its change type, and change
    /// types not listed in the switch redraw nothing. Plain EventArgs reloads all the customer
    /// data.
    /// </summary>
    private void OpusGlobal_ActivePatientRefreshed(Object sender, EventArgs e)
    {
      try
      {
        if (_finnishEPrescriptionController != null && _finnishEPrescriptionController.IsLoggedIn)
        {
          _finnishEPrescriptionController.CheckForUpdates();
        }

        if (e is OpusCustomerChangedEventArgs)
        {
          switch (((OpusCustomerChangedEventArgs) e).CustomerChangedType)
          {
            case enumCustomerChangedType.Part1:
              RefreshActiveCustomerData(false, false);
              break;
            case enumCustomerChangedType.HasInvoice:
              SetCustomerHasInvoice();
              break;
            case enumCustomerChangedType.HasWaitingList:
              SetCustomerStatus();
              break;
            case enumCustomerChangedType.FKPatientActor:
              RefreshFKPatientActor();
              break;
          }
        }
        else
        {
          RefreshActiveCustomerData(false, false);
        }
      }
      catch (Exception exception)
      {
        HandleError(exception);
      }
    }

    private void OpusGlobal_ActiveEnterpriseRefreshed(Object sender, EventArgs e)
    {
    }

    private void OpusGlobal_ActiveEmployeeRefreshed(Object sender, EventArgs e)
    {
      // The flag is set before the refresh, so it stays set even when RefreshActiveEmployeeData
      // throws.
      _activeEmployeeWasRefreshed = true;
      try
      {
        RefreshActiveEmployeeData();
      }
      catch (Exception exception)
      {
        HandleError(exception);
      }
    }

    /// <summary>
    /// An employee refresh only changes the economy button state.
    /// </summary>
    private void RefreshActiveEmployeeData()
    {
      ToggleEconomyButton();
    }

    private void OpusGlobal_ActiveTeamRefreshed(Object sender, EventArgs e)
    {
    }

    private void OpusGlobal_ActiveBusinessRefreshed(Object sender, EventArgs e)
    {
      try
      {
        // Reloads the business-dependent data whenever OpusGlobal refreshes the active business.
        RefreshActiveBusinessData();
      }
      catch (Exception exception)
      {
        HandleError(exception);
      }
    }

    private void OpusGlobal_ActiveOfficeRefreshed(Object sender, EventArgs e)
    {
      try
      {
        // Reloads the office-dependent data whenever OpusGlobal refreshes the active office.
        RefreshActiveOfficeData();
      }
      catch (Exception exception)
      {
        HandleError(exception);
      }
    }

    private void OpusGlobal_ActiveRoomRefreshed(Object sender, EventArgs e)
    {
    }

    private void OpusGlobal_ActiveComputerRefreshed(Object sender, EventArgs e)
    {
    }

    /// <summary>
    /// Update a patient's examination date even if the patient isn't the UI's active patient.
    /// </summary>
    /// <returns>True if the update succeeded.</returns>
    private Boolean OpusGlobal_UpdatePatientExaminationDate(Int32 patientID, DateTime examinationDate,
                                                            Boolean setDateToNull)
    {
      try
      {
        // The date is saved through the main web service first. The active patient's local copy is
        // changed only when patientID matches the active customer, followed by a refresh so the UI
        // shows it. updateSucceeded is only returned to the caller.
        var updateSucceeded = OpusGlobal.Instance().MainWebService.UpdateExaminationDate(patientID, examinationDate,
                                                                                         setDateToNull);

        // Update OpusGlobal active patient's value and refresh this UI's value
        if (patientID == OpusGlobal.Instance().ActiveCustomer.ActorID)
        {
          // Clearing is recorded locally as DateTime.MinValue, and the passed date is not used.
          if (setDateToNull)
          {
            ((PatientHandler) OpusGlobal.Instance().ActiveCustomerHandler).Data.ExaminationDate = DateTime.MinValue;
          }
          else
          {
            ((PatientHandler) OpusGlobal.Instance().ActiveCustomerHandler).Data.ExaminationDate = examinationDate;
          }
          OpusGlobal.Instance().RefreshPatientExaminationDate(null);
        }

        return updateSucceeded;
      }
      catch (Exception exception)
      {
        HandleError(exception);
        return false;
      }
    }

    /// <summary>
    /// Update a patient's BW date even if the patient isn't the UI's active patient.
    /// </summary>
    /// <returns>True if the update succeeded.</returns>
    private Boolean OpusGlobal_UpdatePatientBWDate(Int32 patientID, DateTime bwDate, Boolean setDateToNull)
    {
      try
      {
        // Same sequence as the examination date: save through the web service, then change the
        // local copy and refresh only for the active patient.
        var updateSucceeded = OpusGlobal.Instance().MainWebService.UpdateBWDate(patientID, bwDate, setDateToNull);

        // Update OpusGlobal active patient's value and refresh this UI's value
        if (patientID == OpusGlobal.Instance().ActiveCustomer.ActorID)
        {
          // Clearing is stored as DateTime.MinValue, and bwDate is not used.
          if (setDateToNull)
          {
            ((PatientHandler) OpusGlobal.Instance().ActiveCustomerHandler).Data.BWDate = DateTime.MinValue;
          }
          else
          {
            ((PatientHandler) OpusGlobal.Instance().ActiveCustomerHandler).Data.BWDate = bwDate;
          }
          OpusGlobal.Instance().RefreshPatientBWDate(null);
        }

        return updateSucceeded;
      }
      catch (Exception exception)
      {
        HandleError(exception);
        return false;
      }
    }

    /// <summary>
    /// Update a patient's OPG date even if the patient isn't the UI's active patient.
    /// </summary>
    /// <returns>True if the update succeeded.</returns>
    private Boolean OpusGlobal_UpdatePatientOPGDate(Int32 patientID, DateTime opgDate, Boolean setDateToNull)
    {
      try
      {
        // Saves the OPG date through the web service; the local copy and the UI change only when
        // the patient is the active one.
        var updateSucceeded = OpusGlobal.Instance().MainWebService.UpdateOPGDate(patientID, opgDate, setDateToNull);

        // Update OpusGlobal active patient's value and refresh this UI's value
        if (patientID == OpusGlobal.Instance().ActiveCustomer.ActorID)
        {
          // Clearing is stored as DateTime.MinValue, and opgDate is not used.
          if (setDateToNull)
          {
            ((PatientHandler) OpusGlobal.Instance().ActiveCustomerHandler).Data.OPGDate = DateTime.MinValue;
          }
          else
          {
            ((PatientHandler) OpusGlobal.Instance().ActiveCustomerHandler).Data.OPGDate = opgDate;
          }
          OpusGlobal.Instance().RefreshPatientOPGDate(null);
        }

        return updateSucceeded;
      }
      catch (Exception exception)
      {
        HandleError(exception);
        return false;
      }
    }

    /// <summary>
    /// Update a patient's XRay date even if the patient isn't the UI's active patient.
    /// </summary>
    /// <returns>True if the update succeeded.</returns>
    private Boolean OpusGlobal_UpdatePatientXRayDate(Int32 patientID, DateTime xrayDate, Boolean setDateToNull)
    {
      try
      {
        // Saves the X-ray date through the web service; the local copy and the UI change only when
        // the patient is the active one.
        var updateSucceeded = OpusGlobal.Instance().MainWebService.UpdateXRayDate(patientID, xrayDate, setDateToNull);

        // Update OpusGlobal active patient's value and refresh this UI's value
        if (patientID == OpusGlobal.Instance().ActiveCustomer.ActorID)
        {
          // Clearing is stored as DateTime.MinValue, and xrayDate is not used.
          if (setDateToNull)
          {
            ((PatientHandler) OpusGlobal.Instance().ActiveCustomerHandler).Data.XRayDate = DateTime.MinValue;
          }
          else
          {
            ((PatientHandler) OpusGlobal.Instance().ActiveCustomerHandler).Data.XRayDate = xrayDate;
          }
          OpusGlobal.Instance().RefreshPatienXRayDate(null);
        }

        return updateSucceeded;
      }
      catch (Exception exception)
      {
        HandleError(exception);
        return false;
      }
    }

    private Boolean OpusGlobal_CheckActiveUserPassword()
    {
      var bOk = false;
      try
      {
        var globalCheck = new UIMain();
        // Asks UIMain to check the active user's password against ALLPasswords; any exception
        // counts as a failed check.
        bOk = globalCheck.CheckPassword(OpusPWType.ALLPasswords, -1, "-1", -1, "-1");
      }
      catch (Exception exception)
      {
        HandleError(exception);
        bOk = false;
      }
      return bOk;
    }

    /// <summary>
    /// Shows the login form in emergency mode for the given responsible employee. The form is
    /// disposed before its result is read, which is safe because the result was already captured.
    /// Only OK returns true. There is no try/catch here.
    /// </summary>
    private Boolean OpusGlobal_EmergencyLogin(Int32 respEmployee_ID)
    {
      bool bOk = false;

      frmLogin frmLogin = new frmLogin(false, "", "", "", "", "", "", false, false, false);

      frmLogin.emergencyLogin = true;
      frmLogin.EmergencyLogin_respEmployee_ID = respEmployee_ID;
      var res = frmLogin.ShowDialog(this);
      frmLogin.Dispose();

      if (res == DialogResult.OK)
        bOk = true;
      else
        bOk = false;

      return bOk;
    }

    private Boolean OpusGlobal_EmergencyLoginReason(Int32 LID, Int32 PID, Int32 BID, Int32 RID, CustomerHandler customerHandler)
    {
      bool bOk = false;

      try
      {
        // The dialog has no owner, and its DialogResult is read after it closes.
        frmEmergencyLoginReason frmEmergencyLoginReason = new frmEmergencyLoginReason(customerHandler);
        frmEmergencyLoginReason.ShowDialog();
        if (frmEmergencyLoginReason.DialogResult == DialogResult.OK)
        {
          Service service = new Service();
          service.UpdateJournalAlert(LID, PID, BID, RID, frmEmergencyLoginReason.Reason);
          bOk = true;
        }
      }
      catch (Exception exception)
      {
        HandleError(exception);
        bOk = false;
      }

      return bOk;
    }

    /// <summary>
    /// Gets whether or not access to address protected patient data should be granted.
    /// </summary>
    /// <param name="actorID">The actor id of the patient to get access to.</param>
    /// <returns>True if access should be granted.</returns>
    private Boolean OpusGlobal_AddressProtectionLogin(Int32 actorID)
    {
      // Access has three gates in order. Without the permission, an audit record is written, a
      // warning is shown and false is returned with no prompt. With the permission, the user must
      // answer Yes and then pass the active-user password check.
      OpusGlobal objGlobal = OpusGlobal.Instance();

      if (!objGlobal.Permission.HasAccess((Entity)PatientIntention.ProtectedPersons, (Permission)PatientIntentionOperation.AccessSpecialNeeds))
      {
        // Write auditing record when the active employee doesn't have permission to access address protected patient data.
        objGlobal.AuditAddRecord(null,
                                 new OpusAuditEventArgs(objGlobal.ActiveEmployee.ActorID, 
                                                        objGlobal.ActiveBusiness.ActorID, 
                                                        actorID, 
                                                        AuditTable.NonSpecified, 
                                                        0, 
                                                        0, 
                                                        AuditType.information, 
                                                        AuditEvent.AddressProtectedPatientAttempt, 
                                                        AuditSeverity.Category1,
                                                        "PatientID " + actorID + " attempt to open with code 6/7 without access",
                                                        false));
        UserMessage.ShowWarning(Properties.Resources.OpusGlobal_MissingPermissionForAddressProtectionLogin);
        return false;
      }

      DialogResult result = UserMessage.ShowWarningQuestion(this, Properties.Resources.OpusGlobal_AddressProtectionLogin);
      if ( result != DialogResult.Yes)
        return false;

      return OpusGlobal_CheckActiveUserPassword();
    }


    private Boolean OpusGlobal_CheckEmployeePassword(Int32 employeeID)
    {
      var bOk = false;
      try
      {
        var globalCheck = new UIMain();
        // Checks the employee password for the given employee ID; an exception counts as a failed
        // check.
        bOk = globalCheck.CheckPassword(OpusPWType.NBEmployeePassword, employeeID);
      }
      catch (Exception exception)
      {
        HandleError(exception);
        bOk = false;
      }
      return bOk;
    }

    private Boolean OpusGlobal_CheckBusinessPassword(Int32 businessID)
    {
      var bOk = false;
      try
      {
        var globalCheck = new UIMain();
        // Checks the business password for the given business ID; an exception counts as a failed
        // check.
        bOk = globalCheck.CheckPassword(OpusPWType.NBBusinessPassword, businessID);
      }
      catch (Exception exception)
      {
        HandleError(exception);
        bOk = false;
      }
      return bOk;
    }

    /// <summary>
    /// Inserts one dental record through a new UIDental. On error it returns null, so a caller must
    /// treat null as a failure.
    /// </summary>
    private DataSet InsertDentalRecord(object sender, OpusRecordEventArgs e)
    {
      try
      {
        UIDental objUIDental = new UIDental();
        return objUIDental.InsertRecord(e.ObjRecord);
      }
      catch (Exception eError)
      {
        HandleError(eError);
        return null;
      }
    }

    /// <summary>
    /// Inserts several dental records. On error it returns 0, so a caller cannot tell a failure
    /// from nothing inserted.
    /// </summary>
    private Int32 InsertDentalRecords(object sender, OpusRecordEventArgs e)
    {
      try
      {
        UIDental objUIDental = new UIDental();
        return objUIDental.InsertRecords(e.ObjRecords);
      }
      catch (Exception eError)
      {
        HandleError(eError);
        return 0;
      }
    }

    /// <summary>
    /// Passes the search fields from the event args straight to OpenSearch and returns its result.
    /// </summary>
    private CustomerSearchResult OpusGlobal_OpenSearch(Object sender, OpusSearchEventArgs e)
    {
      return OpenSearch(e.TypeOfActor, e.ActivateMode, e.ChangeSearch, e.SearchField, e.SearchTerm, e.SearchType);
    }

    /// <summary>
    /// Passes the actor type, activation mode and search-change flag to OpenNatRegSearch; the other
    /// search fields are not used.
    /// </summary>
    private NatRegSearchResult OpusGlobal_OpenNatRegSearch(Object sender, OpusSearchEventArgs e)
    {
      return OpenNatRegSearch(e.TypeOfActor, e.ActivateMode, e.ChangeSearch);
    }

    /// <summary>
    /// The key data in the event is ignored; the employee archive always opens the same way.
    /// </summary>
    private void OpusGlobal_OpenEmployeeArchive(Object sender, KeyEventArgs e)
    {
      OpenEmployeeArchive();
    }

    private void OpusGlobal_OpenArchiveList(Object sender, EventArgs e)
    {
      // Opens the archive list with both options fixed to false.
      OpenArchiveList(false, false);
    }

    private void OpusGlobal_OpenCustomerFormByID(object sender, OpusActorEventArgs e)
    {
      try
      {
        // Passes the actor, activation mode, customer number flag, business and employee from the
        // event to OpenCustomerFormByID.
        OpenCustomerFormByID(e.ActorID, e.TypeOfActor, e.ActivationMode, e.SetCustomerNo, e.BusinessID, e.EmployeeID);
      }
      catch (Exception exception)
      {
        HandleError(exception);
      }
    }

    private void OpusGlobal_OpenWaitingListPatient(Object sender, OpusFormEventArgs e)
    {
      try
      {
        // Opens the waiting list in dialog or non-dialog mode, as the event asks.
        OpenWaitingList(e.DisplayDialog);
      }
      catch (Exception exception)
      {
        HandleError(exception);
      }
    }

    private DataSet OpusGlobal_OpenBookRecall(Object sender, OpusBookRecallFormEventArgs e)
    {
      try
      {
        // Passes the recall booking options through to OpenBookRecall. On error it returns null,
        // so a caller must handle a missing DataSet.
        return OpenBookRecall(e.ParentForm, e.DtmBookFrom, e.DtmBookTo, e.DS, e.RecallOtherEmployee,
                              e.OverrideBookingModel, e.SendToUnverifiedGuardians);
      }
      catch (Exception exception)
      {
        HandleError(exception);
        return null;
      }
    }

    #endregion

    #endregion
  }
}
