/*
 * Holds the settings of one settings group in a Hashtable keyed by each setting's numeric code,
 * and gives typed access to them through one indexer per settings enum. Add stores a Setting under
 * its SettingCode as a boxed int and makes this group its Parent. Each enum indexer first asks its
 * Check function whether that enum value is admitted, then casts it to int and reads or writes
 * through the int indexer, which throws when the code is absent. HasChanges and AcceptChanges read
 * and clear the Modified flag of every Setting held, so a caller saves when HasChanges is true and
 * then calls AcceptChanges.
 */
using System;
using System.Collections;
using System.Data.OleDb;
using OPUS.Main;

namespace OPUS.General
{
	/// <summary>
	/// Keys are boxed ints and values are Setting objects. The typed indexers and Add keep to that,
	/// but the inherited Hashtable members such as Add(object, object) accept any key and value.
	/// Entries put in through them are missed by the int indexer unless the key is a boxed int.
	/// </summary>
	public class GroupSetting : Hashtable
	{
    /// <summary>
    /// Stored for callers only; no method here reads it or compares it with the GroupCode of the
    /// settings it holds.
    /// </summary>
    private int _groupCode;
    /// <summary>
    /// Stored for callers only, like the group code; until set it holds the enum's zero value.
    /// </summary>
    private SettingType _settingType;

    #region constructors
    /// <summary>
    /// Starts empty with group code 0; settings are put in through Add.
    /// </summary>
    public GroupSetting()
    {
      _groupCode = 0;
    }
    #endregion constructors

    #region properties
    public int GroupCode
    {
      set {_groupCode = value; }
      get {return _groupCode;}
    }
    public SettingType SettingType
    {
      set {_settingType = value; }
      get {return _settingType;}
    }
    #endregion properties

    #region indexers
    /// <summary>
    /// Hides Hashtable's object indexer for int keys: a missing code throws
    /// ArgumentOutOfRangeException instead of returning null, so an absent setting can't pass as a
    /// null one. The setter stores or replaces the entry directly and, unlike Add, does not set the
    /// Setting's Parent.
    /// </summary>
    public new Setting this[int key]
    {
	    get 
        {
          Setting setting = null;
          if (ContainsKey(key))
          {
            setting = (Setting) base[key];
          }
          else
          {
            throw new ArgumentOutOfRangeException();
          }
          return setting;
        }
	    set { base[key] = value; }
    }
    /// <summary>
    /// Planner settings: CheckPlannerSetting must admit the value, else
    /// ArgumentOutOfRangeException. The value is then cast to int because Add keys entries by boxed
    /// int, and a boxed enum never equals a boxed int even when the numbers agree. An admitted
    /// value whose code was never added still throws from the int indexer.
    /// </summary>
    public Setting this[PlannerSettings plannerSetting]
    {
      get 
      { 
        if (CheckPlannerSetting(plannerSetting))
          return this[(int) plannerSetting]; 
        else
          throw new ArgumentOutOfRangeException();
      }
      set 
      {
        if (CheckPlannerSetting(plannerSetting))
          this[(int) plannerSetting] = value; 
        else
          throw new ArgumentOutOfRangeException();
      }
    }
    /// <summary>
    /// Record settings, looked up the same way: the check rejects None and any value not listed in
    /// CheckRecordSetting, for reading and for writing alike.
    /// </summary>
    public Setting this[RecordSettings recordSetting]
    {
      get 
      { 
        if (CheckRecordSetting(recordSetting))
          return this[(int) recordSetting]; 
        else
          throw new ArgumentOutOfRangeException();
      }
      set 
      {
        if (CheckRecordSetting(recordSetting))
          this[(int) recordSetting] = value; 
        else
          throw new ArgumentOutOfRangeException();
      }
    }
    /// <summary>
    /// Other settings, with the same two failure points: not admitted by CheckOtherSetting, or
    /// admitted but never added to this group.
    /// </summary>
    public Setting this[OtherSettings otherSetting]
    {
      get 
      { 
        if (CheckOtherSetting(otherSetting))
          return this[(int) otherSetting]; 
        else
          throw new ArgumentOutOfRangeException();
      }
      set 
      {
        if (CheckOtherSetting(otherSetting))
          this[(int) otherSetting] = value; 
        else
          throw new ArgumentOutOfRangeException();
      }
    }
    /// <summary>
    /// GUI settings: CheckGeneralGUISetting admits just two values, so every other
    /// GeneralGUISettings value throws here even if a Setting with that code was added.
    /// </summary>
    public Setting this[GeneralGUISettings generalGUISetting]
    {
      get 
      { 
        if (CheckGeneralGUISetting(generalGUISetting))
          return this[(int) generalGUISetting]; 
        else
          throw new ArgumentOutOfRangeException();
      }
      set 
      {
        if (CheckGeneralGUISetting(generalGUISetting))
          this[(int) generalGUISetting] = value; 
        else
          throw new ArgumentOutOfRangeException();
      }
    }
    /// <summary>
    /// Computer settings: apart from the listed values, CheckComputerSetting admits any number from
    /// 1 to 24. A value cast from a number in that range therefore passes the check and fails only
    /// if the code is absent.
    /// </summary>
    public Setting this[ComputerSettings computerSetting]
    {
      get 
      { 
        if (CheckComputerSetting(computerSetting))
          return this[(int) computerSetting]; 
        else
          throw new ArgumentOutOfRangeException();
      }
      set 
      {
        if (CheckComputerSetting(computerSetting))
          this[(int) computerSetting] = value; 
        else
          throw new ArgumentOutOfRangeException();
      }
    }
    // new: 007's frm_KjOrtBehAvtale reads and writes a computer setting of the group under these names: the indexer's.
    public Setting SettingArray(ComputerSettings computerSetting) { return this[computerSetting]; }
    /// <summary>
    /// Same result as SettingArray: both go through the computer-setting indexer's getter and throw
    /// ArgumentOutOfRangeException in the same cases; neither offers a setter.
    /// </summary>
    public Setting SettingObject(ComputerSettings computerSetting) { return this[computerSetting]; }
    /// <summary>
    /// Parod settings: the check admits the listed values plus any number from 1 to 38, so this
    /// setter can store codes that no case in the check names.
    /// </summary>
    public Setting this[ParodSettings parodSetting]
    {
      get 
      { 
        if (CheckParodSetting(parodSetting))
          return this[(int) parodSetting]; 
        else
          throw new ArgumentOutOfRangeException();
      }
      set 
      {
        if (CheckParodSetting(parodSetting))
          this[(int) parodSetting] = value; 
        else
          throw new ArgumentOutOfRangeException();
      }
    }
    #endregion indexers

    #region check funcs
    /// <summary>
    /// Decides which ParodSettings values the indexer accepts. None is rejected and listed values
    /// pass. A value cast from 39 reaches default and fails, while any number from 1 to 38 that no
    /// case names reaches default and passes.
    /// </summary>
    bool CheckParodSetting(ParodSettings parodSetting) 
    {
      bool isValid = false;
      switch (parodSetting) 
      {
        case ParodSettings.None:
          isValid = false;
          break;
        case ParodSettings.Port:
        case ParodSettings.Number:
        case ParodSettings.ComPayHospital:
        case ParodSettings.ComPayHospital_MinAgePensionists:
        case ParodSettings.ComPayHospital_MaxAgePensionists:
        case ParodSettings.ComPayHospital_MaxAgeChild:
        case ParodSettings.ComPayHospital_AdultPrice:
        case ParodSettings.ComPayHospital_PensionistPrice:
        case ParodSettings.ComPayHospital_ChildPrice:
        case ParodSettings.ComPayClinic:
        case ParodSettings.ComPayClinic_MinAgePensionists:
        case ParodSettings.ComPayClinic_MaxAgePensionists:
        case ParodSettings.ComPayClinic_MaxAgeChild:
        case ParodSettings.ComPayClinic_AdultPrice:
        case ParodSettings.ComPayClinic_PensionistPrice:
        case ParodSettings.ComPayClinic_ChildPrice:
        case ParodSettings.EHealthType:
        case ParodSettings.EHealthUrlReceipts:
        case ParodSettings.EHealthUrlPatientSSN:
        case ParodSettings.EHealthUrlUdgers:
        case ParodSettings.ECardSeparatePostax:
        case ParodSettings.ECardPostaxFile:
        case ParodSettings.ECardDeleteUsedPhysicalFiles:
        case ParodSettings.WriteProcedureCodeOnEHealthStatement:
        case ParodSettings.Name:
        case ParodSettings.EHealthUrlAppointments:
        case ParodSettings.opParodType:
        case ParodSettings.DoInv:
        case ParodSettings.KeyboardFilter:
        case ParodSettings.ShowSpeech:
        case ParodSettings.opShowTextOptions:
        case ParodSettings.opParodLikePlot:
        case ParodSettings.opBleedingLetter:
        case ParodSettings.opAcceptBleedingOnFourthAction:
        case ParodSettings.eToothNumberingSystem:
          isValid = true;
          break;
        default :
          // The bounds are fixed numbers, not derived from the enum, so a code above 38 passes
          // only if it has its own case above.
          isValid = ((int) parodSetting >= 1 && (int) parodSetting <= 38);
          break;
        }

      return isValid;
    }
    /// <summary>
    /// Same scheme as the Parod check, with a fallback range of 1 to 24: None fails, listed values
    /// pass, and an unnamed number passes only inside that range.
    /// </summary>
    bool CheckComputerSetting(ComputerSettings computerSetting) 
    {
      bool isValid = false;
      switch (computerSetting)
      {
        case ComputerSettings.None:
          isValid = false;
          break;
        case ComputerSettings.AutomateFunctions:
        case ComputerSettings.PhxAPSize:
        case ComputerSettings.ConnectPhoenix2Opus:
        case ComputerSettings.ReportResultToConsole:
        case ComputerSettings.MailServer:
        case ComputerSettings.MailServerPort:
        case ComputerSettings.MailServerEnableSSL:
        case ComputerSettings.MailUserName:
        case ComputerSettings.MailSender:
        case ComputerSettings.MailUserPassword:
        case ComputerSettings.Culture:
        case ComputerSettings.SendToPrintServer:
        case ComputerSettings.ShowPatientOPTemplate:
        case ComputerSettings.TechnicalAssessment:
        case ComputerSettings.CountryCode:
        case ComputerSettings.BarCodeNetbookEcoPhysicalColumn:
        case ComputerSettings.BarCodeNetbookEcoLogicalColumn:
        case ComputerSettings.BarCodeSessionEcoLogicalColumn:
        case ComputerSettings.AutoChooseVIPTreatments:
        case ComputerSettings.AutomateProcedureCodes:
        case ComputerSettings.SendBasedOnTypePatientEHealth:
        case ComputerSettings.SendDiagnosesToEHealth:
          isValid = true;
          break;
        default :
          // Example: a value cast from 20 passes here whether or not a case names it, while one
          // cast from 25 fails unless one of the cases names it.
          isValid = ((int) computerSetting >= 1 && (int) computerSetting <= 24);
          break;
      }

      return isValid;
    }
    /// <summary>
    /// Strict check with no fallback range: only ShowCboEmployeeWithColours and GradientBackgrounds
    /// pass; None and every other value, named in the enum or not, fail.
    /// </summary>
    bool CheckGeneralGUISetting(GeneralGUISettings generalGUISetting) 
    {
      bool isValid = false;
      switch (generalGUISetting)
      {
        case GeneralGUISettings.None:
          isValid = false;
          break;
        case GeneralGUISettings.ShowCboEmployeeWithColours:
          isValid = true;
          break;
        case GeneralGUISettings.GradientBackgrounds:
          isValid = true;
          break;
        default :
          isValid = false;
          break;
      }

      return isValid;
    }
    /// <summary>
    /// Strict check: only the values named in the cases pass, and None and every other value fail,
    /// with no numeric fallback. A new planner setting can't be reached through the indexer until
    /// it gets a case here.
    /// </summary>
    bool CheckPlannerSetting(PlannerSettings plannerSetting)
    {
      bool isValid = false;
      switch (plannerSetting)
      {
        case PlannerSettings.None:
          isValid = false;
          break;
        case PlannerSettings.StartTime:
        case PlannerSettings.EndTime:
        case PlannerSettings.ShowNumberOfDays:
        case PlannerSettings.LastPlanner:
        case PlannerSettings.BookingFontBold:
        case PlannerSettings.BookingFontItalic:
        case PlannerSettings.BookingFontName:
        case PlannerSettings.BookingFontSize:
        case PlannerSettings.DisplayPatientNumberInBooking:
        case PlannerSettings.DisplayDateOfBirthInBooking:
        case PlannerSettings.DisplayEmployeeNumberInBooking:
        case PlannerSettings.DisplayOrderOfPatientNameInBooking:
        case PlannerSettings.DisplayOrderOfPatientNumberInBooking:
        case PlannerSettings.DisplayOrderOfDateOfBirthInBooking:
        case PlannerSettings.DisplayOrderOfEmployeeNumberInBooking:
        case PlannerSettings.RecordEntryForMovedAppmt:
        case PlannerSettings.RecordFeeWhenMovingAppmt:
        case PlannerSettings.ShowMovedAppmt:
        case PlannerSettings.ShowOralHealthGroupColours:
        case PlannerSettings.WarningIfAppmtIsOutsideOfPresentView:
        case PlannerSettings.MaxNoOfPatientAtSameAppmt:
        case PlannerSettings.AppBackgroundColour:
        case PlannerSettings.BookingShowPrideAndOtherBookings:
        case PlannerSettings.BookingShowTreatments:
        case PlannerSettings.WorkingHourAcceptRecall:
        case PlannerSettings.DaysToDisplayOnWeekButton:
        case PlannerSettings.ActivateProvider:
        case PlannerSettings.AutomaticallyActivate:
        case PlannerSettings.DisplayTimeline:
        case PlannerSettings.MaxNoOfBookingsToProvider:
        case PlannerSettings.ShowWeekButton:
        case PlannerSettings.ShowPersonalBookings:
        case PlannerSettings.ShowIcons:
        case PlannerSettings.AddToWaitinglistAtCancel:
        case PlannerSettings.GreyMark:
        case PlannerSettings.TodaysPatients:
        case PlannerSettings.UpdateSchedulerWhenActivated:
        case PlannerSettings.ShowOnlyPersonalAppointmentTexts:
        case PlannerSettings.Callcenterfunction:
        case PlannerSettings.DisplayClinicInBooking:
          isValid = true;
          break;
        case PlannerSettings.AutomaticallyUpdateScheduler:
          isValid = true;
          break;
        case PlannerSettings.AutomaticallyUpdateSchedulerInterval:
          isValid = true;
          break;
        case PlannerSettings.PlannerEmployeePrintingDate:
        case PlannerSettings.AutomaticAssignEmployeeResource:
        case PlannerSettings.CreateBookingOnEmployeeWithNextPartsId:
        case PlannerSettings.PlannerDoubleClickAppointment_JournalFields11:
        case PlannerSettings.BookingModeProvider:
        case PlannerSettings.DoNotShadeOthersWorkingHours:
        case PlannerSettings.PlannerIsGroupPlanner:
        case PlannerSettings.RespByWorkingHours:
        case PlannerSettings.CheckWorkingPeriod:
        case PlannerSettings.OtherDentistFreeTime:
        case PlannerSettings.MaxStart:
        case PlannerSettings.MinEnd:
        case PlannerSettings.PlannerSettUseBusiness:
        case PlannerSettings.boolSchedulerChangeView:
        case PlannerSettings.boolInitiateSchedulerBookingTextField:
        case PlannerSettings.StandardBusinessIsSelectedResource:
        case PlannerSettings.boolPreSetEmployeeFromCalcWorkHours:
        case PlannerSettings.DELETE_BOOKING_CROSS_EMPLOYEES:
          isValid = true;
          break;
        default:
          isValid = false;
          break;
      }
      
      return isValid;
    }
    /// <summary>
    /// Strict check like the planner one: named values pass, None and everything else fail. Adding
    /// a value to RecordSettings alone is not enough; it needs a case here before the indexer will
    /// read or write it.
    /// </summary>
    bool CheckRecordSetting(RecordSettings recordSetting)
    {
      bool isValid = false;
      switch (recordSetting) 
      {
        case RecordSettings.None:
          isValid =false;
          break;
        case RecordSettings.InvoicePath:
        case RecordSettings.CashExpression:
        case RecordSettings.CardExpression:
        case RecordSettings.CheckExpression:
        case RecordSettings.BnkExpression:
        case RecordSettings.HPCredExpression:
        case RecordSettings.InsCredExpression:
        case RecordSettings.NoFeeExpression:
        case RecordSettings.DebitGroupSex:
        case RecordSettings.CreditGroupSex:
        case RecordSettings.CashGroupSex:
        case RecordSettings.CheckGroupSex:
        case RecordSettings.CardGroupSex:
        case RecordSettings.DebitGroupInsurance:
        case RecordSettings.CreditGroupInsurance:
        case RecordSettings.CashGroupInsurance:
        case RecordSettings.CheckGroupInsurance:
        case RecordSettings.CardGroupInsurance:
        case RecordSettings.BkKu:
        case RecordSettings.BkFo:
        case RecordSettings.FormatDateExp:
        case RecordSettings.FormatNumExp:
        case RecordSettings.AutomaticCalculateFee:
        case RecordSettings.AddInvoiceFeeInsteadOfOverwrite:
        case RecordSettings.HideDATEntryButton:
        case RecordSettings.AcceptOfPayDateAfterToday:
        case RecordSettings.DisplaySchoolTitleInPatientSearch:
        case RecordSettings.DisplayTooltips:
        case RecordSettings.ShowAgeDlgLog:
        case RecordSettings.ShowFeeDlgLog:
        case RecordSettings.ShowBlockLog:
        case RecordSettings.MaxWarningDlgLog:
        case RecordSettings.CreateStateSenCap:
        case RecordSettings.CreateProcCode:
        case RecordSettings.ShowYearlyTreatment:
        case RecordSettings.ShowEmptyYTInvoices:
        case RecordSettings.ActivateInsurancePayeeWithSchool:
        // The journal's settings (group 5000) that 007 reads (Journal, frmOpJour, frmKelaRpt, FKassen): admitted, else
        // each read throws.
        case RecordSettings.rsFKUtskrift:
        case RecordSettings.DocAlertNyJrLn:
        case RecordSettings.ShowDocLineSepWin:
        case RecordSettings.Soskenmoderarsjon:
        case RecordSettings.SpecialistMode:
        case RecordSettings.ExtendedTooth:
        case RecordSettings.UseCaseCariesJournal:
        case RecordSettings.NewGraphics:
        case RecordSettings.kelaPrintReport:
        case RecordSettings.ConsideredUnexaminedUnregisteredAuto:
        case RecordSettings.ConsideredUnexaminedNotRegisteredAuto:
        case RecordSettings.ConsideredUnexaminedEntirelyAuto:
        case RecordSettings.ConsideredUnexaminedRegisteredAuto:
        case RecordSettings.AutoHygiene:
        case RecordSettings.WarningHealthMissing:
        case RecordSettings.EasyTraumeType:
        case RecordSettings.TraumeUsesLHPR:
        case RecordSettings.WarningRevisionNotUpdated:
        case RecordSettings.WarningActivePatientProvider:
        case RecordSettings.CreateToothAutomatically:
        case RecordSettings.AutoInStatus:
        case RecordSettings.UseNewGraphicCalculation:
        case RecordSettings.UseICD10Diagnoses:
        case RecordSettings.NotAllowPassThroughInvalidAction:
        case RecordSettings.Perio:
        case RecordSettings.AutoUpdateFromSIO:
        case RecordSettings.CompareWithSIOAndSuggest:
        case RecordSettings.XrayWarning:
        case RecordSettings.XrayWeeks:
        case RecordSettings.DefaultPdf:
        case RecordSettings.ShowNoRecallAlert:
          isValid = true;
          break;
        default:
          isValid = false;
          break;
      }
      return isValid;
    }
    /// <summary>
    /// Strict check for OtherSettings: only the named cases pass, and None or any unlisted value
    /// fails, so both the getter and the setter of that indexer throw for them.
    /// </summary>
    bool CheckOtherSetting(OtherSettings otherSetting) 
    {
      bool isValid = false;
      switch (otherSetting) 
      {
        case OtherSettings.None:
          isValid = false;
          break;
        case OtherSettings.ShowAgePatient:
        case OtherSettings.WordprocessorPath:
        case OtherSettings.AutomaticCenturyPatient:
        case OtherSettings.ShowVATRecordTexts:
        case OtherSettings.UseStrongPassword:
        case OtherSettings.StrongPasswordExpiresMonth:
        case OtherSettings.UseStrongPasswordExpires:
        case OtherSettings.UseInactiveUserExpires:
        case OtherSettings.InactiveUserExpiresMinutes:
        case OtherSettings.AccountingTransFileFolder:
        case OtherSettings.AccountingProgramPath:
        case OtherSettings.AccountingFileExportFolder:
        case OtherSettings.PrintPatientInvoice:
        case OtherSettings.UseMaxFailedLogins:
        case OtherSettings.MaxFailedLogins:
        case OtherSettings.UseShortestPeriodPasswordChange:
        case OtherSettings.ShortestPeriodPasswordChange:
        case OtherSettings.UsePKILogin:
        case OtherSettings.LastJournalRowSentToSkapa:
        case OtherSettings.RemittanceShownColumns:
        case OtherSettings.frm_StatusSokShownColumns:
        case OtherSettings.NextTimeToRunAutomaticAgressoExport:
        case OtherSettings.frmEconomicScedularStatisticsShownColumns:
        case OtherSettings.FormAppointmentsShownColumns:
        case OtherSettings.NextTimeToRunAutomaticEcoExport:
        case OtherSettings.frmPaymentViewSettings:
          isValid = true;
          break;
        default:
          isValid = false;
          break;
      }
      return isValid;
    }
    #endregion check funcs

    /// <summary>
    /// Keys the setting by its SettingCode widened to int, matching the int the enum indexers
    /// produce, and sets Parent first so the setting points to this group. Hashtable.Add throws
    /// ArgumentException when that code is already present, so a group can't hold two settings with
    /// one code.
    /// </summary>
    public void Add(Setting setting)
    {
      setting.Parent = this;
      this.Add((int)setting.SettingCode, setting);
    }
    
    /// <summary>
    /// Returns true as soon as one held Setting has Modified set and stops looking; an empty group
    /// gives false.
    /// </summary>
    public bool HasChanges()
    {
      bool hasChanged = false;

      foreach (Setting setting in this.Values) 
      {
        if (setting.Modified) 
        {
          hasChanged = true;
          break;
        }
      }

      return hasChanged;
    }

    /// <summary>
    /// Clears Modified on every held Setting and leaves the DataRows and their stored text as they
    /// are. A later HasChanges returns false until some Value setter changes a value again.
    /// </summary>
    public void AcceptChanges() 
    {
      foreach (Setting setting in this.Values)
      {
        setting.Modified = false;
      }
    }
	}
}
