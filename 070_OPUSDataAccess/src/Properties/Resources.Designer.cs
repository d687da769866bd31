namespace OPUS.DataAccess.Properties {
    using System;

    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    public class Resources {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal Resources() {
        }
        
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        public static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.Equals(null, resourceMan)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("OPUS.DataAccess.Properties.Resources", typeof(Resources).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        public static global::System.Globalization.CultureInfo Culture {
            get {
                return resourceCulture;
            }
            set {
                resourceCulture = value;
            }
        }
        
        public static string Account_1510 {
            get {
                return ResourceManager.GetString("Account_1510", resourceCulture);
            }
        }
        
        public static string Account_1511 {
            get {
                return ResourceManager.GetString("Account_1511", resourceCulture);
            }
        }
        
        public static string Account_1512 {
            get {
                return ResourceManager.GetString("Account_1512", resourceCulture);
            }
        }
        
        public static string Account_1580 {
            get {
                return ResourceManager.GetString("Account_1580", resourceCulture);
            }
        }
        
        public static string Account_1581 {
            get {
                return ResourceManager.GetString("Account_1581", resourceCulture);
            }
        }
        
        public static string Account_1582 {
            get {
                return ResourceManager.GetString("Account_1582", resourceCulture);
            }
        }
        
        public static string Account_1589 {
            get {
                return ResourceManager.GetString("Account_1589", resourceCulture);
            }
        }
        
        public static string Account_1910 {
            get {
                return ResourceManager.GetString("Account_1910", resourceCulture);
            }
        }
        
        public static string Account_1920 {
            get {
                return ResourceManager.GetString("Account_1920", resourceCulture);
            }
        }
        
        public static string Account_1930 {
            get {
                return ResourceManager.GetString("Account_1930", resourceCulture);
            }
        }
        
        public static string Account_2611 {
            get {
                return ResourceManager.GetString("Account_2611", resourceCulture);
            }
        }
        
        public static string Account_2621 {
            get {
                return ResourceManager.GetString("Account_2621", resourceCulture);
            }
        }
        
        public static string Account_3180 {
            get {
                return ResourceManager.GetString("Account_3180", resourceCulture);
            }
        }
        
        public static string Account_3300 {
            get {
                return ResourceManager.GetString("Account_3300", resourceCulture);
            }
        }
        
        public static string Account_3301 {
            get {
                return ResourceManager.GetString("Account_3301", resourceCulture);
            }
        }
        
        public static string Account_3310 {
            get {
                return ResourceManager.GetString("Account_3310", resourceCulture);
            }
        }
        
        public static string Account_3330 {
            get {
                return ResourceManager.GetString("Account_3330", resourceCulture);
            }
        }
        
        public static string Account_3401 {
            get {
                return ResourceManager.GetString("Account_3401", resourceCulture);
            }
        }
        
        public static string Account_3450 {
            get {
                return ResourceManager.GetString("Account_3450", resourceCulture);
            }
        }
        
        public static string Account_6350 {
            get {
                return ResourceManager.GetString("Account_6350", resourceCulture);
            }
        }
        
        public static string Account_8301 {
            get {
                return ResourceManager.GetString("Account_8301", resourceCulture);
            }
        }
        
        public static string Application_AllowFileDeletionWithoutTodaysCode {
            get {
                return ResourceManager.GetString("Application_AllowFileDeletionWithoutTodaysCode", resourceCulture);
            }
        }
        
        public static string Application_AllowSSNChangeWithoutTodaysCode {
            get {
                return ResourceManager.GetString("Application_AllowSSNChangeWithoutTodaysCode", resourceCulture);
            }
        }
        
        public static string Application_ChangeReportTexts {
            get {
                return ResourceManager.GetString("Application_ChangeReportTexts", resourceCulture);
            }
        }
        
        public static string Application_HealthIDSettings {
            get {
                return ResourceManager.GetString("Application_HealthIDSettings", resourceCulture);
            }
        }
        
        public static string Application_ListsOfPricelists {
            get {
                return ResourceManager.GetString("Application_ListsOfPricelists", resourceCulture);
            }
        }
        
        public static string Application_NationalRegistryIceland {
            get {
                return ResourceManager.GetString("Application_NationalRegistryIceland", resourceCulture);
            }
        }
        
        public static string Application_SectraPacsSettings {
            get {
                return ResourceManager.GetString("Application_SectraPacsSettings", resourceCulture);
            }
        }
        
        public static string ArchiveListing_AllowAddressProtection {
            get {
                return ResourceManager.GetString("ArchiveListing_AllowAddressProtection", resourceCulture);
            }
        }
        
        public static string ChangeDiscount {
            get {
                return ResourceManager.GetString("ChangeDiscount", resourceCulture);
            }
        }
        
        public static string ChangePrice {
            get {
                return ResourceManager.GetString("ChangePrice", resourceCulture);
            }
        }
        
        public static string ChangePricelist {
            get {
                return ResourceManager.GetString("ChangePricelist", resourceCulture);
            }
        }
        
        public static string code10000 {
            get {
                return ResourceManager.GetString("code10000", resourceCulture);
            }
        }
        
        public static string code10100 {
            get {
                return ResourceManager.GetString("code10100", resourceCulture);
            }
        }
        
        public static string code10200 {
            get {
                return ResourceManager.GetString("code10200", resourceCulture);
            }
        }
        
        public static string code10300 {
            get {
                return ResourceManager.GetString("code10300", resourceCulture);
            }
        }
        
        public static string code10400 {
            get {
                return ResourceManager.GetString("code10400", resourceCulture);
            }
        }
        
        public static string code10500 {
            get {
                return ResourceManager.GetString("code10500", resourceCulture);
            }
        }
        
        public static string code10600 {
            get {
                return ResourceManager.GetString("code10600", resourceCulture);
            }
        }
        
        public static string code10700 {
            get {
                return ResourceManager.GetString("code10700", resourceCulture);
            }
        }
        
        public static string code11000 {
            get {
                return ResourceManager.GetString("code11000", resourceCulture);
            }
        }
        
        public static string code11000_Defect {
            get {
                return ResourceManager.GetString("code11000_Defect", resourceCulture);
            }
        }
        
        public static string code11001 {
            get {
                return ResourceManager.GetString("code11001", resourceCulture);
            }
        }
        
        public static string code11002 {
            get {
                return ResourceManager.GetString("code11002", resourceCulture);
            }
        }
        
        public static string code11003 {
            get {
                return ResourceManager.GetString("code11003", resourceCulture);
            }
        }
        
        public static string code11004 {
            get {
                return ResourceManager.GetString("code11004", resourceCulture);
            }
        }
        
        public static string code11005 {
            get {
                return ResourceManager.GetString("code11005", resourceCulture);
            }
        }
        
        public static string code11006 {
            get {
                return ResourceManager.GetString("code11006", resourceCulture);
            }
        }
        
        public static string code12000 {
            get {
                return ResourceManager.GetString("code12000", resourceCulture);
            }
        }
        
        public static string code12100 {
            get {
                return ResourceManager.GetString("code12100", resourceCulture);
            }
        }
        
        public static string code12150 {
            get {
                return ResourceManager.GetString("code12150", resourceCulture);
            }
        }
        
        public static string code12200 {
            get {
                return ResourceManager.GetString("code12200", resourceCulture);
            }
        }
        
        public static string code12300 {
            get {
                return ResourceManager.GetString("code12300", resourceCulture);
            }
        }
        
        public static string code12400 {
            get {
                return ResourceManager.GetString("code12400", resourceCulture);
            }
        }
        
        public static string code12401 {
            get {
                return ResourceManager.GetString("code12401", resourceCulture);
            }
        }
        
        public static string code12402 {
            get {
                return ResourceManager.GetString("code12402", resourceCulture);
            }
        }
        
        public static string code12403 {
            get {
                return ResourceManager.GetString("code12403", resourceCulture);
            }
        }
        
        public static string code12500 {
            get {
                return ResourceManager.GetString("code12500", resourceCulture);
            }
        }
        
        public static string code12600 {
            get {
                return ResourceManager.GetString("code12600", resourceCulture);
            }
        }
        
        public static string code12700 {
            get {
                return ResourceManager.GetString("code12700", resourceCulture);
            }
        }
        
        public static string code20000 {
            get {
                return ResourceManager.GetString("code20000", resourceCulture);
            }
        }
        
        public static string code20100 {
            get {
                return ResourceManager.GetString("code20100", resourceCulture);
            }
        }
        
        public static string code20200 {
            get {
                return ResourceManager.GetString("code20200", resourceCulture);
            }
        }
        
        public static string code20300 {
            get {
                return ResourceManager.GetString("code20300", resourceCulture);
            }
        }
        
        public static string code20400 {
            get {
                return ResourceManager.GetString("code20400", resourceCulture);
            }
        }
        
        public static string code20450 {
            get {
                return ResourceManager.GetString("code20450", resourceCulture);
            }
        }
        
        public static string code20460 {
            get {
                return ResourceManager.GetString("code20460", resourceCulture);
            }
        }
        
        public static string code20500 {
            get {
                return ResourceManager.GetString("code20500", resourceCulture);
            }
        }
        
        public static string code20600 {
            get {
                return ResourceManager.GetString("code20600", resourceCulture);
            }
        }
        
        public static string code20700 {
            get {
                return ResourceManager.GetString("code20700", resourceCulture);
            }
        }
        
        public static string code20800 {
            get {
                return ResourceManager.GetString("code20800", resourceCulture);
            }
        }
        
        public static string code20900 {
            get {
                return ResourceManager.GetString("code20900", resourceCulture);
            }
        }
        
        public static string code20950 {
            get {
                return ResourceManager.GetString("code20950", resourceCulture);
            }
        }
        
        public static string code21100 {
            get {
                return ResourceManager.GetString("code21100", resourceCulture);
            }
        }
        
        public static string code21200 {
            get {
                return ResourceManager.GetString("code21200", resourceCulture);
            }
        }
        
        public static string code21500 {
            get {
                return ResourceManager.GetString("code21500", resourceCulture);
            }
        }
        
        public static string code22251 {
            get {
                return ResourceManager.GetString("code22251", resourceCulture);
            }
        }
        
        public static string code22252 {
            get {
                return ResourceManager.GetString("code22252", resourceCulture);
            }
        }
        
        public static string code22253 {
            get {
                return ResourceManager.GetString("code22253", resourceCulture);
            }
        }
        
        public static string code22300 {
            get {
                return ResourceManager.GetString("code22300", resourceCulture);
            }
        }
        
        public static string code24000 {
            get {
                return ResourceManager.GetString("code24000", resourceCulture);
            }
        }
        
        public static string code24100 {
            get {
                return ResourceManager.GetString("code24100", resourceCulture);
            }
        }
        
        public static string code24200 {
            get {
                return ResourceManager.GetString("code24200", resourceCulture);
            }
        }
        
        public static string code24300 {
            get {
                return ResourceManager.GetString("code24300", resourceCulture);
            }
        }
        
        public static string code24400 {
            get {
                return ResourceManager.GetString("code24400", resourceCulture);
            }
        }
        
        public static string code24500 {
            get {
                return ResourceManager.GetString("code24500", resourceCulture);
            }
        }
        
        public static string code24600 {
            get {
                return ResourceManager.GetString("code24600", resourceCulture);
            }
        }
        
        public static string code2500 {
            get {
                return ResourceManager.GetString("code2500", resourceCulture);
            }
        }
        
        public static string code2500_1 {
            get {
                return ResourceManager.GetString("code2500_1", resourceCulture);
            }
        }
        
        public static string code2500_3 {
            get {
                return ResourceManager.GetString("code2500_3", resourceCulture);
            }
        }
        
        public static string code25000 {
            get {
                return ResourceManager.GetString("code25000", resourceCulture);
            }
        }
        
        public static string code25100 {
            get {
                return ResourceManager.GetString("code25100", resourceCulture);
            }
        }
        
        public static string code25200 {
            get {
                return ResourceManager.GetString("code25200", resourceCulture);
            }
        }
        
        public static string code25500 {
            get {
                return ResourceManager.GetString("code25500", resourceCulture);
            }
        }
        
        public static string code26000 {
            get {
                return ResourceManager.GetString("code26000", resourceCulture);
            }
        }
        
        public static string code26100 {
            get {
                return ResourceManager.GetString("code26100", resourceCulture);
            }
        }
        
        public static string code26200 {
            get {
                return ResourceManager.GetString("code26200", resourceCulture);
            }
        }
        
        public static string code26300 {
            get {
                return ResourceManager.GetString("code26300", resourceCulture);
            }
        }
        
        public static string code26400 {
            get {
                return ResourceManager.GetString("code26400", resourceCulture);
            }
        }
        
        public static string code26500 {
            get {
                return ResourceManager.GetString("code26500", resourceCulture);
            }
        }
        
        public static string code26600 {
            get {
                return ResourceManager.GetString("code26600", resourceCulture);
            }
        }
        
        public static string code27000 {
            get {
                return ResourceManager.GetString("code27000", resourceCulture);
            }
        }
        
        public static string code27500 {
            get {
                return ResourceManager.GetString("code27500", resourceCulture);
            }
        }
        
        public static string code28000 {
            get {
                return ResourceManager.GetString("code28000", resourceCulture);
            }
        }
        
        public static string code28100 {
            get {
                return ResourceManager.GetString("code28100", resourceCulture);
            }
        }
        
        public static string code28150 {
            get {
                return ResourceManager.GetString("code28150", resourceCulture);
            }
        }
        
        public static string code28200 {
            get {
                return ResourceManager.GetString("code28200", resourceCulture);
            }
        }
        
        public static string code28300 {
            get {
                return ResourceManager.GetString("code28300", resourceCulture);
            }
        }
        
        public static string code29000 {
            get {
                return ResourceManager.GetString("code29000", resourceCulture);
            }
        }
        
        public static string code29005 {
            get {
                return ResourceManager.GetString("code29005", resourceCulture);
            }
        }
        
        public static string code29008 {
            get {
                return ResourceManager.GetString("code29008", resourceCulture);
            }
        }
        
        public static string code29100 {
            get {
                return ResourceManager.GetString("code29100", resourceCulture);
            }
        }
        
        public static string code29200 {
            get {
                return ResourceManager.GetString("code29200", resourceCulture);
            }
        }
        
        public static string code29210 {
            get {
                return ResourceManager.GetString("code29210", resourceCulture);
            }
        }
        
        public static string code29211 {
            get {
                return ResourceManager.GetString("code29211", resourceCulture);
            }
        }
        
        public static string code29220 {
            get {
                return ResourceManager.GetString("code29220", resourceCulture);
            }
        }
        
        public static string code29221 {
            get {
                return ResourceManager.GetString("code29221", resourceCulture);
            }
        }
        
        public static string code29230 {
            get {
                return ResourceManager.GetString("code29230", resourceCulture);
            }
        }
        
        public static string code29240 {
            get {
                return ResourceManager.GetString("code29240", resourceCulture);
            }
        }
        
        public static string code29250 {
            get {
                return ResourceManager.GetString("code29250", resourceCulture);
            }
        }
        
        public static string code29260 {
            get {
                return ResourceManager.GetString("code29260", resourceCulture);
            }
        }
        
        public static string code29270 {
            get {
                return ResourceManager.GetString("code29270", resourceCulture);
            }
        }
        
        public static string code29300 {
            get {
                return ResourceManager.GetString("code29300", resourceCulture);
            }
        }
        
        public static string code29310 {
            get {
                return ResourceManager.GetString("code29310", resourceCulture);
            }
        }
        
        public static string code29320 {
            get {
                return ResourceManager.GetString("code29320", resourceCulture);
            }
        }
        
        public static string code29330 {
            get {
                return ResourceManager.GetString("code29330", resourceCulture);
            }
        }
        
        public static string code29340 {
            get {
                return ResourceManager.GetString("code29340", resourceCulture);
            }
        }
        
        public static string code29350 {
            get {
                return ResourceManager.GetString("code29350", resourceCulture);
            }
        }
        
        public static string code29360 {
            get {
                return ResourceManager.GetString("code29360", resourceCulture);
            }
        }
        
        public static string code29370 {
            get {
                return ResourceManager.GetString("code29370", resourceCulture);
            }
        }
        
        public static string code29380 {
            get {
                return ResourceManager.GetString("code29380", resourceCulture);
            }
        }
        
        public static string code29387 {
            get {
                return ResourceManager.GetString("code29387", resourceCulture);
            }
        }
        
        public static string code29391 {
            get {
                return ResourceManager.GetString("code29391", resourceCulture);
            }
        }
        
        public static string code29392 {
            get {
                return ResourceManager.GetString("code29392", resourceCulture);
            }
        }
        
        public static string code29393 {
            get {
                return ResourceManager.GetString("code29393", resourceCulture);
            }
        }
        
        public static string code29394 {
            get {
                return ResourceManager.GetString("code29394", resourceCulture);
            }
        }
        
        public static string code29395 {
            get {
                return ResourceManager.GetString("code29395", resourceCulture);
            }
        }
        
        public static string code29396 {
            get {
                return ResourceManager.GetString("code29396", resourceCulture);
            }
        }
        
        public static string code29397 {
            get {
                return ResourceManager.GetString("code29397", resourceCulture);
            }
        }
        
        public static string code29399 {
            get {
                return ResourceManager.GetString("code29399", resourceCulture);
            }
        }
        
        public static string code29400 {
            get {
                return ResourceManager.GetString("code29400", resourceCulture);
            }
        }
        
        public static string code29500 {
            get {
                return ResourceManager.GetString("code29500", resourceCulture);
            }
        }
        
        public static string code29600 {
            get {
                return ResourceManager.GetString("code29600", resourceCulture);
            }
        }
        
        public static string code29700 {
            get {
                return ResourceManager.GetString("code29700", resourceCulture);
            }
        }
        
        public static string code29800 {
            get {
                return ResourceManager.GetString("code29800", resourceCulture);
            }
        }
        
        public static string code29801 {
            get {
                return ResourceManager.GetString("code29801", resourceCulture);
            }
        }
        
        public static string code29850 {
            get {
                return ResourceManager.GetString("code29850", resourceCulture);
            }
        }
        
        public static string code29860 {
            get {
                return ResourceManager.GetString("code29860", resourceCulture);
            }
        }
        
        public static string code30000 {
            get {
                return ResourceManager.GetString("code30000", resourceCulture);
            }
        }
        
        public static string code32100 {
            get {
                return ResourceManager.GetString("code32100", resourceCulture);
            }
        }
        
        public static string code32101 {
            get {
                return ResourceManager.GetString("code32101", resourceCulture);
            }
        }
        
        public static string code32102 {
            get {
                return ResourceManager.GetString("code32102", resourceCulture);
            }
        }
        
        public static string code32103 {
            get {
                return ResourceManager.GetString("code32103", resourceCulture);
            }
        }
        
        public static string code32104 {
            get {
                return ResourceManager.GetString("code32104", resourceCulture);
            }
        }
        
        public static string code88888 {
            get {
                return ResourceManager.GetString("code88888", resourceCulture);
            }
        }
        
        public static string Economy_AllowPaymentRejectOverride {
            get {
                return ResourceManager.GetString("Economy_AllowPaymentRejectOverride", resourceCulture);
            }
        }
        
        public static string Economy_ManualDiscount {
            get {
                return ResourceManager.GetString("Economy_ManualDiscount", resourceCulture);
            }
        }
        
        public static string Economy_PaymentReject {
            get {
                return ResourceManager.GetString("Economy_PaymentReject", resourceCulture);
            }
        }
        
        public static string frmCustomerPrivilixUpdate_Form_Text {
            get {
                return ResourceManager.GetString("frmCustomerPrivilixUpdate_Form_Text", resourceCulture);
            }
        }
        
        public static string frmMunicipalitycodes_Close {
            get {
                return ResourceManager.GetString("frmMunicipalitycodes_Close", resourceCulture);
            }
        }
        
        public static string frmMunicipalitycodes_MoveMunicipality {
            get {
                return ResourceManager.GetString("frmMunicipalitycodes_MoveMunicipality", resourceCulture);
            }
        }
        
        public static string frmPrivilixMunicipalitycodes_Header {
            get {
                return ResourceManager.GetString("frmPrivilixMunicipalitycodes_Header", resourceCulture);
            }
        }
        
        public static string frmPivotReport_PivotBooking {
            get {
                return ResourceManager.GetString("frmPivotReport_PivotBooking", resourceCulture);
            }
        }
        
        public static string frmPivotReport_PivotDental {
            get {
                return ResourceManager.GetString("frmPivotReport_PivotDental", resourceCulture);
            }
        }
        
        public static string frmPivotReport_PivotEconomy {
            get {
                return ResourceManager.GetString("frmPivotReport_PivotEconomy", resourceCulture);
            }
        }
        
        public static string frmPivotReport_PivotPatient {
            get {
                return ResourceManager.GetString("frmPivotReport_PivotPatient", resourceCulture);
            }
        }
        
        public static string Internal_ChangeOrgNo {
            get {
                return ResourceManager.GetString("Internal_ChangeOrgNo", resourceCulture);
            }
        }
        
        public static string Journal_EditSignedAndPreviousDayDocuments {
            get {
                return ResourceManager.GetString("Journal_EditSignedAndPreviousDayDocuments", resourceCulture);
            }
        }
        
        public static string KassaDagbok_Account_AccountsReceivable {
            get {
                return ResourceManager.GetString("KassaDagbok_Account_AccountsReceivable", resourceCulture);
            }
        }
        
        public static string KassaDagbok_Account_Bank {
            get {
                return ResourceManager.GetString("KassaDagbok_Account_Bank", resourceCulture);
            }
        }
        
        public static string KassaDagbok_Account_Card {
            get {
                return ResourceManager.GetString("KassaDagbok_Account_Card", resourceCulture);
            }
        }
        
        public static string KassaDagbok_Account_Checkout {
            get {
                return ResourceManager.GetString("KassaDagbok_Account_Checkout", resourceCulture);
            }
        }
        
        public static string KassaDagbok_Account_CheckoutDifference {
            get {
                return ResourceManager.GetString("KassaDagbok_Account_CheckoutDifference", resourceCulture);
            }
        }
        
        public static string KassaDagbok_Account_DiscountNETFree {
            get {
                return ResourceManager.GetString("KassaDagbok_Account_DiscountNETFree", resourceCulture);
            }
        }
        
        public static string KassaDagbok_Account_LossOnReceivables {
            get {
                return ResourceManager.GetString("KassaDagbok_Account_LossOnReceivables", resourceCulture);
            }
        }
        
        public static string KassaDagbok_Account_OfficeSupplies {
            get {
                return ResourceManager.GetString("KassaDagbok_Account_OfficeSupplies", resourceCulture);
            }
        }
        
        public static string KassaDagbok_Account_OterInterestIncome {
            get {
                return ResourceManager.GetString("KassaDagbok_Account_OterInterestIncome", resourceCulture);
            }
        }
        
        public static string KassaDagbok_Account_OtherIncome {
            get {
                return ResourceManager.GetString("KassaDagbok_Account_OtherIncome", resourceCulture);
            }
        }
        
        public static string KassaDagbok_Account_OtherOfficeExpenses {
            get {
                return ResourceManager.GetString("KassaDagbok_Account_OtherOfficeExpenses", resourceCulture);
            }
        }
        
        public static string KassaDagbok_Account_OutgoingVAT {
            get {
                return ResourceManager.GetString("KassaDagbok_Account_OutgoingVAT", resourceCulture);
            }
        }
        
        public static string KassaDagbok_Account_OutgoingVATReduced {
            get {
                return ResourceManager.GetString("KassaDagbok_Account_OutgoingVATReduced", resourceCulture);
            }
        }
        
        public static string KassaDagbok_Account_PersonnelCosts {
            get {
                return ResourceManager.GetString("KassaDagbok_Account_PersonnelCosts", resourceCulture);
            }
        }
        
        public static string KassaDagbok_Account_Porto {
            get {
                return ResourceManager.GetString("KassaDagbok_Account_Porto", resourceCulture);
            }
        }
        
        public static string KassaDagbok_Account_Post {
            get {
                return ResourceManager.GetString("KassaDagbok_Account_Post", resourceCulture);
            }
        }
        
        public static string KassaDagbok_Account_Private {
            get {
                return ResourceManager.GetString("KassaDagbok_Account_Private", resourceCulture);
            }
        }
        
        public static string KassaDagbok_Account_RevenueDentalProducts {
            get {
                return ResourceManager.GetString("KassaDagbok_Account_RevenueDentalProducts", resourceCulture);
            }
        }
        
        public static string KassaDagbok_Account_RevenueNETFree {
            get {
                return ResourceManager.GetString("KassaDagbok_Account_RevenueNETFree", resourceCulture);
            }
        }
        
        public static string MergeJournals {
            get {
                return ResourceManager.GetString("MergeJournals", resourceCulture);
            }
        }
        
        public static string Patient_AddressProtection {
            get {
                return ResourceManager.GetString("Patient_AddressProtection", resourceCulture);
            }
        }
        
        public static string Patient_ChangeAccessToLegalGuardian {
            get {
                return ResourceManager.GetString("Patient_ChangeAccessToLegalGuardian", resourceCulture);
            }
        }
        
        public static string Patient_ChangeBusinessAndTreaterOnPatient {
            get {
                return ResourceManager.GetString("Patient_ChangeBusinessAndTreaterOnPatient", resourceCulture);
            }
        }
        
        public static string Patient_SearchAddressProtection {
            get {
                return ResourceManager.GetString("Patient_SearchAddressProtection", resourceCulture);
            }
        }
        
        public static string ResText_AccessSystem {
            get {
                return ResourceManager.GetString("ResText_AccessSystem", resourceCulture);
            }
        }
        
        public static string ResText_Application {
            get {
                return ResourceManager.GetString("ResText_Application", resourceCulture);
            }
        }
        
        public static string ResText_AppointmentBook {
            get {
                return ResourceManager.GetString("ResText_AppointmentBook", resourceCulture);
            }
        }
        
        public static string ResText_ArchiveListing {
            get {
                return ResourceManager.GetString("ResText_ArchiveListing", resourceCulture);
            }
        }
        
        public static string ResText_AutomaticRecall {
            get {
                return ResourceManager.GetString("ResText_AutomaticRecall", resourceCulture);
            }
        }
        
        public static string ResText_Business {
            get {
                return ResourceManager.GetString("ResText_Business", resourceCulture);
            }
        }
        
        public static string ResText_CommunicationTagCompanyAddress1 {
            get {
                return ResourceManager.GetString("ResText_CommunicationTagCompanyAddress1", resourceCulture);
            }
        }
        
        public static string ResText_CommunicationTagCompanyAddress2 {
            get {
                return ResourceManager.GetString("ResText_CommunicationTagCompanyAddress2", resourceCulture);
            }
        }
        
        public static string ResText_CommunicationTagCompanyCity {
            get {
                return ResourceManager.GetString("ResText_CommunicationTagCompanyCity", resourceCulture);
            }
        }
        
        public static string ResText_CommunicationTagCompanyName {
            get {
                return ResourceManager.GetString("ResText_CommunicationTagCompanyName", resourceCulture);
            }
        }
        
        public static string ResText_CommunicationTagCompanyOrgNo {
            get {
                return ResourceManager.GetString("ResText_CommunicationTagCompanyOrgNo", resourceCulture);
            }
        }
        
        public static string ResText_CommunicationTagCompanyPostalCode {
            get {
                return ResourceManager.GetString("ResText_CommunicationTagCompanyPostalCode", resourceCulture);
            }
        }
        
        public static string ResText_CommunicationTagCompanyProvider {
            get {
                return ResourceManager.GetString("ResText_CommunicationTagCompanyProvider", resourceCulture);
            }
        }
        
        public static string ResText_CommunicationTagDate {
            get {
                return ResourceManager.GetString("ResText_CommunicationTagDate", resourceCulture);
            }
        }
        
        public static string ResText_CommunicationTagGuardianEconomyAddress1 {
            get {
                return ResourceManager.GetString("ResText_CommunicationTagGuardianEconomyAddress1", resourceCulture);
            }
        }
        
        public static string ResText_CommunicationTagGuardianEconomyAddress2 {
            get {
                return ResourceManager.GetString("ResText_CommunicationTagGuardianEconomyAddress2", resourceCulture);
            }
        }
        
        public static string ResText_CommunicationTagGuardianEconomyCity {
            get {
                return ResourceManager.GetString("ResText_CommunicationTagGuardianEconomyCity", resourceCulture);
            }
        }
        
        public static string ResText_CommunicationTagGuardianEconomyDisplayedName {
            get {
                return ResourceManager.GetString("ResText_CommunicationTagGuardianEconomyDisplayedName", resourceCulture);
            }
        }
        
        public static string ResText_CommunicationTagGuardianEconomyFirstName {
            get {
                return ResourceManager.GetString("ResText_CommunicationTagGuardianEconomyFirstName", resourceCulture);
            }
        }
        
        public static string ResText_CommunicationTagGuardianEconomyLastName {
            get {
                return ResourceManager.GetString("ResText_CommunicationTagGuardianEconomyLastName", resourceCulture);
            }
        }
        
        public static string ResText_CommunicationTagGuardianEconomyPostalCode {
            get {
                return ResourceManager.GetString("ResText_CommunicationTagGuardianEconomyPostalCode", resourceCulture);
            }
        }
        
        public static string ResText_CommunicationTagGuardianEconomyTitle {
            get {
                return ResourceManager.GetString("ResText_CommunicationTagGuardianEconomyTitle", resourceCulture);
            }
        }
        
        public static string ResText_CommunicationTagPage {
            get {
                return ResourceManager.GetString("ResText_CommunicationTagPage", resourceCulture);
            }
        }
        
        public static string ResText_CommunicationTagPatientAddress1 {
            get {
                return ResourceManager.GetString("ResText_CommunicationTagPatientAddress1", resourceCulture);
            }
        }
        
        public static string ResText_CommunicationTagPatientAddress2 {
            get {
                return ResourceManager.GetString("ResText_CommunicationTagPatientAddress2", resourceCulture);
            }
        }
        
        public static string ResText_CommunicationTagPatientCity {
            get {
                return ResourceManager.GetString("ResText_CommunicationTagPatientCity", resourceCulture);
            }
        }
        
        public static string ResText_CommunicationTagPatientDisplayedName {
            get {
                return ResourceManager.GetString("ResText_CommunicationTagPatientDisplayedName", resourceCulture);
            }
        }
        
        public static string ResText_CommunicationTagPatientFirstName {
            get {
                return ResourceManager.GetString("ResText_CommunicationTagPatientFirstName", resourceCulture);
            }
        }
        
        public static string ResText_CommunicationTagPatientLastName {
            get {
                return ResourceManager.GetString("ResText_CommunicationTagPatientLastName", resourceCulture);
            }
        }
        
        public static string ResText_CommunicationTagPatientPostalCode {
            get {
                return ResourceManager.GetString("ResText_CommunicationTagPatientPostalCode", resourceCulture);
            }
        }
        
        public static string ResText_CommunicationTagPatientTitle {
            get {
                return ResourceManager.GetString("ResText_CommunicationTagPatientTitle", resourceCulture);
            }
        }
        
        public static string ResText_CommunicationTagReceiverAddress1 {
            get {
                return ResourceManager.GetString("ResText_CommunicationTagReceiverAddress1", resourceCulture);
            }
        }
        
        public static string ResText_CommunicationTagReceiverAddress2 {
            get {
                return ResourceManager.GetString("ResText_CommunicationTagReceiverAddress2", resourceCulture);
            }
        }
        
        public static string ResText_CommunicationTagReceiverCity {
            get {
                return ResourceManager.GetString("ResText_CommunicationTagReceiverCity", resourceCulture);
            }
        }
        
        public static string ResText_CommunicationTagReceiverDisplayedName {
            get {
                return ResourceManager.GetString("ResText_CommunicationTagReceiverDisplayedName", resourceCulture);
            }
        }
        
        public static string ResText_CommunicationTagReceiverFirstName {
            get {
                return ResourceManager.GetString("ResText_CommunicationTagReceiverFirstName", resourceCulture);
            }
        }
        
        public static string ResText_CommunicationTagReceiverLastName {
            get {
                return ResourceManager.GetString("ResText_CommunicationTagReceiverLastName", resourceCulture);
            }
        }
        
        public static string ResText_CommunicationTagReceiverPostalCode {
            get {
                return ResourceManager.GetString("ResText_CommunicationTagReceiverPostalCode", resourceCulture);
            }
        }
        
        public static string ResText_CommunicationTagReceiverTitle {
            get {
                return ResourceManager.GetString("ResText_CommunicationTagReceiverTitle", resourceCulture);
            }
        }
        
        public static string ResText_Computer {
            get {
                return ResourceManager.GetString("ResText_Computer", resourceCulture);
            }
        }
        
        public static string ResText_DentalRecord {
            get {
                return ResourceManager.GetString("ResText_DentalRecord", resourceCulture);
            }
        }
        
        public static string ResText_Economy {
            get {
                return ResourceManager.GetString("ResText_Economy", resourceCulture);
            }
        }
        
        public static string ResText_Email {
            get {
                return ResourceManager.GetString("ResText_Email", resourceCulture);
            }
        }
        
        public static string ResText_Employee {
            get {
                return ResourceManager.GetString("ResText_Employee", resourceCulture);
            }
        }
        
        public static string ResText_Enterprise {
            get {
                return ResourceManager.GetString("ResText_Enterprise", resourceCulture);
            }
        }
        
        public static string ResText_High {
            get {
                return ResourceManager.GetString("ResText_High", resourceCulture);
            }
        }
        
        public static string ResText_License {
            get {
                return ResourceManager.GetString("ResText_License", resourceCulture);
            }
        }
        
        public static string ResText_Low {
            get {
                return ResourceManager.GetString("ResText_Low", resourceCulture);
            }
        }
        
        public static string ResText_MessageCentral {
            get {
                return ResourceManager.GetString("ResText_MessageCentral", resourceCulture);
            }
        }
        
        public static string ResText_OpusModules {
            get {
                return ResourceManager.GetString("ResText_OpusModules", resourceCulture);
            }
        }
        
        public static string ResText_Patient {
            get {
                return ResourceManager.GetString("ResText_Patient", resourceCulture);
            }
        }
        
        public static string ResText_Printout {
            get {
                return ResourceManager.GetString("ResText_Printout", resourceCulture);
            }
        }
        
        public static string ResText_Reports {
            get {
                return ResourceManager.GetString("ResText_Reports", resourceCulture);
            }
        }
        
        public static string ResText_Room {
            get {
                return ResourceManager.GetString("ResText_Room", resourceCulture);
            }
        }
        
        public static string ResText_SMS {
            get {
                return ResourceManager.GetString("ResText_SMS", resourceCulture);
            }
        }
        
        public static string ResText_Technician {
            get {
                return ResourceManager.GetString("ResText_Technician", resourceCulture);
            }
        }
        
        public static string ResText_ThirdPartyModules {
            get {
                return ResourceManager.GetString("ResText_ThirdPartyModules", resourceCulture);
            }
        }
        
        public static string ResText_University {
            get {
                return ResourceManager.GetString("ResText_University", resourceCulture);
            }
        }
        
        public static string rptTekster_101 {
            get {
                return ResourceManager.GetString("rptTekster_101", resourceCulture);
            }
        }
        
        public static string strAccessSystem_AccessToChangingRoles {
            get {
                return ResourceManager.GetString("strAccessSystem_AccessToChangingRoles", resourceCulture);
            }
        }
        
        public static string strAllergy {
            get {
                return ResourceManager.GetString("strAllergy", resourceCulture);
            }
        }
        
        public static string strAnnouncement_Admin {
            get {
                return ResourceManager.GetString("strAnnouncement_Admin", resourceCulture);
            }
        }
        
        public static string strAnnouncement_Read {
            get {
                return ResourceManager.GetString("strAnnouncement_Read", resourceCulture);
            }
        }
        
        public static string strAnnouncement_SearchPopulation {
            get {
                return ResourceManager.GetString("strAnnouncement_SearchPopulation", resourceCulture);
            }
        }
        
        public static string strAnnouncement_Update {
            get {
                return ResourceManager.GetString("strAnnouncement_Update", resourceCulture);
            }
        }
        
        public static string strApplication_About {
            get {
                return ResourceManager.GetString("strApplication_About", resourceCulture);
            }
        }
        
        public static string strApplication_AllowToOpenAudit {
            get {
                return ResourceManager.GetString("strApplication_AllowToOpenAudit", resourceCulture);
            }
        }
        
        public static string strApplication_AllowToStartEndAudit {
            get {
                return ResourceManager.GetString("strApplication_AllowToStartEndAudit", resourceCulture);
            }
        }
        
        public static string strApplication_AuthoritySettings {
            get {
                return ResourceManager.GetString("strApplication_AuthoritySettings", resourceCulture);
            }
        }
        
        public static string strApplication_Authorization_Allow {
            get {
                return ResourceManager.GetString("strApplication_Authorization_Allow", resourceCulture);
            }
        }
        
        public static string strApplication_ChangeActiveBusiness {
            get {
                return ResourceManager.GetString("strApplication_ChangeActiveBusiness", resourceCulture);
            }
        }
        
        public static string strApplication_CopyOutside {
            get {
                return ResourceManager.GetString("strApplication_CopyOutside", resourceCulture);
            }
        }
        
        public static string strApplication_EmployeesNumberHolder {
            get {
                return ResourceManager.GetString("strApplication_EmployeesNumberHolder", resourceCulture);
            }
        }
        
        public static string strApplication_EmployeesSettings {
            get {
                return ResourceManager.GetString("strApplication_EmployeesSettings", resourceCulture);
            }
        }
        
        public static string strApplication_GlobalSettings {
            get {
                return ResourceManager.GetString("strApplication_GlobalSettings", resourceCulture);
            }
        }
        
        public static string strApplication_HealthDeclarationSettings {
            get {
                return ResourceManager.GetString("strApplication_HealthDeclarationSettings", resourceCulture);
            }
        }
        
        public static string strApplication_HealthDeclarationSettings_University {
            get {
                return ResourceManager.GetString("strApplication_HealthDeclarationSettings_University", resourceCulture);
            }
        }
        
        public static string strApplication_Home {
            get {
                return ResourceManager.GetString("strApplication_Home", resourceCulture);
            }
        }
        
        public static string strApplication_OfficeRegistration {
            get {
                return ResourceManager.GetString("strApplication_OfficeRegistration", resourceCulture);
            }
        }
        
        public static string strApplication_OfficeSettings {
            get {
                return ResourceManager.GetString("strApplication_OfficeSettings", resourceCulture);
            }
        }
        
        public static string strApplication_OtherSettings {
            get {
                return ResourceManager.GetString("strApplication_OtherSettings", resourceCulture);
            }
        }
        
        public static string strApplication_PatientCategories {
            get {
                return ResourceManager.GetString("strApplication_PatientCategories", resourceCulture);
            }
        }
        
        public static string strApplication_PatientCategoriesSettings {
            get {
                return ResourceManager.GetString("strApplication_PatientCategoriesSettings", resourceCulture);
            }
        }
        
        public static string strApplication_PivotReports {
            get {
                return ResourceManager.GetString("strApplication_PivotReports", resourceCulture);
            }
        }
        
        public static string strApplication_PreDefinedMacro {
            get {
                return ResourceManager.GetString("strApplication_PreDefinedMacro", resourceCulture);
            }
        }
        
        public static string strApplication_Reconciliation {
            get {
                return ResourceManager.GetString("strApplication_Reconciliation", resourceCulture);
            }
        }
        
        public static string strApplication_RemoteHelp {
            get {
                return ResourceManager.GetString("strApplication_RemoteHelp", resourceCulture);
            }
        }
        
        public static string strApplication_SpecialFunctions {
            get {
                return ResourceManager.GetString("strApplication_SpecialFunctions", resourceCulture);
            }
        }
        
        public static string strApplication_UpdatePredefined {
            get {
                return ResourceManager.GetString("strApplication_UpdatePredefined", resourceCulture);
            }
        }
        
        public static string strApplication_Userbin {
            get {
                return ResourceManager.GetString("strApplication_Userbin", resourceCulture);
            }
        }
        
        public static string strApplicationDeactivateBusiness {
            get {
                return ResourceManager.GetString("strApplicationDeactivateBusiness", resourceCulture);
            }
        }
        
        public static string strApplicationDeactivateEmployee {
            get {
                return ResourceManager.GetString("strApplicationDeactivateEmployee", resourceCulture);
            }
        }
        
        public static string strAppointmentBook_AbsenteeRegistration {
            get {
                return ResourceManager.GetString("strAppointmentBook_AbsenteeRegistration", resourceCulture);
            }
        }
        
        public static string strAppointmentBook_AllowToOpen {
            get {
                return ResourceManager.GetString("strAppointmentBook_AllowToOpen", resourceCulture);
            }
        }
        
        public static string strAppointmentBook_AutomaticRecallPerformance {
            get {
                return ResourceManager.GetString("strAppointmentBook_AutomaticRecallPerformance", resourceCulture);
            }
        }
        
        public static string strAppointmentBook_BookingCategoryEdit {
            get {
                return ResourceManager.GetString("strAppointmentBook_BookingCategoryEdit", resourceCulture);
            }
        }
        
        public static string strAppointmentBook_BookingmodelRegistration {
            get {
                return ResourceManager.GetString("strAppointmentBook_BookingmodelRegistration", resourceCulture);
            }
        }
        
        public static string strAppointmentBook_CancelledRegistration {
            get {
                return ResourceManager.GetString("strAppointmentBook_CancelledRegistration", resourceCulture);
            }
        }
        
        public static string strAppointmentBook_EditPreblock {
            get {
                return ResourceManager.GetString("strAppointmentBook_EditPreblock", resourceCulture);
            }
        }
        
        public static string strAppointmentBook_ManageAppointmentBookViews {
            get {
                return ResourceManager.GetString("strAppointmentBook_ManageAppointmentBookViews", resourceCulture);
            }
        }
        
        public static string strAppointmentBook_MovedRegistration {
            get {
                return ResourceManager.GetString("strAppointmentBook_MovedRegistration", resourceCulture);
            }
        }
        
        public static string strAppointmentBook_PatientsOfTheDay {
            get {
                return ResourceManager.GetString("strAppointmentBook_PatientsOfTheDay", resourceCulture);
            }
        }
        
        public static string strAppointmentBook_PreblockRegistration {
            get {
                return ResourceManager.GetString("strAppointmentBook_PreblockRegistration", resourceCulture);
            }
        }
        
        public static string strAppointmentBook_RecallCardPrintout {
            get {
                return ResourceManager.GetString("strAppointmentBook_RecallCardPrintout", resourceCulture);
            }
        }
        
        public static string strAppointmentBook_Registration {
            get {
                return ResourceManager.GetString("strAppointmentBook_Registration", resourceCulture);
            }
        }
        
        public static string strAppointmentBook_ReportText {
            get {
                return ResourceManager.GetString("strAppointmentBook_ReportText", resourceCulture);
            }
        }
        
        public static string strAppointmentBook_ResourceRegistration {
            get {
                return ResourceManager.GetString("strAppointmentBook_ResourceRegistration", resourceCulture);
            }
        }
        
        public static string strAppointmentBook_ShowIncome {
            get {
                return ResourceManager.GetString("strAppointmentBook_ShowIncome", resourceCulture);
            }
        }
        
        public static string strAppointmentBook_WaitingList {
            get {
                return ResourceManager.GetString("strAppointmentBook_WaitingList", resourceCulture);
            }
        }
        
        public static string strAppointmentBook_Workschema {
            get {
                return ResourceManager.GetString("strAppointmentBook_Workschema", resourceCulture);
            }
        }
        
        public static string strAppointmentStatistics {
            get {
                return ResourceManager.GetString("strAppointmentStatistics", resourceCulture);
            }
        }
        
        public static string strArchiveListing_MergeAddress {
            get {
                return ResourceManager.GetString("strArchiveListing_MergeAddress", resourceCulture);
            }
        }
        
        public static string strArriivalRegisterNoAppointmentText {
            get {
                return ResourceManager.GetString("strArriivalRegisterNoAppointmentText", resourceCulture);
            }
        }
        
        public static string strArrivalPatientFound {
            get {
                return ResourceManager.GetString("strArrivalPatientFound", resourceCulture);
            }
        }
        
        public static string strArrivalRegister {
            get {
                return ResourceManager.GetString("strArrivalRegister", resourceCulture);
            }
        }
        
        public static string strArrivalRegisterCanNotFindPatient {
            get {
                return ResourceManager.GetString("strArrivalRegisterCanNotFindPatient", resourceCulture);
            }
        }
        
        public static string strArrivalRegisterGreetingText {
            get {
                return ResourceManager.GetString("strArrivalRegisterGreetingText", resourceCulture);
            }
        }
        
        public static string strAsthma {
            get {
                return ResourceManager.GetString("strAsthma", resourceCulture);
            }
        }
        
        public static string strAutoimmuneDisease {
            get {
                return ResourceManager.GetString("strAutoimmuneDisease", resourceCulture);
            }
        }
        
        public static string strBadBreath {
            get {
                return ResourceManager.GetString("strBadBreath", resourceCulture);
            }
        }
        
        public static string strBleedingGums {
            get {
                return ResourceManager.GetString("strBleedingGums", resourceCulture);
            }
        }
        
        public static string strBruxism {
            get {
                return ResourceManager.GetString("strBruxism", resourceCulture);
            }
        }
        
        public static string strBusiness_EconomicsSettings {
            get {
                return ResourceManager.GetString("strBusiness_EconomicsSettings", resourceCulture);
            }
        }
        
        public static string strBusiness_OtherSettings {
            get {
                return ResourceManager.GetString("strBusiness_OtherSettings", resourceCulture);
            }
        }
        
        public static string strBusiness_RecallSystem {
            get {
                return ResourceManager.GetString("strBusiness_RecallSystem", resourceCulture);
            }
        }
        
        public static string strBusiness_Registration {
            get {
                return ResourceManager.GetString("strBusiness_Registration", resourceCulture);
            }
        }
        
        public static string strCancellationOfRemittanceAndRemittanceResponse {
            get {
                return ResourceManager.GetString("strCancellationOfRemittanceAndRemittanceResponse", resourceCulture);
            }
        }
        
        public static string strCancer {
            get {
                return ResourceManager.GetString("strCancer", resourceCulture);
            }
        }
        
        public static string strCaveFromFm {
            get {
                return ResourceManager.GetString("strCaveFromFm", resourceCulture);
            }
        }
        
        public static string strCEPH {
            get {
                return ResourceManager.GetString("strCEPH", resourceCulture);
            }
        }
        
        public static string strCerebralHaemmorhage {
            get {
                return ResourceManager.GetString("strCerebralHaemmorhage", resourceCulture);
            }
        }
        
        public static string strChangeStatusOnDialogue {
            get {
                return ResourceManager.GetString("strChangeStatusOnDialogue", resourceCulture);
            }
        }
        
        public static string strChangeStatusOnReceivedRemittance {
            get {
                return ResourceManager.GetString("strChangeStatusOnReceivedRemittance", resourceCulture);
            }
        }
        
        public static string strChangeStatusOnSentRemittance {
            get {
                return ResourceManager.GetString("strChangeStatusOnSentRemittance", resourceCulture);
            }
        }
        
        public static string strComplicAfterDentCare {
            get {
                return ResourceManager.GetString("strComplicAfterDentCare", resourceCulture);
            }
        }
        
        public static string strComputer_Registration {
            get {
                return ResourceManager.GetString("strComputer_Registration", resourceCulture);
            }
        }
        
        public static string strComputer_Settings {
            get {
                return ResourceManager.GetString("strComputer_Settings", resourceCulture);
            }
        }
        
        public static string strComputer_Settings_General {
            get {
                return ResourceManager.GetString("strComputer_Settings_General", resourceCulture);
            }
        }
        
        public static string strConvertChair {
            get {
                return ResourceManager.GetString("strConvertChair", resourceCulture);
            }
        }
        
        public static string strConvertFirstPlannerName {
            get {
                return ResourceManager.GetString("strConvertFirstPlannerName", resourceCulture);
            }
        }
        
        public static string strConvertRoom {
            get {
                return ResourceManager.GetString("strConvertRoom", resourceCulture);
            }
        }
        
        public static string strCostEstimate_Text {
            get {
                return ResourceManager.GetString("strCostEstimate_Text", resourceCulture);
            }
        }
        
        public static string strCostEstimate_TypeText {
            get {
                return ResourceManager.GetString("strCostEstimate_TypeText", resourceCulture);
            }
        }
        
        public static string strDentalRecord_ChangeGraphics {
            get {
                return ResourceManager.GetString("strDentalRecord_ChangeGraphics", resourceCulture);
            }
        }
        
        public static string strDentalRecord_CompletedRegistration {
            get {
                return ResourceManager.GetString("strDentalRecord_CompletedRegistration", resourceCulture);
            }
        }
        
        public static string strDentalRecord_CreateEditDocumentTemplate {
            get {
                return ResourceManager.GetString("strDentalRecord_CreateEditDocumentTemplate", resourceCulture);
            }
        }
        
        public static string strDentalRecord_DeactivateClinicalFindings {
            get {
                return ResourceManager.GetString("strDentalRecord_DeactivateClinicalFindings", resourceCulture);
            }
        }
        
        public static string strDentalRecord_DentalHealtData {
            get {
                return ResourceManager.GetString("strDentalRecord_DentalHealtData", resourceCulture);
            }
        }
        
        public static string strDentalRecord_DentalRecordPrintout {
            get {
                return ResourceManager.GetString("strDentalRecord_DentalRecordPrintout", resourceCulture);
            }
        }
        
        public static string strDentalRecord_DiagnoseRegistration {
            get {
                return ResourceManager.GetString("strDentalRecord_DiagnoseRegistration", resourceCulture);
            }
        }
        
        public static string strDentalRecord_FileHandling {
            get {
                return ResourceManager.GetString("strDentalRecord_FileHandling", resourceCulture);
            }
        }
        
        public static string strDentalRecord_ImpressionTrays {
            get {
                return ResourceManager.GetString("strDentalRecord_ImpressionTrays", resourceCulture);
            }
        }
        
        public static string strDentalRecord_PermanentDeleteOfAttachment {
            get {
                return ResourceManager.GetString("strDentalRecord_PermanentDeleteOfAttachment", resourceCulture);
            }
        }
        
        public static string strDentalRecord_PlannedRegistration {
            get {
                return ResourceManager.GetString("strDentalRecord_PlannedRegistration", resourceCulture);
            }
        }
        
        public static string strDentalRecord_PSD {
            get {
                return ResourceManager.GetString("strDentalRecord_PSD", resourceCulture);
            }
        }
        
        public static string strDentalRecord_PSP {
            get {
                return ResourceManager.GetString("strDentalRecord_PSP", resourceCulture);
            }
        }
        
        public static string strDentalRecord_PSU {
            get {
                return ResourceManager.GetString("strDentalRecord_PSU", resourceCulture);
            }
        }
        
        public static string strDentalRecord_ReferencePrintout {
            get {
                return ResourceManager.GetString("strDentalRecord_ReferencePrintout", resourceCulture);
            }
        }
        
        public static string strDentalRecord_ReferenceRegistration {
            get {
                return ResourceManager.GetString("strDentalRecord_ReferenceRegistration", resourceCulture);
            }
        }
        
        public static string strDentalRecord_ReferralPrintout {
            get {
                return ResourceManager.GetString("strDentalRecord_ReferralPrintout", resourceCulture);
            }
        }
        
        public static string strDentalRecord_ReferralRegistration {
            get {
                return ResourceManager.GetString("strDentalRecord_ReferralRegistration", resourceCulture);
            }
        }
        
        public static string strDentalRecord_RollbackTreatmentRecords {
            get {
                return ResourceManager.GetString("strDentalRecord_RollbackTreatmentRecords", resourceCulture);
            }
        }
        
        public static string strDentalRecord_Settings {
            get {
                return ResourceManager.GetString("strDentalRecord_Settings", resourceCulture);
            }
        }
        
        public static string strDentalRecord_Signing {
            get {
                return ResourceManager.GetString("strDentalRecord_Signing", resourceCulture);
            }
        }
        
        public static string strDentalRecord_SignStudentDentalRecords {
            get {
                return ResourceManager.GetString("strDentalRecord_SignStudentDentalRecords", resourceCulture);
            }
        }
        
        public static string strDiabetes {
            get {
                return ResourceManager.GetString("strDiabetes", resourceCulture);
            }
        }
        
        public static string strDRStatistics {
            get {
                return ResourceManager.GetString("strDRStatistics", resourceCulture);
            }
        }
        
        public static string strDryMouth {
            get {
                return ResourceManager.GetString("strDryMouth", resourceCulture);
            }
        }
        
        public static string strDystopia {
            get {
                return ResourceManager.GetString("strDystopia", resourceCulture);
            }
        }
        
        public static string strEarsNoseThroat {
            get {
                return ResourceManager.GetString("strEarsNoseThroat", resourceCulture);
            }
        }
        
        public static string strEconomy_AutomaticBilling {
            get {
                return ResourceManager.GetString("strEconomy_AutomaticBilling", resourceCulture);
            }
        }
        
        public static string strEconomy_Book {
            get {
                return ResourceManager.GetString("strEconomy_Book", resourceCulture);
            }
        }
        
        public static string strEconomy_BusinessInformation {
            get {
                return ResourceManager.GetString("strEconomy_BusinessInformation", resourceCulture);
            }
        }
        
        public static string strEconomy_CashCard {
            get {
                return ResourceManager.GetString("strEconomy_CashCard", resourceCulture);
            }
        }
        
        public static string strEconomy_ChangeStatusManualSettlement {
            get {
                return ResourceManager.GetString("strEconomy_ChangeStatusManualSettlement", resourceCulture);
            }
        }
        
        public static string strEconomy_ClearBusinessEconomicsPassword {
            get {
                return ResourceManager.GetString("strEconomy_ClearBusinessEconomicsPassword", resourceCulture);
            }
        }
        
        public static string strEconomy_ClearEmployeeEconomicsPassword {
            get {
                return ResourceManager.GetString("strEconomy_ClearEmployeeEconomicsPassword", resourceCulture);
            }
        }
        
        public static string strEconomy_CommunicateWithSocialSecurityInsurance {
            get {
                return ResourceManager.GetString("strEconomy_CommunicateWithSocialSecurityInsurance", resourceCulture);
            }
        }
        
        public static string strEconomy_CostEstimateCreation {
            get {
                return ResourceManager.GetString("strEconomy_CostEstimateCreation", resourceCulture);
            }
        }
        
        public static string strEconomy_DatabaseInformation {
            get {
                return ResourceManager.GetString("strEconomy_DatabaseInformation", resourceCulture);
            }
        }
        
        public static string strEconomy_DentalBillCreation {
            get {
                return ResourceManager.GetString("strEconomy_DentalBillCreation", resourceCulture);
            }
        }
        
        public static string strEconomy_ElectronicCollectingBill {
            get {
                return ResourceManager.GetString("strEconomy_ElectronicCollectingBill", resourceCulture);
            }
        }
        
        public static string strEconomy_EnterpriseInformation {
            get {
                return ResourceManager.GetString("strEconomy_EnterpriseInformation", resourceCulture);
            }
        }
        
        public static string strEconomy_ExportInvoice {
            get {
                return ResourceManager.GetString("strEconomy_ExportInvoice", resourceCulture);
            }
        }
        
        public static string strEconomy_InitialBalance {
            get {
                return ResourceManager.GetString("strEconomy_InitialBalance", resourceCulture);
            }
        }
        
        public static string strEconomy_InvoicePerformance {
            get {
                return ResourceManager.GetString("strEconomy_InvoicePerformance", resourceCulture);
            }
        }
        
        public static string strEconomy_ManageDiscountGroups {
            get {
                return ResourceManager.GetString("strEconomy_ManageDiscountGroups", resourceCulture);
            }
        }
        
        public static string strEconomy_OcrReadFromFile {
            get {
                return ResourceManager.GetString("strEconomy_OcrReadFromFile", resourceCulture);
            }
        }
        
        public static string strEconomy_OtherSettings {
            get {
                return ResourceManager.GetString("strEconomy_OtherSettings", resourceCulture);
            }
        }
        
        public static string strEconomy_PaymentViewSettings {
            get {
                return ResourceManager.GetString("strEconomy_PaymentViewSettings", resourceCulture);
            }
        }
        
        public static string strEconomy_PersonalInformation {
            get {
                return ResourceManager.GetString("strEconomy_PersonalInformation", resourceCulture);
            }
        }
        
        public static string strEconomy_ReversalCreditSocialSettlement {
            get {
                return ResourceManager.GetString("strEconomy_ReversalCreditSocialSettlement", resourceCulture);
            }
        }
        
        public static string strEconomy_SetInvioceAsLoss {
            get {
                return ResourceManager.GetString("strEconomy_SetInvioceAsLoss", resourceCulture);
            }
        }
        
        public static string strEconomy_ShowReports {
            get {
                return ResourceManager.GetString("strEconomy_ShowReports", resourceCulture);
            }
        }
        
        public static string strEconomy_TransferBusinessEconomics {
            get {
                return ResourceManager.GetString("strEconomy_TransferBusinessEconomics", resourceCulture);
            }
        }
        
        public static string strEconomy_ViewPatientEconomics {
            get {
                return ResourceManager.GetString("strEconomy_ViewPatientEconomics", resourceCulture);
            }
        }
        
        public static string strElectronicDialogue {
            get {
                return ResourceManager.GetString("strElectronicDialogue", resourceCulture);
            }
        }
        
        public static string strElectronicDialogue_Answer {
            get {
                return ResourceManager.GetString("strElectronicDialogue_Answer", resourceCulture);
            }
        }
        
        public static string strElectronicDialogue_Printout {
            get {
                return ResourceManager.GetString("strElectronicDialogue_Printout", resourceCulture);
            }
        }
        
        public static string strElectronicRemittance {
            get {
                return ResourceManager.GetString("strElectronicRemittance", resourceCulture);
            }
        }
        
        public static string strElectronicRemittance_Printout {
            get {
                return ResourceManager.GetString("strElectronicRemittance_Printout", resourceCulture);
            }
        }
        
        public static string strElectronicRemittanceResponse {
            get {
                return ResourceManager.GetString("strElectronicRemittanceResponse", resourceCulture);
            }
        }
        
        public static string strElectronicRemittanceResponse_Printout {
            get {
                return ResourceManager.GetString("strElectronicRemittanceResponse_Printout", resourceCulture);
            }
        }
        
        public static string strEmployee_ConnectToBusiness {
            get {
                return ResourceManager.GetString("strEmployee_ConnectToBusiness", resourceCulture);
            }
        }
        
        public static string strEmployee_ConnectToTeam {
            get {
                return ResourceManager.GetString("strEmployee_ConnectToTeam", resourceCulture);
            }
        }
        
        public static string strEmployee_Emergency_Access {
            get {
                return ResourceManager.GetString("strEmployee_Emergency_Access", resourceCulture);
            }
        }
        
        public static string strEmployee_Employee_General {
            get {
                return ResourceManager.GetString("strEmployee_Employee_General", resourceCulture);
            }
        }
        
        public static string strEmployee_Employee_Prescription {
            get {
                return ResourceManager.GetString("strEmployee_Employee_Prescription", resourceCulture);
            }
        }
        
        public static string strEmployee_Employee_PrescriptionLists {
            get {
                return ResourceManager.GetString("strEmployee_Employee_PrescriptionLists", resourceCulture);
            }
        }
        
        public static string strEmployee_EmployeeSettings {
            get {
                return ResourceManager.GetString("strEmployee_EmployeeSettings", resourceCulture);
            }
        }
        
        public static string strEmployee_PredefinedPrescriptions {
            get {
                return ResourceManager.GetString("strEmployee_PredefinedPrescriptions", resourceCulture);
            }
        }
        
        public static string strEmployee_Registration {
            get {
                return ResourceManager.GetString("strEmployee_Registration", resourceCulture);
            }
        }
        
        public static string strEmployee_WorkingHours {
            get {
                return ResourceManager.GetString("strEmployee_WorkingHours", resourceCulture);
            }
        }
        
        public static string strEnterprise_Registration {
            get {
                return ResourceManager.GetString("strEnterprise_Registration", resourceCulture);
            }
        }
        
        public static string strEpilepsy {
            get {
                return ResourceManager.GetString("strEpilepsy", resourceCulture);
            }
        }
        
        public static string strFacialTrauma {
            get {
                return ResourceManager.GetString("strFacialTrauma", resourceCulture);
            }
        }
        
        public static string strFeverOfGout {
            get {
                return ResourceManager.GetString("strFeverOfGout", resourceCulture);
            }
        }
        
        public static string strFood {
            get {
                return ResourceManager.GetString("strFood", resourceCulture);
            }
        }
        
        public static string strFree {
            get {
                return ResourceManager.GetString("strFree", resourceCulture);
            }
        }
        
        public static string strHaemophilia {
            get {
                return ResourceManager.GetString("strHaemophilia", resourceCulture);
            }
        }
        
        public static string strHeadNeckRadiotherapy {
            get {
                return ResourceManager.GetString("strHeadNeckRadiotherapy", resourceCulture);
            }
        }
        
        public static string strHearingDisorder {
            get {
                return ResourceManager.GetString("strHearingDisorder", resourceCulture);
            }
        }
        
        public static string strHeart {
            get {
                return ResourceManager.GetString("strHeart", resourceCulture);
            }
        }
        
        public static string strHelfoApplication {
            get {
                return ResourceManager.GetString("strHelfoApplication", resourceCulture);
            }
        }
        
        public static string strHepatitis {
            get {
                return ResourceManager.GetString("strHepatitis", resourceCulture);
            }
        }
        
        public static string strHighBloodPressure {
            get {
                return ResourceManager.GetString("strHighBloodPressure", resourceCulture);
            }
        }
        
        public static string strHIVAIDS {
            get {
                return ResourceManager.GetString("strHIVAIDS", resourceCulture);
            }
        }
        
        public static string strImmunologicDisease {
            get {
                return ResourceManager.GetString("strImmunologicDisease", resourceCulture);
            }
        }
        
        public static string strKidneyDisease {
            get {
                return ResourceManager.GetString("strKidneyDisease", resourceCulture);
            }
        }
        
        public static string strLatex {
            get {
                return ResourceManager.GetString("strLatex", resourceCulture);
            }
        }
        
        public static string strLicenseAdministration {
            get {
                return ResourceManager.GetString("strLicenseAdministration", resourceCulture);
            }
        }
        
        public static string strLocalAnaesthesia {
            get {
                return ResourceManager.GetString("strLocalAnaesthesia", resourceCulture);
            }
        }
        
        public static string strLungDisease {
            get {
                return ResourceManager.GetString("strLungDisease", resourceCulture);
            }
        }
        
        public static string strManageDistrict {
            get {
                return ResourceManager.GetString("strManageDistrict", resourceCulture);
            }
        }
        
        public static string strMaterial {
            get {
                return ResourceManager.GetString("strMaterial", resourceCulture);
            }
        }
        
        public static string strMentalHealthProblems {
            get {
                return ResourceManager.GetString("strMentalHealthProblems", resourceCulture);
            }
        }
        
        public static string strMobilityDisorder {
            get {
                return ResourceManager.GetString("strMobilityDisorder", resourceCulture);
            }
        }
        
        public static string strMouthBreather {
            get {
                return ResourceManager.GetString("strMouthBreather", resourceCulture);
            }
        }
        
        public static string strMouthWound {
            get {
                return ResourceManager.GetString("strMouthWound", resourceCulture);
            }
        }
        
        public static string strNeurologicalDisease {
            get {
                return ResourceManager.GetString("strNeurologicalDisease", resourceCulture);
            }
        }
        
        public static string strNickel {
            get {
                return ResourceManager.GetString("strNickel", resourceCulture);
            }
        }
        
        public static string strNothingToObserve {
            get {
                return ResourceManager.GetString("strNothingToObserve", resourceCulture);
            }
        }
        
        public static string strNourishmentDiet {
            get {
                return ResourceManager.GetString("strNourishmentDiet", resourceCulture);
            }
        }
        
        public static string strOpusModules_AppIsReadOnly {
            get {
                return ResourceManager.GetString("strOpusModules_AppIsReadOnly", resourceCulture);
            }
        }
        
        public static string strOpusModules_Certificate {
            get {
                return ResourceManager.GetString("strOpusModules_Certificate", resourceCulture);
            }
        }
        
        public static string strOpusModules_Demo {
            get {
                return ResourceManager.GetString("strOpusModules_Demo", resourceCulture);
            }
        }
        
        public static string strOpusModules_DentalSurgeon {
            get {
                return ResourceManager.GetString("strOpusModules_DentalSurgeon", resourceCulture);
            }
        }
        
        public static string strOpusModules_Orthodontist {
            get {
                return ResourceManager.GetString("strOpusModules_Orthodontist", resourceCulture);
            }
        }
        
        public static string strOpusModules_Psychologist {
            get {
                return ResourceManager.GetString("strOpusModules_Psychologist", resourceCulture);
            }
        }
        
        public static string strOralHealth {
            get {
                return ResourceManager.GetString("strOralHealth", resourceCulture);
            }
        }
        
        public static string strOrganTransplantationJointProsthesis {
            get {
                return ResourceManager.GetString("strOrganTransplantationJointProsthesis", resourceCulture);
            }
        }
        
        public static string strOther {
            get {
                return ResourceManager.GetString("strOther", resourceCulture);
            }
        }
        
        public static string strParkinsonsDisease {
            get {
                return ResourceManager.GetString("strParkinsonsDisease", resourceCulture);
            }
        }
        
        public static string strPatient_AddCustomersExceptPatients {
            get {
                return ResourceManager.GetString("strPatient_AddCustomersExceptPatients", resourceCulture);
            }
        }
        
        public static string strPatient_ConnectPatientToDiscountGroups {
            get {
                return ResourceManager.GetString("strPatient_ConnectPatientToDiscountGroups", resourceCulture);
            }
        }
        
        public static string strPatient_DentalRecord {
            get {
                return ResourceManager.GetString("strPatient_DentalRecord", resourceCulture);
            }
        }
        
        public static string strPatient_Export {
            get {
                return ResourceManager.GetString("strPatient_Export", resourceCulture);
            }
        }
        
        public static string strPatient_Health {
            get {
                return ResourceManager.GetString("strPatient_Health", resourceCulture);
            }
        }
        
        public static string strPatient_Health_University {
            get {
                return ResourceManager.GetString("strPatient_Health_University", resourceCulture);
            }
        }
        
        public static string strPatient_HealthPrintout {
            get {
                return ResourceManager.GetString("strPatient_HealthPrintout", resourceCulture);
            }
        }
        
        public static string strPatient_HealthPrintout_University {
            get {
                return ResourceManager.GetString("strPatient_HealthPrintout_University", resourceCulture);
            }
        }
        
        public static string strPatient_Import {
            get {
                return ResourceManager.GetString("strPatient_Import", resourceCulture);
            }
        }
        
        public static string strPatient_Locked {
            get {
                return ResourceManager.GetString("strPatient_Locked", resourceCulture);
            }
        }
        
        public static string strPatient_NotesRegistration {
            get {
                return ResourceManager.GetString("strPatient_NotesRegistration", resourceCulture);
            }
        }
        
        public static string strPatient_PatinetProtected {
            get {
                return ResourceManager.GetString("strPatient_PatinetProtected", resourceCulture);
            }
        }
        
        public static string strPatient_Recall {
            get {
                return ResourceManager.GetString("strPatient_Recall", resourceCulture);
            }
        }
        
        public static string strPatient_Registration {
            get {
                return ResourceManager.GetString("strPatient_Registration", resourceCulture);
            }
        }
        
        public static string strPatient_RegistryCardPrintout {
            get {
                return ResourceManager.GetString("strPatient_RegistryCardPrintout", resourceCulture);
            }
        }
        
        public static string strPatient_SelectBlueLight {
            get {
                return ResourceManager.GetString("strPatient_SelectBlueLight", resourceCulture);
            }
        }
        
        public static string strPatient_SelectProtected {
            get {
                return ResourceManager.GetString("strPatient_SelectProtected", resourceCulture);
            }
        }
        
        public static string strPatientLojalty {
            get {
                return ResourceManager.GetString("strPatientLojalty", resourceCulture);
            }
        }
        
        public static string strPatientStatistics {
            get {
                return ResourceManager.GetString("strPatientStatistics", resourceCulture);
            }
        }
        
        public static string strPayment {
            get {
                return ResourceManager.GetString("strPayment", resourceCulture);
            }
        }
        
        public static string strPenicillin {
            get {
                return ResourceManager.GetString("strPenicillin", resourceCulture);
            }
        }
        
        public static string strPhone_Fax {
            get {
                return ResourceManager.GetString("strPhone_Fax", resourceCulture);
            }
        }
        
        public static string strPhone_Home {
            get {
                return ResourceManager.GetString("strPhone_Home", resourceCulture);
            }
        }
        
        public static string strPhone_Mobile {
            get {
                return ResourceManager.GetString("strPhone_Mobile", resourceCulture);
            }
        }
        
        public static string strPhone_Work {
            get {
                return ResourceManager.GetString("strPhone_Work", resourceCulture);
            }
        }
        
        public static string strPollen {
            get {
                return ResourceManager.GetString("strPollen", resourceCulture);
            }
        }
        
        public static string strPredefinedText {
            get {
                return ResourceManager.GetString("strPredefinedText", resourceCulture);
            }
        }
        
        public static string strPrevious {
            get {
                return ResourceManager.GetString("strPrevious", resourceCulture);
            }
        }
        
        public static string strPricelist {
            get {
                return ResourceManager.GetString("strPricelist", resourceCulture);
            }
        }
        
        public static string strPsychologist {
            get {
                return ResourceManager.GetString("strPsychologist", resourceCulture);
            }
        }
        
        public static string strRefEpi {
            get {
                return ResourceManager.GetString("strRefEpi", resourceCulture);
            }
        }
        
        public static string strReport_PerioStatistics {
            get {
                return ResourceManager.GetString("strReport_PerioStatistics", resourceCulture);
            }
        }
        
        public static string strRestTreatment {
            get {
                return ResourceManager.GetString("strRestTreatment", resourceCulture);
            }
        }
        
        public static string strRheumaticDisease {
            get {
                return ResourceManager.GetString("strRheumaticDisease", resourceCulture);
            }
        }
        
        public static string strRoom_Registration {
            get {
                return ResourceManager.GetString("strRoom_Registration", resourceCulture);
            }
        }
        
        public static string strRoom_Settings {
            get {
                return ResourceManager.GetString("strRoom_Settings", resourceCulture);
            }
        }
        
        public static string strShowMessageCentral {
            get {
                return ResourceManager.GetString("strShowMessageCentral", resourceCulture);
            }
        }
        
        public static string strSmokerSnuffUser {
            get {
                return ResourceManager.GetString("strSmokerSnuffUser", resourceCulture);
            }
        }
        
        public static string strSMSList {
            get {
                return ResourceManager.GetString("strSMSList", resourceCulture);
            }
        }
        
        public static string strSpeechDisorder {
            get {
                return ResourceManager.GetString("strSpeechDisorder", resourceCulture);
            }
        }
        
        public static string strStatistics {
            get {
                return ResourceManager.GetString("strStatistics", resourceCulture);
            }
        }
        
        public static string strStomachAndIntestinalDisease {
            get {
                return ResourceManager.GetString("strStomachAndIntestinalDisease", resourceCulture);
            }
        }
        
        public static string strTenderBitingMuscles {
            get {
                return ResourceManager.GetString("strTenderBitingMuscles", resourceCulture);
            }
        }
        
        public static string strThirdPartyModules_Announcement {
            get {
                return ResourceManager.GetString("strThirdPartyModules_Announcement", resourceCulture);
            }
        }
        
        public static string strThirdPartyModules_ConnectToNavet {
            get {
                return ResourceManager.GetString("strThirdPartyModules_ConnectToNavet", resourceCulture);
            }
        }
        
        public static string strThirdPartyModules_CTakt {
            get {
                return ResourceManager.GetString("strThirdPartyModules_CTakt", resourceCulture);
            }
        }
        
        public static string strThirdPartyModules_ElectronicSIInvoice {
            get {
                return ResourceManager.GetString("strThirdPartyModules_ElectronicSIInvoice", resourceCulture);
            }
        }
        
        public static string strThirdPartyModules_PRIVILIX {
            get {
                return ResourceManager.GetString("strThirdPartyModules_PRIVILIX", resourceCulture);
            }
        }
        
        public static string strThirdPartyModules_PRIVILIX_PatientSearch {
            get {
                return ResourceManager.GetString("strThirdPartyModules_PRIVILIX_PatientSearch", resourceCulture);
            }
        }
        
        public static string strThirdPartyModules_PRIVILIX_PatientUpdate {
            get {
                return ResourceManager.GetString("strThirdPartyModules_PRIVILIX_PatientUpdate", resourceCulture);
            }
        }
        
        public static string strThirdPartyModules_PRIVILIX_ServiceSettings {
            get {
                return ResourceManager.GetString("strThirdPartyModules_PRIVILIX_ServiceSettings", resourceCulture);
            }
        }
        
        public static string strThirdPartyModules_OCR {
            get {
                return ResourceManager.GetString("strThirdPartyModules_OCR", resourceCulture);
            }
        }
        
        public static string strThirdPartyModules_OpusEconomy {
            get {
                return ResourceManager.GetString("strThirdPartyModules_OpusEconomy", resourceCulture);
            }
        }
        
        public static string strThirdPartyModules_SearchMaster {
            get {
                return ResourceManager.GetString("strThirdPartyModules_SearchMaster", resourceCulture);
            }
        }
        
        public static string strThumbSucker {
            get {
                return ResourceManager.GetString("strThumbSucker", resourceCulture);
            }
        }
        
        public static string strTreatmentlist {
            get {
                return ResourceManager.GetString("strTreatmentlist", resourceCulture);
            }
        }
        
        public static string strUniversityPatientStatus {
            get {
                return ResourceManager.GetString("strUniversityPatientStatus", resourceCulture);
            }
        }
        
        public static string strUniversityTreatmentGroups {
            get {
                return ResourceManager.GetString("strUniversityTreatmentGroups", resourceCulture);
            }
        }
        
        public static string strVisionDisorder {
            get {
                return ResourceManager.GetString("strVisionDisorder", resourceCulture);
            }
        }
        
        public static string strWaitingList {
            get {
                return ResourceManager.GetString("strWaitingList", resourceCulture);
            }
        }
        
        public static string strWriteEprescription {
            get {
                return ResourceManager.GetString("strWriteEprescription", resourceCulture);
            }
        }
        
        public static byte[] Supply32 {
            get {
                object obj = ResourceManager.GetObject("Supply32", resourceCulture);
                return ((byte[])(obj));
            }
        }
        
        public static string UpdateFromKRR {
            get {
                return ResourceManager.GetString("UpdateFromKRR", resourceCulture);
            }
        }
        
        public static string ViewPivotBookingStatus_Absentee {
            get {
                return ResourceManager.GetString("ViewPivotBookingStatus_Absentee", resourceCulture);
            }
        }
        
        public static string ViewPivotBookingStatus_Active {
            get {
                return ResourceManager.GetString("ViewPivotBookingStatus_Active", resourceCulture);
            }
        }
        
        public static string ViewPivotBookingStatus_ActiveHistory {
            get {
                return ResourceManager.GetString("ViewPivotBookingStatus_ActiveHistory", resourceCulture);
            }
        }
        
        public static string ViewPivotBookingStatus_Cancelled {
            get {
                return ResourceManager.GetString("ViewPivotBookingStatus_Cancelled", resourceCulture);
            }
        }
        
        public static string ViewPivotBookingStatus_DeletedScedular {
            get {
                return ResourceManager.GetString("ViewPivotBookingStatus_DeletedScedular", resourceCulture);
            }
        }
        
        public static string ViewPivotBookingStatus_MovedClinic {
            get {
                return ResourceManager.GetString("ViewPivotBookingStatus_MovedClinic", resourceCulture);
            }
        }
        
        public static string ViewPivotBookingStatus_MovedPatient {
            get {
                return ResourceManager.GetString("ViewPivotBookingStatus_MovedPatient", resourceCulture);
            }
        }
        
        public static string ViewPivotBookingStatus_MovedQS {
            get {
                return ResourceManager.GetString("ViewPivotBookingStatus_MovedQS", resourceCulture);
            }
        }
        
        public static string ViewPivotBookingStatus_Unknown {
            get {
                return ResourceManager.GetString("ViewPivotBookingStatus_Unknown", resourceCulture);
            }
        }
    }
}
