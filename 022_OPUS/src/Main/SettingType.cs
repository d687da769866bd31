using System;

namespace OPUS.Main
{
    /// <summary>
    /// Values are sparse and persisted as numbers, so a new scope needs an unused number and
    /// existing ones must not change.
    /// </summary>
    [Serializable]
    public enum SettingType
    {
        None = 0,
        Application = 1,
        User = 5,
        GroupEconomic = 10,
        Employee = 11,
        // 007's frmEndreJrBel reads setting 9000/21 (OtherSettings.UseSpecializedReferencePrice, ticked per employee in 032's
        // frmEmployee) for the journal row's provider, the employee's actor, under this name.
        WorkStation = Employee,
        Team = 12,
        Business = 13,
        // 007's UpgradeSupport reads a clinic setting: the clinic is the business.
        Clinic = Business,
        // 032's frmMaterials reads setting 216 ("Which data on Materials you want to edit/use") under this name; 070's
        // OpusDBPredef seeds it with setting type 13, the business.
        FieldDisplayControl = Business,
        // 055's CallingSettings reads the recall notice setting of the owner it names, the active business.
        OwnerSetting = Business,
        // 055's recall settings window saves that same owner's setting under this name.
        Valueless = OwnerSetting,
        // 070's OpusConvert.Converts6046To6065 saves setting 157 ("Last DentalRecord ID exported to external eco") of each company under
        // this name; 070 seeds that setting with setting type 13, the business.
        Text = Business,
        Enterprise = 14,
        EmployeeBusiness = 15,
        GroupLocation = 20,
        Computer = 21,
        // 056's Gradient item saves the gradient theme (10000/2, which 070 seeds with setting type 21) under this name.
        BackColorFromFormSettings = Computer,
        Room = 22,
        Office = 23,
        UserComputer = 25,
        // Setting numbers that 070's upgrade steps (OpusUpdate.Updates1997To2070) register in table Setting under this enum's name; no other code gives them a value (no seed row
        // names them): theirs are new, after the highest Setting ID the seed and 070's SettingNumbers take (544).
        SpinningPic = 545,
        TimeLogType = 546,
        UseCheckConnectionThread = 547,
        PrintIDLabelAfterSave = 548,
        InvoiceComponentCheck = 549,
        UsePEMessage = 550,
        OPUS7rpt1401TextDays = 551,
        // 067's OPUSPrinterSettings: a partner computer's print settings for non-local printers (a negative owner).
        // No other code gives it a value: new, the next unused number.
        PartnerNonLocalPrinters = 26,
        // 067's LoadComboBox reads its quick-plan list defaults at these scopes: the employee's, the office's, and the
        // employee's at the active business (the two-owner read), i.e. Employee/Office/EmployeeBusiness under other names.
        EmployeeQuickPlanTreatmentList = Employee,
        OfficeQuickPlanTreatmentList = Office,
        BusinessQuickPlanTreatmentList = EmployeeBusiness,
        EmployeeQuickPlanBookingModelList = Employee,
        OfficeQuickPlanBookingModelList = Office,
        BusinessQuickPlanBookingModelList = EmployeeBusiness,
        EmployeeQuickPlanPreblockModelList = Employee,
        OfficeQuickPlanPreblockModelList = Office,
        BusinessQuickPlanPreblockModelList = EmployeeBusiness,
        // LoadComboBox's plain quick-plan list: read at the setting's own scope, never sent; new, the next unused number.
        QuickPlanTreatmentList = 27,
        // 055's frmBooking reads setting 8002/1 (the price list) under this name; 070's OpusDBPredef seeds it with
        // setting type 10.
        StandardOption = GroupEconomic,
        // 055's frmPrintRecallCard reads its recall card settings at this scope: 070 seeds them (group 13000) with
        // setting type 5, and the form saves them with the owner-less SaveSetting, which writes at the seeded type.
        Global = User,
        // 007's frmJrLinje (a VB file) reads the same scope under Global_, VB's name for its keyword Global.
        Global_ = Global,
        // 007's frmJrLinje saves material rows with setting 216 read under this name, as frmMaterials reads it (FieldDisplayControl).
        RdbString = FieldDisplayControl,
        // 055's SchedulerUI.NewPreblock reads the standard preblock length settings (3000/44, 45) at the employee's scope:
        // 070 seeds them with setting type 11.
        UserSetting = Employee,
        // 007's frmJrLinje reads settings 215 (the material order) and 216 (the material columns) under these names;
        // 070's OpusDBPredef seeds both with setting type 13, the business.
        System = Business,
        GeneralTreatmentSettingsOfTypeString = Business,
        // 032's EnterpriseUI reads and saves the enterprise card's list defaults (groups 8001-8005, which 070 seeds as
        // economic-group settings, type 10) for the enterprise under this name: the enterprise's scope.
        Setting = Enterprise,
        // 007's turnover window (frmOmsetn) reads and saves the SIE path and program (9000/13, 9000/14) per computer under
        // these names, which frmCfgAccLink reads with setting type 21, the computer.
        Client_Computer = Computer,
        ComputerSetting = Computer,
        SieProgram = Computer,
        Path = Computer
    }
}
