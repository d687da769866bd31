/*
 * Worker presents one employee, that employee's business and the enterprise that business belongs
 * to as a single flat set of properties for invoicing and printing. The constructor flag picks
 * where the data comes from. In active mode every read and write goes to the shared handlers held
 * by OpusGlobal.Instance(), so setters change that shared data. Otherwise the Worker uses its own
 * handlers, which IniWorker loads from license IDs or which are created empty on first use.
 * IniWorker also fills the print lines and logo in both modes, and a few settings live only in
 * this object's fields.
 */
using OPUS.Data.Main;
using OPUS.Global;
using System;
using System.Drawing;
using OPUS.UI.General;
using OPUS.General;
using OPUS.Main;

namespace OPUS.Rome.Service
{
    public class Worker
    {
        /// <summary>
        /// Set once by the constructor and never changed afterwards. It is true for the shared
        /// global handlers and false for this Worker's own handlers, and the Employee,
        /// BusinessActor, EnterpriseActor and handler properties all branch on it.
        /// </summary>
        private bool _activeActor;

        /// <summary>
        /// These handlers are used only when _activeActor is false. They are either assigned by
        /// IniWorker or created empty by the lazy getters below.
        /// </summary>
        private EnterpriseHandler _enterpriseTempActorHandler;
        private BusinessHandler _businessTempActorHandler;
        private EmployeeHandler _employeeTempActorHandler;

        /// <summary>
        /// Holds eleven slots, of which IniWorker fills 1 to 10 from the print info. Slot 0 is
        /// never assigned in this class, so it stays null.
        /// </summary>
        private string[] vPrintLine = new string[11];
        /// <summary>
        /// These values exist only in this Worker. They are not written to any handler's data, so
        /// they are lost with the instance and are not shared with other Workers.
        /// </summary>
        private string vWkrSFNo = "";
        private string vBusinessSFNo = "";
        private Image _objImage;

        private InvoiceDesignType vInvoiceType;
        private InvoicePaymReceiver vPaymReceiver = InvoicePaymReceiver.NaN;
        private bool vServicePermission;

        #region Construsion
        /// <summary>
        /// The parameterless path leaves _activeActor at its default of false, so an instance built
        /// this way always uses its own handlers.
        /// </summary>
        protected Worker() { } // Hidden

        public Worker(bool activeActor)
        {
            this._activeActor = activeActor;
        }

        #endregion Construsion

        #region Properties


        /// <summary>
        /// Every employee-backed property below goes through this getter. In active mode it returns
        /// the global employee, otherwise the employee of this Worker's handler.
        /// </summary>
        public Employee Employee
        {
            get
            {
                if (_activeActor)
                {
                    return EmployeeActorHandler.Data;
                }
                else
                {
                    return EmployeeTempActorHandler.Data;
                }
            }
        }

        /// <summary>
        /// Every business-backed property, such as addresses, account numbers, fees and reminder
        /// days, reads and writes through this getter. A setter therefore changes the shared global
        /// business when _activeActor is true.
        /// </summary>
        private Business BusinessActor
        {
            get
            {
                if (_activeActor)
                {
                    return BusinessActorHandler.Data;
                }
                else
                {
                    return BusinessTempActorHandler.Data;
                }
            }
        }

        private Enterprise EnterpriseActor
        {
            get
            {
                if (_activeActor)
                {
                    return EnterpriseActorHandler.Data;
                }
                else
                {
                    return EnterpriseTempActorHandler.Data;
                }
            }
        }

        /// <summary>
        /// Returns the global handler in active mode. Otherwise it falls back to the lazily created
        /// handler of this Worker, so it never returns a handler owned by another Worker.
        /// </summary>
        private BusinessHandler BusinessActorHandler
        {
            get
            {
                if (_activeActor)
                {
                    return OpusGlobal.Instance().ActiveBusinessHandler;
                }
                else
                {
                    return BusinessTempActorHandler;
                }
            }
        }

        /// <summary>
        /// Creates an empty BusinessHandler on first access when none has been assigned. Reads made
        /// before IniWorker then see that blank record's data instead of failing on a null handler.
        /// </summary>
        private BusinessHandler BusinessTempActorHandler
        {
            get
            {
                if (_businessTempActorHandler == null)
                {
                    _businessTempActorHandler = new BusinessHandler();
                }
                return _businessTempActorHandler;
            }
            set { _businessTempActorHandler = value; }
        }

        private EnterpriseHandler EnterpriseActorHandler
        {
            get
            {
                if (_activeActor)
                {
                    return OpusGlobal.Instance().ActiveEnterpriseHandler;
                }
                else
                {
                    return EnterpriseTempActorHandler;
                }
            }
        }

        /// <summary>
        /// Uses the same lazy pattern as the business handler. IniWorker replaces the empty
        /// instance with one loaded for the business's Enterprise_ID.
        /// </summary>
        private EnterpriseHandler EnterpriseTempActorHandler
        {
            get
            {
                if (_enterpriseTempActorHandler == null)
                {
                    _enterpriseTempActorHandler = new EnterpriseHandler();
                }

                return _enterpriseTempActorHandler;
            }
            set { _enterpriseTempActorHandler = value; }
        }

        private EmployeeHandler EmployeeActorHandler
        {
            get
            {
                if (_activeActor)
                {
                    return OpusGlobal.Instance().ActiveEmployeeHandler;
                }
                else
                {
                    return EmployeeTempActorHandler;
                }
            }
        }

        /// <summary>
        /// Uses the same lazy pattern. IniWorker overwrites the backing field directly, so any
        /// empty handler created earlier is discarded.
        /// </summary>
        private EmployeeHandler EmployeeTempActorHandler
        {
            get
            {
                if (_employeeTempActorHandler == null)
                {
                    _employeeTempActorHandler = new EmployeeHandler();
                }
                return _employeeTempActorHandler;
            }
            set { _employeeTempActorHandler = value; }
        }


        public int ID
        {
            get { return Employee.ELID; }
            // In active mode this writes ELID on the shared global employee, not on a private
            // copy.
            set { Employee.ELID = value; }
        }

        public int ActorID
        {
            get { return Employee.ActorID; }
        }

        public string Name
        {
            get { return Employee.DisplayedFirstNameLastName; }
        }

        public string WkrTitle { get { return Employee.Title; } }

        /// <summary>
        /// Puts the last name first with a single space between, so LastName "Berg" and FirstName
        /// "Anna" give "Berg Anna". DisplayedTitleFirstNameLastName is used for the fuller form.
        /// </summary>
        public string WkrName
        {
            get
            {
                return Employee.LastName + " " + Employee.FirstName;
            }
        }

        public string WkrFullName
        {
            get
            {
                return Employee.DisplayedTitleFirstNameLastName;
            }
            set
            {
                Employee.DisplayedTitleFirstNameLastName = value;
            }
        }

        public DateTime WkrFDato
        {
            get
            {
                return Employee.BirthDate;
            }
            set
            {
                Employee.BirthDate = value;
            }
        }

        /// <summary>
        /// Exposes only the final five characters of PersonalNo. For example, "12345678901" reads
        /// as "78901", while a value of five characters or fewer is returned whole. A null
        /// PersonalNo throws on the Length check.
        /// </summary>
        public string WkrPersNr
        {
            get
            {
                string personalId = Employee.PersonalNo;
                if (personalId.Length > 5)
                {
                    personalId = personalId.Substring(personalId.Length - 5, 5);
                }
                return personalId;
            }
            // When PersonalNo is longer than five characters, the setter keeps everything before
            // its last five characters and appends the new value. So "12345678901" set to "55555"
            // becomes "12345655555". A value of another length changes the total length. When
            // PersonalNo has five characters or fewer, the else branch writes it back unchanged.
            set
            {
                string personalId = Employee.PersonalNo;
                if (personalId.Length > 5)
                {
                    Employee.PersonalNo = personalId.Substring(0, personalId.Length - 5) + value;
                }
                else
                {
                    Employee.PersonalNo = personalId;
                }
            }
        }

        public string HomeAdr1
        {
            get { return Employee.Address1; }
            set { Employee.Address1 = value; }
        }

        public string HomeAdr2
        {
            get { return Employee.Address2; }
            set { Employee.Address2 = value; }
        }

        public string HomePostNo
        {
            get { return Employee.PostalCode; }
            set { Employee.PostalCode = value; }
        }

        public string HomePostAdr
        {
            get { return Employee.City; }
            set { Employee.City = value; }
        }

        /// <summary>
        /// Joins postal code and city with one space, so "1234" and "Town" give "1234 Town". It has
        /// no setter, so HomePostNo and HomePostAdr must be set separately.
        /// </summary>
        public string HomePOST
        {
            get
            {
                return Employee.PostalCode + " " + Employee.City;
            }
        }


        public string HomeTel
        {
            get { return Employee.PhoneHome; }
            set { Employee.PhoneHome = value; }
        }


        public string HomeFax
        {
            get { return Employee.PhoneFax; }
            set { Employee.PhoneFax = value; }
        }

        public string DisplayedEmployeeNo
        {
            get { return Employee.DisplayedEmployeeNo; }
        }

        public string CompName
        {
            get { return BusinessActor.CompanyName; }
            set { BusinessActor.CompanyName = value; }
        }

        public string OrgNo
        {
            get { return BusinessActor.OrgNo; }
            set { BusinessActor.OrgNo = value; }
        }

        /// <summary>
        /// RID and RBNr both expose the business's BLID, and only RID can write it.
        /// </summary>
        public int RID
        {
            get { return BusinessActor.BLID; }
            set { BusinessActor.BLID = value; }
        }

        public string Adr1
        {
            get { return BusinessActor.Address1; }
            set { BusinessActor.Address1 = value; }
        }

        public string Adr2
        {
            get { return BusinessActor.Address2; }
            set { BusinessActor.Address2 = value; }
        }

        public string PostNo
        {
            get { return BusinessActor.PostalCode; }
            set { BusinessActor.PostalCode = value; }
        }

        public string PostAdr
        {
            get { return BusinessActor.City; }
            set { BusinessActor.City = value; }
        }

        public string Tel1
        {
            get { return BusinessActor.PhoneWork; }
            set { BusinessActor.PhoneWork = value; }
        }

        public string Tel2
        {
            get { return BusinessActor.PhoneHome; }
            set { BusinessActor.PhoneHome = value; }
        }

        public string Fax
        {
            get { return BusinessActor.PhoneFax; }
            set { BusinessActor.PhoneFax = value; }
        }

        public string Email
        {
            get { return BusinessActor.Email; }
            set { BusinessActor.Email = value; }
        }

        public int RBNr
        {
            get
            {
                return BusinessActor.BLID;
            }
        }

        /// <summary>
        /// RFNo is a second name for OrgNo on the same business record, so writing either one
        /// changes both.
        /// </summary>
        public string RFNo
        {
            get { return BusinessActor.OrgNo; }
            set { BusinessActor.OrgNo = value; }
        }

        /// <summary>
        /// The index is a short taken straight into the array. Values 1 to 10 return IniWorker's
        /// lines, 0 returns null, and anything outside 0 to 10 throws IndexOutOfRangeException.
        /// </summary>
        public string PrintLine_Renamed(short No)
        {
            return this.vPrintLine[No];
        }

        /// <summary>
        /// This stays null until IniWorker has run and copied the logo from the print info.
        /// </summary>
        public Image LogoType
        {
            get { return _objImage; }
        }

        /// <summary>
        /// Returns true when the business has any nonzero Enterprise_ID, and false for 0.
        /// </summary>
        public bool Enterprise
        {
            get
            {
                if (BusinessActor.Enterprise_ID != 0) return true; else return false;
            }
        }

        public short ToothSystem
        {
            get { return Employee.ToothSystem; }
            set { Employee.ToothSystem = value; }
        }

        public string ProviderID
        {
            get { return Employee.ProviderID; }
            set { Employee.ProviderID = value; }
        }

        public string ReseptID
        {
            get { return Employee.PrescriptionID; }
            set { Employee.PrescriptionID = value; }
        }

        public string PrescriptionDKID
        {
            get { return Employee.PrescriptionDKID; }
            set { Employee.PrescriptionDKID = value; }
        }

        public bool ServicePermission
        {
            get { return vServicePermission; }
            set { vServicePermission = value; }
        }

        /// <summary>
        /// These three flags are read from the handler itself rather than from its Data object.
        /// They follow the same active or own-handler choice as the other employee properties.
        /// </summary>
        public bool KjOrt
        {
            get { return EmployeeActorHandler.Orthodontist; }
        }

        public bool DentalSurgeon
        {
            get { return EmployeeActorHandler.DentalSurgeon; }
        }

        public bool Psychologist
        {
            get { return EmployeeActorHandler.Psychologist; }
        }

        public bool UseOCR
        {
            get
            {
                return BusinessActor.UseOCR;
            }
            set
            {
                BusinessActor.UseOCR = value;
            }
        }

        public bool UseCompanySpecificReportTexts
        {
            get
            {
                return BusinessActor.UseCompanySpecificReportTexts;
            }
            set
            {
                BusinessActor.UseCompanySpecificReportTexts = value;
            }
        }

        public string OCRID
        {
            get { return BusinessActor.OCRID; }
            set { BusinessActor.OCRID = value; }
        }

        /// <summary>
        /// KtoNr and PGkonto both map to Account1, so they always read and write the same value.
        /// </summary>
        public string KtoNr
        {
            get { return BusinessActor.Account1; }
            set { BusinessActor.Account1 = value; }
        }

        public string IBAN
        {
            get { return BusinessActor.IBAN; }
            set { BusinessActor.IBAN = value; }
        }

        public string BIC
        {
            get { return BusinessActor.BIC; }
            set { BusinessActor.BIC = value; }
        }

        public bool EgenTakst
        {
            get
            {
                return Employee.UseOwnPriceRange;
            }
            set
            {
                Employee.UseOwnPriceRange = value;
            }
        }

        /// <summary>
        /// Maps AccountType 1 to true. Setting false stores 2, and any stored value other than 1,
        /// for example 0 or 3, reads as false.
        /// </summary>
        public bool UtsPG
        {
            get
            {
                if (BusinessActor.AccountType == 1)
                {
                    return true;
                }
                else
                {
                    return false;
                }
            }
            set
            {
                if (value)
                {
                    BusinessActor.AccountType = 1;
                }
                else
                {
                    BusinessActor.AccountType = 2;
                }
            }
        }

        public string PGkonto
        {
            get { return BusinessActor.Account1; }
            set { BusinessActor.Account1 = value; }
        }

        /// <summary>
        /// Returns the constant 10 whatever the loaded data contains.
        /// </summary>
        public short AvtInt
        {
            get
            {
                return 10;
            }
        }

        /// <summary>
        /// The getter returns the employee's own ELID when UseOwnDRItems is set, and 0 otherwise.
        /// The setter only turns that flag on for any nonzero value and off for 0 without storing
        /// the number. Setting 42 and then reading therefore gives ELID, not 42.
        /// </summary>
        public int JrTNo
        {
            get { if (Employee.UseOwnDRItems == true) return Employee.ELID; else return 0; }
            set
            {
                if (value == 0)
                {
                    Employee.UseOwnDRItems = false;
                }
                else
                {
                    Employee.UseOwnDRItems = true;
                }
            }
        }

        public int Specialist
        {
            get
            {
                return Employee.Specialist;
            }
            set
            {
                Employee.Specialist = value;
            }
        }

        public string LevNo
        {
            get { return BusinessActor.SupplierNO; }
            set { BusinessActor.SupplierNO = value; }
        }

        public string ClinicNo
        {
            get { return BusinessActor.ClinicNo; }
            set { BusinessActor.ClinicNo = value; }
        }

        public string CostNo
        {
            get { return BusinessActor.CostNo; }
            set { BusinessActor.CostNo = value; }
        }

        /// <summary>
        /// The getter casts the business's stored PaymReceiver value to InvoicePaymReceiver.
        /// </summary>
        public InvoicePaymReceiver PaymReceiver
        {
            get
            {
                return (InvoicePaymReceiver)BusinessActor.PaymReceiver;
            }
            set
            {
                this.vPaymReceiver = value;
            }
        }

        public string WkrSFNo
        {
            get { return vWkrSFNo; }
            set { vWkrSFNo = value; }
        }

        public string CompanySFNo
        {
            get { return vBusinessSFNo; }
            set { vBusinessSFNo = value; }
        }

        /// <summary>
        /// InvoiceType and ServicePermission are kept only in Worker fields, which start as the
        /// enum default and false.
        /// </summary>
        public InvoiceDesignType InvoiceType
        {
            get { return vInvoiceType; }
            set { vInvoiceType = value; }
        }

        public bool FSkattesedel
        {
            get
            {
                return BusinessActor.RegistratedCompany;
            }
            set
            {
                BusinessActor.RegistratedCompany = value;
            }
        }

        /// <summary>
        /// OrgLocation and OrgName go to the enterprise record, not the business. With own
        /// handlers, the enterprise is the one IniWorker loaded for the business's Enterprise_ID.
        /// </summary>
        public string OrgLocation
        {
            get
            {
                return EnterpriseActor.RegisteredOffice;
            }
            set
            {
                EnterpriseActor.RegisteredOffice = value;
            }
        }

        public string OrgName
        {
            get
            {
                return EnterpriseActor.CompanyName;
            }
            set
            {
                EnterpriseActor.CompanyName = value;
            }
        }

        /// <summary>
        /// Passes the employee's stored Specialist value and the requested speciality to
        /// MainFunctions.HasSpeciality and returns its answer unchanged.
        /// </summary>
        public bool IsSpecialist(eSpeciality enumSpec)
        {
            return MainFunctions.HasSpeciality(Employee.Specialist, enumSpec);
        }

        /// <summary>
        /// The reminder schedule, which covers days to due date, days to the first and second
        /// reminders, days to debt recovery and the reminder interval, is stored as short values on
        /// the business record.
        /// </summary>
        public short DgForfall
        {
            get { return BusinessActor.DaysToDue; }
            set { BusinessActor.DaysToDue = value; }
        }

        public short DgForfallTilPurr1
        {
            get { return BusinessActor.DaysDueToReminder1; }
            set { BusinessActor.DaysDueToReminder1 = value; }
        }

        public short DgPurr1TilPurr2
        {
            get { return BusinessActor.DaysDueToReminder2; }
            set { BusinessActor.DaysDueToReminder2 = value; }
        }

        public short DgTilInkasso
        {
            get { return BusinessActor.DaysToDeptRecovery; }
            set { BusinessActor.DaysToDeptRecovery = value; }
        }

        public short DaysReminder
        {
            get { return BusinessActor.DaysReminder; }
            set { BusinessActor.DaysReminder = value; }
        }

        /// <summary>
        /// The fee and interest amounts are decimals on the business record. The getters and
        /// setters pass them through without rounding or range checks.
        /// </summary>
        public decimal StdFaktGeb
        {
            get
            {
                return BusinessActor.InvoiceFee;
            }
            set
            {
                BusinessActor.InvoiceFee = value;
            }
        }

        public decimal StdInkassoGebyr
        {
            get
            {
                return BusinessActor.DeptRecoveryFee;
            }
            set
            {
                BusinessActor.DeptRecoveryFee = value;
            }
        }

        public decimal MoraRenteSats
        {
            get
            {
                return BusinessActor.InterestRate;
            }
            set
            {
                BusinessActor.InterestRate = value;
            }
        }

        public decimal MinRenteBel
        {
            get
            {
                return BusinessActor.MinInterestFee;
            }
            set
            {
                BusinessActor.MinInterestFee = value;
            }
        }

        public short RenteKarens
        {
            get
            {
                return BusinessActor.DaysBeforeInterest;
            }
            set
            {
                BusinessActor.DaysBeforeInterest = value;
            }
        }

        public bool AdmFee
        {
            get
            {
                return BusinessActor.AdmFee;
            }
            set
            {
                BusinessActor.AdmFee = value;
            }
        }

        public decimal StdGebyr
        {
            get
            {
                return BusinessActor.ReminderFee;
            }
            set
            {
                BusinessActor.ReminderFee = value;
            }
        }

        public bool PatDealsWithInsurance
        {
            get
            {
                return BusinessActor.PatDealsWithDentInc;
            }
            set
            {
                BusinessActor.PatDealsWithDentInc = value;
            }
        }

        public bool PatDoNotDealWithHygInc
        {
            get
            {
                return BusinessActor.PatDoNotDealWithHygInc;
            }
            set
            {
                BusinessActor.PatDoNotDealWithHygInc = value;
            }
        }

        public bool UseAdminFee
        {
            get
            {
                return BusinessActor.UseAdminFee;
            }
            set
            {
                BusinessActor.UseAdminFee = value;
            }
        }

        public decimal StandardAdminFee
        {
            get
            {
                return BusinessActor.StandardAdminFee;
            }
            set
            {
                BusinessActor.StandardAdminFee = value;
            }
        }

        #endregion Properties

        #region Public Members

        /// <summary>
        /// BID is resolved to an employee ID and RID to a business actor ID through
        /// DSControlFiller. The enterprise handler is built after the business handler because it
        /// needs that business's Enterprise_ID. In active mode the data properties keep reading the
        /// global handlers, so only the print lines and logo set here take effect.
        /// </summary>
        public void IniWorker(int BID, int RID)
        {
            _employeeTempActorHandler = new EmployeeHandler(OpusGlobal.Instance().DSControlFiller.GetEmployeeIDByLicenseID(BID));
            _businessTempActorHandler = new BusinessHandler(OpusGlobal.Instance().DSControlFiller.GetBusinessActorIDByLicenseID(RID));
            _enterpriseTempActorHandler = new EnterpriseHandler(_businessTempActorHandler.Data.Enterprise_ID);

            // The business actor lookup for RID runs a second time here to fetch the print lines
            // and logo for that same business.
            OpusGlobal.GetPrintInfo objPrintInfo = new OpusGlobal.GetPrintInfo(OpusGlobal.Instance().DSControlFiller.GetBusinessActorIDByLicenseID(RID));

            // Slot 0 is skipped so that line numbers match array indexes, which lets
            // PrintLine_Renamed(1) return Line1.
            vPrintLine[1] = objPrintInfo.Line1;
            vPrintLine[2] = objPrintInfo.Line2;
            vPrintLine[3] = objPrintInfo.Line3;
            vPrintLine[4] = objPrintInfo.Line4;
            vPrintLine[5] = objPrintInfo.Line5;
            vPrintLine[6] = objPrintInfo.Line6;
            vPrintLine[7] = objPrintInfo.Line7;
            vPrintLine[8] = objPrintInfo.Line8;
            vPrintLine[9] = objPrintInfo.Line9;
            vPrintLine[10] = objPrintInfo.Line10;
            _objImage = objPrintInfo.LogoType;
        }

        /// <summary>
        /// Always returns the business company name through CompName, whatever PaymReceiver
        /// currently holds.
        /// </summary>
        public string GetPaymentReceiverName()
        {
            return this.CompName;
        }
        #endregion Public Members
    }
}
