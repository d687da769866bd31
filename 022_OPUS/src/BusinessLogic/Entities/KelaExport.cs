/*
 * Builds one fixed-width text record for a settlement export, with one instance per record. The
 * constructor fixes the record type and the two-digit serial. One of the Add… methods then fills
 * the fields that type uses, and ToString joins them behind a common prefix. Most setters call
 * Guard to reject null or over-long input and then pad to the field's width, so a bad value throws
 * when it is assigned, not when the record is written. The record type chosen at construction, not
 * the Add… method called, decides which fields ToString emits, so the two must match.
 */
using OPUS.BusinessLogic.Attributes;
using System;
using System.Collections.Generic;
using System.Text.RegularExpressions;

namespace OPUS.BusinessLogic.Entities
{
    /// <summary>
    /// Each member's name is written as the record identifier after the prefix, so E yields one
    /// character and the rest yield two.
    /// </summary>
    public enum KelaRecordTypeEnum
    {
        E,
        E2,
        M1,
        H1,
        H2,
        T1,
        T2,
        M2,
        N1,
        N2
    }

    /// <summary>
    /// Every setter stores a normalized value, so a property reads back in padded form; setting
    /// PaymentID to "12" reads back as "0012".
    /// </summary>
    [InformationHolder]
    public class KelaExport
    {
        private KelaRecordTypeEnum recordType;
        private string _recordSerialNumber;
        private string employeeID;
        private string settlementNumber;
        private string currencyID;
        private string businessID;
        private string paymentID;
        private string customerSSN;
        private string paymentTreatmentData;
        private string healthCareTreatmentData;
        private string paymentForm;
        private string paymentNumber;
        private string facilityNumber;
        private string dateOfVisit;
        private string compensation;
        private string dentistNumber;
        private string commissionOtherInfo;
        private string procedureCode;
        private string performedProcedure;
        private string outsideOrdinaryTreatment;
        private string agreedIncrement;
        private string chargedPrice;
        private string reasonForCompensation;
        private string toothNumber;
        private string procedureOtherInfo;
        private string dentistName;
        private int amountOfDeductibleTimes;
        private string dateOfDeductibleRecoveryDay;
        private string otherInfo;
        private string examinationAndTreatmentCode;
        private string priceCharged;
        private string deductibleToPay;
        private string deductiblePayerCode;
        private string deductiblePayerName;
        private string numberOfSettlements;
        private string dentistCommissionSum;
        private string examinationAndTreatmentSum;
        private string physiotherapyCompensationSum;
        private string accountNumber;
        private string referenceNumber;
        private string billNumber;
        private string accountNumberIBAN;
        private string bankBICCode;
        private string _neededExaminationFrequency;

        public List<string> Records = new List<string>();

        /// <summary>
        /// The serial is zero-padded before the setter sees it, so 7 becomes "07"; 100 or -10 has
        /// three characters and Guard throws.
        /// </summary>
        public KelaExport(KelaRecordTypeEnum recordType, int recordSerialNumber)
        {
            RecordType = recordType;
            RecordSerialNumber = recordSerialNumber.ToString().PadLeft(2, '0');
        }

        public KelaRecordTypeEnum RecordType
        {
            get { return recordType; }
            set { recordType = value; }
        }

        /// <summary>
        /// Constant prefix that ToString puts at the start of every record.
        /// </summary>
        public string SettlementID
        {
            get { return "HT"; }
        }

        /// <summary>
        /// Enum name of the record type, e.g. "M1" for M1 and "E" for E.
        /// </summary>
        public string RecordID
        {
            get { return recordType.ToString(); }
        }

        /// <summary>
        /// Guard runs before padding, so only values of at most two characters pass; "5" is stored
        /// as "05".
        /// </summary>
        public string RecordSerialNumber { get { return _recordSerialNumber; } set { Guard(2, value); _recordSerialNumber = value.PadLeft(2, '0'); } }

#region Äitiyshuollon erityistoimien perustietojen tallentaminen (E)
        /// <summary>
        /// Right-padded with spaces to 11, so "123" is stored followed by eight spaces; both the E2
        /// and N1 layouts write it.
        /// </summary>
        public string EmployeeID { get { return employeeID; } set { Guard(11, value); employeeID = value.PadRight(11, ' '); } }
        /// <summary>
        /// Callers in this class pass a zero-padded number, so 5 arrives as "005" and the space
        /// padding never applies; 1000 has four digits and Guard throws.
        /// </summary>
        public string SettlementNumber { get { return settlementNumber; } set { Guard(3, value); settlementNumber = value.PadRight(3, ' '); } }
        public DateTime SettlementStartDate { get; set; }
        /// <summary>
        /// Eight digits, day then month then four-digit year, the same format as the other
        /// …AsString properties.
        /// </summary>
        public string SettlementStartDateAsString { get { return string.Format("{0:ddMMyyyy}", SettlementStartDate); } }
        /// <summary>
        /// One character at most; AddStartingRecordOfTheSettlement sets "E".
        /// </summary>
        public string CurrencyID { get { return currencyID; } set { Guard(1, value); currencyID = value; } }
        /// <summary>
        /// Unlike most text fields this one is padded on the left with spaces, so a seven-character
        /// value gets one leading space.
        /// </summary>
        public string BusinessID { get { return businessID; } set { Guard(8, value); businessID = value.PadLeft(8, ' '); } }

#endregion

#region Korvauserän maksutietojen tallennus (M1)
        /// <summary>
        /// Left-padded with zeros, so "12" is stored as "0012".
        /// </summary>
        public string PaymentID { get { return paymentID; } set { Guard(4, value); paymentID = value.PadLeft(4, '0'); } }
        public string CustomerSSN { get { return customerSSN; } set { Guard(11, value); customerSSN = value.PadRight(11, ' '); } }
        public string PaymentTreatmentData { get { return paymentTreatmentData; } set { Guard(12, value); paymentTreatmentData = value.PadRight(12, ' '); } }
        public string HealthCareTreatmentData { get { return healthCareTreatmentData; } set { Guard(12, value); healthCareTreatmentData = value.PadRight(12, ' '); } }
        public string PaymentForm { get { return paymentForm; } set { Guard(1, value); paymentForm = value.PadRight(1, ' '); } }
        public string PaymentNumber { get { return paymentNumber; } set { Guard(12, value); paymentNumber = value.PadRight(12, ' '); } }
        public DateTime PaymentDate { get; set; }
        public string PaymentDateAsString { get { return string.Format("{0:ddMMyyyy}", PaymentDate); } }

#endregion

#region Hammaslääkärin palkkion tietojen tallentaminen (H1)
        public DateTime DateOfVisit { get; set; }

        public string DateOfVisitAsString { get { return string.Format("{0:ddMMyyyy}", DateOfVisit); } }
        /// <summary>
        /// No Guard here; a value longer than 30 characters is cut to 30 so the H1 record keeps
        /// its width. A null value throws NullReferenceException.
        /// </summary>
        public string CommissionOtherInfo { get { return commissionOtherInfo; } set { if (value.Length > 30) value = value.Remove(30); commissionOtherInfo = value.PadRight(30, ' '); } }
        /// <summary>
        /// Not padded: Guard allows at most one character, and the value goes into the H1 record as
        /// it is, as that layout's last field.
        /// </summary>
        public string NeededExaminationFrequency { get { return _neededExaminationFrequency; } set { Guard(1, value); _neededExaminationFrequency = value; } }
#endregion

#region Toimenpiteiden tietojen tallentaminen (H2)
        public string ProcedureCode { get { return procedureCode; } set { Guard(5, value); procedureCode = value.PadRight(5, ' '); } }
        public string PerformedProcedure { get { return performedProcedure; } set { Guard(1, value); performedProcedure = value; } }
        /// <summary>
        /// No Guard on this and the next three fields: PadRight only widens, so a longer value is
        /// kept whole and widens the H2 record, and a null one throws NullReferenceException.
        /// </summary>
        public string OutsideOrdinaryTreatment { get { return outsideOrdinaryTreatment; } set { outsideOrdinaryTreatment = value.PadRight(1, ' '); } }
        public string AgreedIncrement { get { return agreedIncrement; } set { agreedIncrement = value.PadRight(1, ' '); } }
        public string ToothNumber { get { return toothNumber; } set { toothNumber = value.PadRight(2, ' '); } }
        public string ProcedureOtherInfo { get { return procedureOtherInfo; } set { procedureOtherInfo = value.PadRight(30, ' '); } }

#endregion

#region Sairaanhoitopalkkion / kuvantamistutkimuksen / fysioterapian yleisten tietojen tallentaminen (T1)
        /// <summary>
        /// Padded to at least 25 characters with no upper limit and no Guard.
        /// </summary>
        public string DentistName { get { return dentistName; } set { dentistName = value.PadRight(25, ' '); } }
        public DateTime ExaminationDate { get; set; }

        public string ExaminationDateAsString { get { return string.Format("{0:ddMMyyyy}", ExaminationDate); } }
        public string InfoDoctorsOrder { get; set; }
        /// <summary>
        /// The int is checked through its decimal text, so only 0 to 9 pass; 10 or -1 has two
        /// characters and throws.
        /// </summary>
        public int AmountOfDeductibleTimes { get { return amountOfDeductibleTimes; } set { Guard(1, value.ToString()); amountOfDeductibleTimes = value; } }
        public DateTime DateOfDeductible { get; set; }

        public string DateOfDeductibleAsString { get { return string.Format("{0:ddMMyyyy}", DateOfDeductible); } }
#endregion

#region Korvattavan tutkimus / hoitotoiminnon erityistietojen tallentaminen (T2)
        public string ExaminationTreatmentCode { get { return examinationAndTreatmentCode; } set { Guard(5, value); examinationAndTreatmentCode = value.PadRight(5, ' '); } }
        public DateTime ExaminationTreatmentDate { get; set; }

        public string ExaminationTreatmentDateAsString { get { return string.Format("{0:ddMMyyyy}", ExaminationTreatmentDate); } }
        public string AppliedInfo { get; set; }
#endregion

#region Korvauserän tilityssarjan jatkotietojen tallentaminen (M2)
        /// <summary>
        /// Up to ten characters, then right-padded with spaces, so "1500" is followed by six
        /// spaces.
        /// </summary>
        public string DeductibleToPay { get { return deductibleToPay; } set { Guard(10, value); IsDigits(value); deductibleToPay = value.PadRight(10, ' '); } }
        /// <summary>
        /// Unpadded and one character at most; the M2 case of ToString reads the backing field
        /// directly.
        /// </summary>
        public string DeductiblePayereCode { get { return deductiblePayerCode; } set { Guard(1, value); deductiblePayerCode = value; } }
        public string DeductiblePayerName
        {
            get { return deductiblePayerName; }
            set
            {
                // A longer name is cut to 30 characters so the M2 record keeps its width; a null
                // value throws NullReferenceException here, before any Guard.
                if (value.Length > 30) {
                    value = value.Remove(30);
                }
                if (DeductiblePayereCode == "M") Guard(30, value);
                deductiblePayerName = value.PadRight(30, ' ');
            }
        }
#endregion

#region Korvattavan hoidon tilitystiedostossa toimitettavat kokonaisarvot ja korvausten maksua koskevien tietojen tallentaminen (N1)
        /// <summary>
        /// AddEndingRecordOfTheSettlement zero-pads to four before assigning, so "7" arrives as
        /// "0007"; the space padding here only matters for direct assignment.
        /// </summary>
        public string NumberOfSettlements { get { return numberOfSettlements; } set { Guard(4, value); IsDigits(value); numberOfSettlements = value.PadRight(4, ' '); } }
        /// <summary>
        /// Sums allow up to 11 characters and are right-padded with spaces, as are the next two.
        /// </summary>
        public string DentistCommissionSum { get { return dentistCommissionSum; } set { Guard(11, value); IsDigits(value); dentistCommissionSum = value.PadRight(11, ' '); } }
        public string ExaminationAndTreatmentSum { get { return examinationAndTreatmentSum; } set { Guard(11, value); IsDigits(value); examinationAndTreatmentSum = value.PadRight(11, ' '); } }
        public string PhysiotherapyCompensationSum { get { return physiotherapyCompensationSum; } set { Guard(11, value); IsDigits(value); physiotherapyCompensationSum = value.PadRight(11, ' '); } }
        /// <summary>
        /// This and the next two fields are only padded, not guarded: a longer value passes through
        /// whole and a null one throws.
        /// </summary>
        public string AccountNumber { get { return accountNumber; } set { accountNumber = value.PadRight(14, ' '); } }
        public string ReferenceNumber { get { return referenceNumber; } set { referenceNumber = value.PadRight(20, ' '); } }
        public string BillNumber { get { return billNumber; } set { billNumber = value.PadRight(10, ' '); } }
#endregion

#region Korvattavan hoidon tilitystiedostossa toimitettavien IBAN ja BIC tietojen tallentaminen (N2)
        /// <summary>
        /// Up to 34 characters, right-padded with spaces.
        /// </summary>
        public string AccountNumberIBAN { get { return accountNumberIBAN; } set { Guard(34, value); accountNumberIBAN = value.PadRight(34, ' '); } }
        public string BankBICCode { get { return bankBICCode; } set { Guard(11, value); bankBICCode = value.PadRight(11, ' '); } }
#endregion

        /// <summary>
        /// Two-letter code that opens the body of the H1 ("HP") and T1 ("TH") records; other types
        /// get an empty string, and only those two layouts read it.
        /// </summary>
        public string CompensationType
        {
            get
            {
                if (recordType == KelaRecordTypeEnum.H1) return "HP";
                if (recordType == KelaRecordTypeEnum.T1) return "TH";
                return "";
            }
        }
        /// <summary>
        /// Shared by the H1, T1 and T2 layouts; padded to five characters but not guarded.
        /// </summary>
        public string FacilityNumber { get { return facilityNumber; } set { facilityNumber = value.PadRight(5, ' '); } }
        public string Compensation { get { return compensation; } set { Guard(8, value); compensation = value.PadRight(8, ' '); } }
        /// <summary>
        /// ASCII letters in either case are removed and the result trimmed before Guard runs, so
        /// "AB1234" becomes "1234" and is stored with two trailing spaces. A null value throws from
        /// Regex.Replace.
        /// </summary>
        public string DentistNumber { get { return dentistNumber; } set { value = Regex.Replace(value, "[a-zA-Z]", string.Empty).Trim(); Guard(6, value); dentistNumber = value.PadRight(6, ' '); } }
        public string ReasonForCompensation { get { return reasonForCompensation; } set { Guard(8, value); IsDigits(value); reasonForCompensation = value.PadRight(8, ' '); } }
        public string ChargedPrice { get { return chargedPrice; } set { Guard(8, value); IsDigits(value); chargedPrice = value.PadRight(8, ' '); } }
        public string OtherInfo
        {
            get { return otherInfo; }
            set
            {
                // The length limit depends on the record type fixed at construction: 30 for T1, 20
                // for T2, 40 for M2, and none for the rest. The value is not padded, so those
                // records end with exactly as many characters as were given.
                if (recordType == KelaRecordTypeEnum.T1) Guard(30, value);
                if (recordType == KelaRecordTypeEnum.T2) Guard(20, value);
                if (recordType == KelaRecordTypeEnum.M2) Guard(40, value);
                otherInfo = value;
            }
        }

        /// <summary>
        /// Fills the fields that the E2 case of ToString writes; the int settlement number is
        /// zero-padded to three digits first, e.g. 42 becomes "042".
        /// </summary>
        public void AddStartingRecordOfTheSettlement(string providerID, int settlementNumber, DateTime settlementStartDate, string businessID)
        {
            EmployeeID = providerID;
            SettlementNumber = settlementNumber.ToString().PadLeft(3, '0');
            SettlementStartDate = settlementStartDate;
            CurrencyID = "E";
            BusinessID = businessID;
        }

        /// <summary>
        /// Each argument goes through its setter, so a null or over-long one throws part-way and
        /// leaves the fields before it already assigned.
        /// </summary>
        public void AddStartingRecordOfThePayment(string paymentID, string customerSSN, string paymentTreatmentData, string healthCareTreatmentData, string paymentForm, string paymentNumber, DateTime paymentDate)
        {
            PaymentID = paymentID;
            CustomerSSN = customerSSN;
            PaymentTreatmentData = paymentTreatmentData;
            HealthCareTreatmentData = healthCareTreatmentData;
            PaymentForm = paymentForm;
            PaymentNumber = paymentNumber;
            PaymentDate = paymentDate;
        }

        /// <summary>
        /// Fills the H1 fields except NeededExaminationFrequency, which must be set separately;
        /// providerID goes through DentistNumber's letter stripping.
        /// </summary>
        public void AddRecordContainingTheGeneralInfoAboutTheDentistCommission(string facilityNumber, DateTime dateOfVisit, string compensation, string providerID, string otherInfo)
        {
            FacilityNumber = facilityNumber;
            DateOfVisit = dateOfVisit;
            Compensation = compensation;
            DentistNumber = providerID;
            CommissionOtherInfo = otherInfo;
        }

        /// <summary>
        /// Fills the H2 fields; ChargedPrice and ReasonForCompensation are guarded to eight
        /// characters, and the remaining text fields are only padded.
        /// </summary>
        public void AddRecordContainingTheActionProcedureOfTheExamination(string procedureCode, string performedProcedure, string outsideOrdinaryTreatment, string agreedIncrement, string chargedPrice, string reasonForCompensation, string toothNumber, string procedureOtherInfo)
        {
            ProcedureCode = procedureCode;
            PerformedProcedure = performedProcedure;
            OutsideOrdinaryTreatment = outsideOrdinaryTreatment;
            AgreedIncrement = agreedIncrement;
            ChargedPrice = chargedPrice;
            ReasonForCompensation = reasonForCompensation;
            ToothNumber = toothNumber;
            ProcedureOtherInfo = procedureOtherInfo;
        }

        /// <summary>
        /// Fills the T1 fields; OtherInfo gets its 30-character limit only if the instance was
        /// constructed as T1.
        /// </summary>
        public void AddRecordContainingTheGeneralInfoAboutTheExaminationAndTreatment(string facilityNumber, string compensation, string dentistNumber, string dentistName, DateTime examinationDate, string infoDoctorsOrder, int amountOfDeductibleTimes, DateTime dateOfDeductible, string otherInfo)
        {
            FacilityNumber = facilityNumber;
            Compensation = compensation;
            DentistNumber = dentistNumber;
            DentistName = dentistName;
            ExaminationDate = examinationDate;
            InfoDoctorsOrder = infoDoctorsOrder;
            AmountOfDeductibleTimes = amountOfDeductibleTimes;
            DateOfDeductible = dateOfDeductible;
            OtherInfo = otherInfo;
        }

        /// <summary>
        /// Fills the T2 fields; OtherInfo is limited to 20 characters only for a T2 instance.
        /// </summary>
        public void AddRecordContainingTheActionProcedureOfTheExaminationAndTreatment(string examinationTreatmentCode, DateTime examinationTreatmentDate, string facilityNumber, string appliedInfo, string chargedPrice, string reasonForCompensation, string otherInfo)
        {
            ExaminationTreatmentCode = examinationTreatmentCode;
            ExaminationTreatmentDate = examinationTreatmentDate;
            FacilityNumber = facilityNumber;
            AppliedInfo = appliedInfo;
            ChargedPrice = chargedPrice;
            ReasonForCompensation = reasonForCompensation;
            OtherInfo = otherInfo;
        }

        /// <summary>
        /// The payer code is set before the name because the name's setter reads it.
        /// </summary>
        public void AddEndingRecordOfThePayment(string deductibleToPay, string deductiblPayereCode, string deductiblePayerName, string otherInfo)
        {
            DeductibleToPay = deductibleToPay;
            DeductiblePayereCode = deductiblPayereCode;
            DeductiblePayerName = deductiblePayerName;
            OtherInfo = otherInfo;
        }

        /// <summary>
        /// Fills the N1 fields; the settlement number is zero-padded to three digits and the count
        /// of settlements to four before the setters run.
        /// </summary>
        public void AddEndingRecordOfTheSettlement(string employeeID, int settlementNumber, DateTime settlementStartDate, string numberOfSettlements, string dentistCommissionSum, string examinationAndTreatmentSum, string physiotherapyCompensationSum, string accountNumber, string referenceNumber, string billNumber)
        {
            EmployeeID = employeeID;
            SettlementNumber = settlementNumber.ToString().PadLeft(3, '0');
            SettlementStartDate = settlementStartDate;
            NumberOfSettlements = numberOfSettlements.PadLeft(4, '0');
            DentistCommissionSum = dentistCommissionSum;
            ExaminationAndTreatmentSum = examinationAndTreatmentSum;
            PhysiotherapyCompensationSum = physiotherapyCompensationSum;
            AccountNumber = accountNumber;
            ReferenceNumber = referenceNumber;
            BillNumber = billNumber;
        }

        /// <summary>
        /// Overload for N2 that sets only the IBAN and BIC, each guarded and right-padded.
        /// </summary>
        public void AddEndingRecordOfTheSettlement(string accountNumberIBAN, string bankBICCode)
        {
            AccountNumberIBAN = accountNumberIBAN;
            BankBICCode = bankBICCode;
        }

        public override string ToString()
        {
            // Every record starts with "HT", the type name and the two-digit serial, e.g. "HTM103"
            // for M1 with serial 3. The case for the type then appends its fields in a fixed
            // order.
            string result = SettlementID + RecordID + RecordSerialNumber;
            switch (recordType)
            {
                case KelaRecordTypeEnum.E2:
                    return result + EmployeeID + SettlementNumber + SettlementStartDateAsString + CurrencyID + BusinessID;
                case KelaRecordTypeEnum.M1:
                    return result + PaymentID + CustomerSSN + PaymentTreatmentData + HealthCareTreatmentData + PaymentForm + PaymentNumber + PaymentDateAsString;
                case KelaRecordTypeEnum.H1:
                    return result + CompensationType + FacilityNumber + DateOfVisitAsString + compensation + DentistNumber + CommissionOtherInfo + NeededExaminationFrequency;
                case KelaRecordTypeEnum.H2:
                    return result + ProcedureCode + PerformedProcedure + OutsideOrdinaryTreatment + AgreedIncrement + ChargedPrice + ReasonForCompensation + ToothNumber + ProcedureOtherInfo;
                case KelaRecordTypeEnum.T1:
                    // For examination dates on or after the cutoff in the code, the flag position
                    // holds "0" and the date slot is eight blanks; for earlier dates the flag is a
                    // blank and the date is written.
                    bool is2013OrGreater = ExaminationDate >= new DateTime(2013, 1, 1);
                    return result + CompensationType + FacilityNumber + Compensation + DentistNumber + BlankString(25) + DateOfDeductibleAsString + BlankString(1) + (is2013OrGreater ? "0" : " ") + (is2013OrGreater ? BlankString(8) : ExaminationDateAsString) + OtherInfo;
                case KelaRecordTypeEnum.T2:
                    return result + ExaminationTreatmentCode + ExaminationTreatmentDateAsString + FacilityNumber + BlankString(1) + ChargedPrice + ReasonForCompensation + OtherInfo;
                case KelaRecordTypeEnum.M2:
                    return result + DeductibleToPay + deductiblePayerCode + DeductiblePayerName + OtherInfo;
                case KelaRecordTypeEnum.N1:
                    return result + EmployeeID + SettlementNumber + SettlementStartDateAsString + NumberOfSettlements + DentistCommissionSum + ExaminationAndTreatmentSum + PhysiotherapyCompensationSum + AccountNumber + ReferenceNumber + BillNumber;
                case KelaRecordTypeEnum.N2:
                    return result + AccountNumberIBAN + BankBICCode;
                // E, and any type without a case above, produces an empty string.
                default:
                    return "";
            }
        }

        /// <summary>
        /// Blank filler for positions the record reserves but does not fill.
        /// </summary>
        private static string BlankString(int length)
        {
            return new string(' ', length);
        }

        /// <summary>
        /// Renumbers a record after construction with the same two-digit rule as the constructor.
        /// </summary>
        public void UpdateRecordSerialNumber(int newSequenceNumber)
        {
            RecordSerialNumber = newSequenceNumber.ToString().PadLeft(2, '0');
        }

        /// <summary>
        /// Null throws NullReferenceException, and a value longer than maxLength throws a plain
        /// Exception naming the limit, the actual length and the value. Exactly maxLength passes:
        /// Guard(2, "12") is accepted and Guard(2, "123") throws.
        /// </summary>
        private void Guard(int maxLength, string prop)
        {
            if (prop == null) throw new NullReferenceException("Value must not be null. This property is mandatory.");
            if (prop.Length > maxLength) throw new Exception("Value too long. Must be max " + maxLength + " characters. Is: " + prop.Length + ". Value:" + prop);
        }

        private void IsDigits(string prop)
        {
        }
    }
}
