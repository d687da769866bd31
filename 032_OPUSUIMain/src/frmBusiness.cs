/*
 * Declares the fields of the frmBusiness form, which derives from frmMainActor: Windows Forms
 * controls, two file and folder dialogs, a component container and one licence flag. Nothing is
 * created, placed, laid out or wired to events in these lines, so every reference field starts as
 * null and the flag as false. Access differs per field. Private fields are reachable only inside
 * frmBusiness, while internal and public ones can be reached from any code in the assembly,
 * because the class itself is internal. Many text boxes and check boxes come in pairs whose names
 * differ only by an _E suffix, but no code here links the two members of a pair.
 */
using System.Windows.Forms;
using OPUS.UI.General;

namespace OPUS.UI.Main
{
    internal partial class frmBusiness : frmMainActor
    {
        #region Controls

        /// <summary>
        /// Private, unlike the public check box declared right after it, so code outside the class
        /// can reach chkUseEKelaWarnings but not this label.
        /// </summary>
        private OpusLabel lblUseEKelaWarnings;
        public OpusCheckBox chkUseEKelaWarnings;
        public OpusTextBox txtMunterClinicId;
        public OpusLabel lblMunterClinicId;
        public OpusComboBox cboSmsSupplier;
        public OpusLabel lblLinkMobilityServiceId;
        public OpusTextBox txtLinkMobilityUserName;
        public OpusLabel lblLinkMobilityUserName;
        public OpusTextBox txtLinkMobilityServiceId;
        public OpusTextBox txtLinkMobilityPassword;
        public OpusLabel lblLinkMobilityPassword;
        public OpusPanel pnlSmsLinkMobility;
        public OpusLabel lblSmsSupplier;
        private OpusGroupBox grpChildAllowance;
        public OpusTextBox txtChildAllowance;
        private OpusLabel lblChildAllowance;
        public OpusGroupBox grpKelaIdFinland;
        public OpusTextBox txtKelaId;
        public OpusLabel lblKelaId;
        private OpusGroupBox grpCardType;
        public OpusRadioButton optCreditCard;
        public OpusRadioButton optDebitCard;
        private OpusLabel lblDefaultCardPayment;
        private OpusPanel pnlMiscFunctions;
        public OpusButton cmdPanelServices;
        /// <summary>
        /// IContainer comes from System.ComponentModel, and the usual Container implementation
        /// disposes every component added to it when it is disposed itself; this declaration leaves
        /// the field null.
        /// </summary>
        private System.ComponentModel.IContainer components;
        public OpusPanel panelServices;
        public OpusLabel lblHerID;
        /// <summary>
        /// The field has the same name as its type, ctrlBusinessServices, which C# allows; inside
        /// this class the bare name can mean either, and the compiler picks the type only where no
        /// member fits.
        /// </summary>
        private ctrlBusinessServices ctrlBusinessServices;
        public OpusGroupBox grpDimension;
        public OpusLabel lblBellarenCostCenter;
        public OpusTextBox txtBellarenCostCenter;
        public OpusLabel lblDimensionCostCenter;
        public OpusComboBox cboDimensionCostCenter;
        public OpusLabel lblSubunitNumber;
        public OpusTextBox txtSubunitNumber;
        public OpusGroupBox grpSignatureDevice;
        public OpusComboBox cboSignatureDevice;
        public OpusLabel lblSignatureDevice;
        public OpusCheckBox chkAutogenHygien;
        public OpusTextBox txtAutogenAmount;
        public OpusTextBox txtAutogenProductNo;
        public OpusLabel lblAutogenAmount;
        public OpusLabel lblAutogenProductNo;
        public OpusCheckBox chkSFM;
        public OpusTextBox txtOrgNrHealthID;
        public OpusLabel lblOrgNrHealthID;
        public OpusCheckBox chkPaymentReject;
        /// <summary>
        /// Its type is OpusDateTimePickerNullable, unlike dtpExportInvoiceDate further down, which
        /// is a plain OpusDateTimePicker.
        /// </summary>
        public OpusDateTimePickerNullable dtpPaymentRejectDate;
        public OpusComboBox cboEmployee;
        public OpusGroupBox grpSMS;
        public OpusButton cmdSMSTool;
        public OpusCheckBox chkSMS;
        /// <summary>
        /// Windows Forms LinkLabel rather than an Opus control; it raises LinkClicked when its link
        /// text is clicked, and lblOrderCertificate below has the same type.
        /// </summary>
        public LinkLabel linkSMSInfo;
        public OpusLabel lblSMSInfo;
        public OpusTextBox txtSenderID;
        public OpusLabel lblSenderID;
        public OpusButton cmdEnterprise;
        public OpusComboBox cboEnterprise;
        public OpusButton cmdPanelEconomy;
        public OpusButton cmdPanel2;
        public OpusPanel panelEconomy;
        /// <summary>
        /// In this block most captions are private while their text boxes are public, so outside
        /// code can read and set the values but not the labels; lblOCRID is the public exception.
        /// </summary>
        private OpusLabel lblDaysToDue;
        public OpusTextBox txtDaysToDue;
        public OpusTextBox txtDaysDueToReminder1;
        public OpusTextBox txtDaysDueToReminder2;
        private OpusLabel lblDaysDueToReminder2;
        private OpusLabel lblDaysDueToReminder1;
        public OpusTextBox txtDaysBeforeInterest;
        public OpusTextBox txtMinInterestFee;
        public OpusTextBox txtDeptRecoveryFee;
        public OpusTextBox txtInvoiceFee;
        public OpusTextBox txtDaysReminder;
        public OpusTextBox txtDaysToDeptRecovery;
        public OpusTextBox txtInterestRate;
        public OpusTextBox txtReminderFee;
        private OpusLabel lblReminderFee2;
        private OpusLabel lblMinLoss;
        private OpusLabel lbleKelaAmount;
        private OpusLabel lblDaysBeforeInterest;
        private OpusLabel lblMinInterestFee;
        private OpusLabel lblInterestRate;
        private OpusLabel lblDeptRecoveryFee;
        private OpusLabel lblReminderFee;
        private OpusLabel lblInvoiceFee;
        private OpusLabel lblDaysReminder;
        private OpusLabel lblDaysToDeptRecovery;
        public OpusTextBox txtReminderFee2;
        public OpusTextBox txtMinLoss;
        public OpusTextBox txteKelaAmount;
        public OpusTextBox txtOCRID;
        public OpusTextBox txtAccountNumber2;
        public OpusTextBox txtAbsenteeFee;
        private OpusLabel lblAbsenteeFee;
        private OpusLabel lblAccountNumber2;
        private OpusLabel lblPaymReceiver;
        public OpusLabel lblOCRID;
        public OpusCheckBox chkRegistratedCompany;
        public OpusCheckBox chkUseOCR;
        public OpusCheckBox chkPatDealsWithDentInc;
        public OpusCheckBox chkPatDoNotDealWithHygInc;
        public OpusCheckBox chkInvoiceExtCheck;
        public OpusGroupBox gbAccountType;
        /// <summary>
        /// Radio buttons that share a container are mutually exclusive in Windows Forms, so
        /// optPlus2 and optBank2 act as one choice only if both end up in the same group, such as
        /// gbAccountType.
        /// </summary>
        public OpusRadioButton optPlus2;
        public OpusRadioButton optBank2;
        public OpusCheckBox chkInvoiceAdminfee;
        public OpusComboBox cboPaymReceiver;
        /// <summary>
        /// A dialog component, not a control on the form; it shows nothing until ShowDialog is
        /// called, and folderBrowserDialog1 behaves the same way.
        /// </summary>
        public OpenFileDialog openFileDialog;
        public OpusGroupBox groupBox2;
        /// <summary>
        /// Each _E text box here has an unsuffixed counterpart declared earlier, for example
        /// txtDaysToDue_E and txtDaysToDue, or txtDaysDueToReminder2_E and txtDaysDueToReminder2.
        /// </summary>
        public OpusTextBox txtDaysToDeptRecovery_E;
        public OpusTextBox txtDaysToDue_E;
        public OpusTextBox txtDaysDueToReminder1_E;
        public OpusTextBox txtDaysBeforeInterest_E;
        public OpusTextBox txtDaysReminder_E;
        public OpusTextBox txtDaysDueToReminder2_E;
        public OpusGroupBox groupBox3;
        public OpusGroupBox groupBox5;
        public OpusGroupBox groupBox6;
        public OpusGroupBox groupBox7;
        /// <summary>
        /// The fee and rate fields repeat the pattern: txtDeptRecoveryFee_E through
        /// txtInterestRate_E each match an earlier field without the suffix, nine pairs in all.
        /// </summary>
        public OpusTextBox txtDeptRecoveryFee_E;
        public OpusTextBox txtReminderFee2_E;
        public OpusTextBox txtReminderFee_E;
        public OpusTextBox txtInvoiceFee_E;
        public OpusTextBox txtAbsenteeFee_E;
        public OpusTextBox txtMinInterestFee_E;
        public OpusTextBox txtMinLoss_E;
        public OpusTextBox txteKelaAmount_E;
        public OpusTextBox txtInterestRate_E;
        public OpusCheckBox chkUseEnterpriseSettings;
        /// <summary>
        /// Check boxes carry the same suffix, pairing chkPatDealsWithDentInc,
        /// chkPatDoNotDealWithHygInc, chkInvoiceAdminfee and, further down, chkDirect and
        /// chkUseAdminFee with their _E versions.
        /// </summary>
        public OpusCheckBox chkPatDealsWithDentInc_E;
        public OpusCheckBox chkPatDoNotDealWithHygInc_E;
        public OpusCheckBox chkInvoiceAdminfee_E;
        public OpusLabel lblPatDealsWithDentInc;
        public OpusLabel lblPatDoNotDealWithHygInc;
        private OpusLabel lblInvoiceAdminFee;
        private OpusGroupBox groupBox8;
        private OpusLabel lblTreatmentlist;
        private OpusLabel lblPricelist;
        public OpusComboBox cboTreatmentlist;
        public OpusComboBox cboPricelist;
        public OpusCheckBox chkEnterpriseTreatmentlist;
        private OpusGroupBox grpEmployee;
        private OpusGroupBox grpEnterprise;
        public OpusCheckBox chkDirect;
        public OpusCheckBox chkDirect_E;
        private OpusLabel lblSupplierNo;
        public OpusTextBox txtClinicNo;
        public OpusTextBox txtSupplierNo;
        public OpusTextBox txtCostCenter;
        private OpusLabel lblCostCenter;
        private OpusLabel lblClinicNo;
        /// <summary>
        /// Internal rather than public, but since frmBusiness is itself internal, both modifiers
        /// give the same reach: any code in the assembly.
        /// </summary>
        internal OpusGroupBox groupBox4;
        private OpusGroupBox grpContact;
        /// <summary>
        /// The terminal fields from here through cmdCATTermID are internal, apart from their three
        /// private captions.
        /// </summary>
        internal OpusGroupBox groupBoxPayTerminal;
        internal OpusComboBox cboCATType;
        internal OpusTextBox txtCatShopID;
        internal OpusTextBox txtCATTermID;
        private OpusLabel lblCATShopID;
        private OpusLabel lblCATTermID;
        private OpusLabel lblCATType;
        internal OpusButton cmdCATTermID;
        public OpusTextBox txtSFNo;
        public OpusLabel lblSFNo;
        public OpusGroupBox grpCertificate;
        public OpusButton cmdCertificateInfo;
        public LinkLabel lblOrderCertificate;
        public OpusLabel lblCertificateExist;
        public OpusButton cmdAddCertificate;
        public OpusButton cmdDeleteCertificate;
        public OpusTextBox txtCertificatePasswordKey;
        public OpusLabel lblCertificatePasswordKey;
        /// <summary>
        /// Private buttons with private captions, so the connectivity and round-trip test controls
        /// can only be touched from inside this class.
        /// </summary>
        private OpusButton btnCeckConnectivity;
        private OpusButton btnTestRoundTrip;
        public OpusGroupBox grpTestWebService;
        private OpusLabel lblTestRoundTrip;
        private OpusLabel lblTestConnection;
        internal OpusComboBox cboAvailablePT;
        public OpusTextBox txtBIC;
        private OpusLabel lblBIC;
        private OpusLabel lblIBAN;
        public OpusTextBox txtIBAN;
        public OpusTextBox txtResponsibility;
        public OpusLabel lblResponsibility;
        public FolderBrowserDialog folderBrowserDialog1;
        public OpusGroupBox grpExport;
        public OpusButton cmdSelectFolder;
        public OpusTextBox txtExportFilePath;
        public OpusGroupBox gbExportRules;
        public OpusComboBox cboExportFileType;
        public OpusLabel lblExportFileType;
        public OpusLabel lblExportFilePath;
        public OpusComboBox cboInvoiceExportStatus;
        public OpusDateTimePicker dtpExportInvoiceDate;
        public OpusGroupBox grpExtendedChildDental;
        public OpusComboBox cboExtendedChildDental;
        public OpusComboBox cboSpecialCounty;
        public OpusLabel lblSpecialCounty;
        internal OpusCheckBox chkNorwegianRegisteredCompany;
        internal OpusCheckBox chkUseCompanySpecificTexts;
        internal OpusLabel lblNationalRegistryId;
        internal OpusTextBox txtNationalRegistryId;
        internal OpusGroupBox grpDefaultTreatmentLocation;
        internal OpusComboBox cboDefaultTreatmentLocation;
        /// <summary>
        /// Typed as the stock Windows Forms GroupBox, while every other group box in this class is
        /// an OpusGroupBox, so members specific to OpusGroupBox are not available on it.
        /// </summary>
        private GroupBox groupBox1;
        private OpusLabel lblPreblockmodellist;
        public OpusCheckBox chkEnterpriseBookingmodellistInternet;
        public OpusCheckBox chkEnterprisepreblockmodellist;
        public OpusCheckBox chkEnterpriseBookingmodellist;
        public OpusLabel lblBookingmodellistInternet;
        public OpusLabel lblBookingModellist;
        public OpusComboBox cboPreblockmodellist;
        public OpusComboBox cboBookingmodellistInternet;
        public OpusComboBox cboBookingModellist;
        public OpusCheckBox chkEnterprisePricelist;
        /// <summary>
        /// A Windows Forms TableLayoutPanel places each child by row and column index rather than
        /// by absolute location.
        /// </summary>
        private TableLayoutPanel tableLayoutPanelEconomy;
        private OpusLabel lblUseAdminFee;
        /// <summary>
        /// chkUseAdminFee and chkUseAdminFee_E, like txtStandardAdminFee and its _E twin, follow
        /// the same paired naming as the earlier economy fields.
        /// </summary>
        public OpusCheckBox chkUseAdminFee;
        public OpusCheckBox chkUseAdminFee_E;
        private OpusLabel lblStandardAdminFee;
        public OpusTextBox txtStandardAdminFee;
        public OpusTextBox txtStandardAdminFee_E;
        public OpusCheckBox chkRollbackFeesForCredicare;

        #endregion Controls

        /// <summary>
        /// A plain public field outside the Controls region, so any code in the assembly with a
        /// reference to the form can both read and overwrite it; it reads false until something
        /// assigns it.
        /// </summary>
        public bool HasEconomicTimebookStatisticsLicence;
    }
}
