/*
 * Builds SQL Server CREATE VIEW scripts and picks the ones that apply to the connected database's
 * version and build. Each public parameterless method tagged with OpusDBAttribute returns a View
 * whose CommandLine holds its script. AddView and AddViews find these methods by reflection. They
 * filter the attributes on table type, build flags and an introduced/expired version window read
 * through the DB object, then invoke the methods that pass. Several methods can register the same
 * view name, such as the six Patient variants, and the build flags choose among them. Many scripts
 * select from other views, so bases such as EmployeeSimple, Customer, bPatient and BusinessHelper
 * must exist before the views built on them.
 */
using System;
using OPUS.BusinessLogic;
using OPUS.Main;
using OPUS.General;

namespace OPUS.DataAccess
{
    partial class OpusView
    {

        /// <summary>
        /// Only the constructor that also takes a LoginInfo sets this field. With the
        /// single-argument constructor it stays null, and nothing here reads it.
        /// </summary>
        private DataDBVersion _objDataDBVersion;
        DB _db;
        /// <summary>
        /// Supplies the current application version, DB version and build. Replacing it through the
        /// setter changes what later AddView and AddViews calls select.
        /// </summary>
        public DB DB
        {
            get { return _db; }
            set { _db = value; }
        }

        /// <summary>
        /// These three read through _db on every call, so a null DB makes the version filters in
        /// AddView and AddViews throw a NullReferenceException.
        /// </summary>
        internal OpusAppVer CurrentAppVer { get { return _db.CurrentAppVer; } }
        internal short CurrentDBVer { get { return _db.CurrentDBVer; } }
        internal OpusBuild CurrentBuild { get { return _db.CurrentBuild; } }

        internal static Boolean SkipEncryption = false;
        
        /// <summary>
        /// Scratch buffer shared by most view methods. Each method resets it before appending, so
        /// no text from an earlier view carries over, and the View keeps the finished string.
        /// ViewEmployeeSimple builds into a local string instead, and ViewPatientNo declares a
        /// local of the same name, so neither touches this field.
        /// </summary>
        String _commandLine = "";

        /// <summary>
        /// Private, so code outside the class must go through a constructor that takes a DB, which
        /// the Current* properties need.
        /// </summary>
        private OpusView()
        {
        }
        /// <summary>
        /// Initializes a new instance of the OpusView class
        /// </summary>
        /// <param name="db">A DB-object required for version settings etc.</param>
        internal OpusView(DB db)
        {
            // The version filters read _db lazily on every lookup, not once here, so a DB set
            // later through the property also takes effect.
            _db = db;
        }

        /// <summary>
        /// Initializes a new instance of the OpusView class
        /// </summary>
        /// <param name="db">A DB-object required for version settings etc.</param>
        internal OpusView(DB db, LoginInfo loginInfo)
        {
            _objDataDBVersion = new DataDBVersion(loginInfo);
            _db = db;
        }


        /// <summary>
        ///  Fetches a view based on name-attribute  
        /// </summary>
        /// <param name="name">view-name</param>
        /// <returns>View</returns>
        internal View AddView(String name)
        {
            // Returned unchanged, as an empty View, when no tagged method passes every filter, so
            // an unknown or out-of-range name still gives a non-null result.
            View res = new View();
            // GetMethods without binding flags returns public methods only, inherited ones
            // included. A view method must therefore be public to be found, and the order of the
            // returned array is not guaranteed.
            System.Reflection.MethodInfo[] methods = this.GetType().GetMethods();

            foreach (System.Reflection.MethodInfo methodInfo in methods)
            {
                // Returns attributes of every type. The exact-type comparison below ignores all
                // but OpusDBAttribute itself, so a subclass of it would not be recognised.
                Object[] allAttr = System.Attribute.GetCustomAttributes(methodInfo);
                foreach (Attribute newAttr in allAttr)
                {

                    // First filter: the name must match exactly (ordinal, case-sensitive string
                    // equality), System table types are skipped, and the attribute's build flags
                    // must share at least one bit with CurrentBuild. For example, the method
                    // tagged OpusBuild.Sweden passes only when CurrentBuild has that bit set, so
                    // which Patient variant is chosen depends on the country bits CurrentBuild
                    // carries.
                    if (newAttr.GetType() == typeof(OpusDBAttribute)
                        && ((OpusDBAttribute)newAttr).Name == name
                        && ((OpusDBAttribute)newAttr).TableType != OpusTableType.System
                        && (((OpusDBAttribute)newAttr).OpusBuild & CurrentBuild) > 0)
                    {


                        // Second filter: the view must already be introduced. That means its
                        // AppVer is older than the current one, or equal with a DBVer no newer
                        // than the current DB version. With current values Opus71 and 3000, an
                        // attribute with Opus71/2990 passes and one with Opus71/3061 does not.
                        if (((OpusDBAttribute)newAttr).AppVer < CurrentAppVer
                            || (((OpusDBAttribute)newAttr).AppVer == CurrentAppVer
                            && ((OpusDBAttribute)newAttr).DBVer <= CurrentDBVer))
                        {
                            // Third filter: the view must not have expired. An ExpAppVer of zero
                            // means it never expires. Otherwise the expiry must fall in a later
                            // application version, or in the current one with ExpDBVer above the
                            // current DB version. With Opus62/1500 as the expiry, a database at
                            // Opus62/1499 still gets the view and one at Opus62/1500 does not.
                            if (((OpusDBAttribute)newAttr).ExpAppVer == 0
                                || ((OpusDBAttribute)newAttr).ExpAppVer > CurrentAppVer
                                || (((OpusDBAttribute)newAttr).ExpAppVer == CurrentAppVer
                                && ((OpusDBAttribute)newAttr).ExpDBVer > CurrentDBVer))
                            {
                                // Invoked with no arguments, so tagged methods must be
                                // parameterless and return a View, or the invoke or the cast
                                // throws. If several attributes match the name, each one is
                                // invoked and the last one found overwrites the earlier results.
                                res = (View)methodInfo.Invoke(this, null);
                            }
                        }
                    }

                }
            }
            return res;
        }
        /// <summary>
        /// Fetches all views included in OpusDB-attributes
        /// </summary>
        /// <returns>Views</returns>
        internal Views AddViews()
        {
            // Collects every view that passes the same table-type, build and version filters as
            // AddView, with no name filter. The two conditions must stay in step so that single
            // and bulk lookups agree.
            Views res = new Views();
            View buffView = new View();
            // Same reflection walk as AddView: only public methods are seen, in no guaranteed
            // order.
            System.Reflection.MethodInfo[] methods = this.GetType().GetMethods();

            foreach (System.Reflection.MethodInfo methodInfo in methods)
            {
                Object[] allAttr = System.Attribute.GetCustomAttributes(methodInfo);
                foreach (Attribute newAttr in allAttr)
                {

                    // With no name check, every variant registered under one name that passes the
                    // filters is added as its own entry.
                    if (newAttr.GetType() == typeof(OpusDBAttribute)
                        && ((OpusDBAttribute)newAttr).TableType != OpusTableType.System
                        && (((OpusDBAttribute)newAttr).OpusBuild & CurrentBuild) > 0)
                    {
                        if (((OpusDBAttribute)newAttr).AppVer < CurrentAppVer
                            || (((OpusDBAttribute)newAttr).AppVer == CurrentAppVer
                            && ((OpusDBAttribute)newAttr).DBVer <= CurrentDBVer))
                        {
                            if (((OpusDBAttribute)newAttr).ExpAppVer == 0
                                || ((OpusDBAttribute)newAttr).ExpAppVer > CurrentAppVer
                                || (((OpusDBAttribute)newAttr).ExpAppVer == CurrentAppVer
                                && ((OpusDBAttribute)newAttr).ExpDBVer > CurrentDBVer))
                            {
                                // Each view method creates a new View, so every entry added below
                                // is a separate object even though buffView is reused.
                                buffView = (View)methodInfo.Invoke(this, null);
                                // Taken from the attribute because reflection gives the methods in
                                // no fixed order. In this file each base view's attribute carries
                                // a smaller second argument than the views that select from it,
                                // for example Customer 30 before BPatient 34, EmployeeSimple 32
                                // before Employee 33, and BusinessHelper 41 before Business 42.
                                buffView.OrderNum = ((OpusDBAttribute)newAttr).OrderNum;
                                // Entries go in reflection order; no sorting happens here.
                                res.Add(buffView);
                            }
                        }
                    }

                }
            }
            return res;
        }



        #region PhoneFaxView

        /// <summary>
        /// [OBSOLETED] Gets the PhoneFaxView.
        /// </summary>		
        [OpusDB("PhoneFaxView", 5, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1500)]
        public View PhoneFaxView()
        {
            // The script yields one row per MainActor with an empty DisplayedNumber. The view
            // keeps its two-column shape (Actor_ID, DisplayedNumber) but returns no phone numbers.
            View objView = new View("PhoneFaxView", OpusAppVer.Opus60, 0, "[Obsolete] Selects all actor IDs and phonenumbers, where phonenumber-type is fax (3)");
            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.PhoneFaxView\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT  ActorID AS Actor_ID, '' AS DisplayedNumber FROM MainActor\n";
            
            // The View only carries the SQL text; nothing here executes it.
            objView.CommandLine = _commandLine;
            return objView;
        }

        #endregion PhoneFaxView

        #region PhoneHomeView

        /// <summary>
        /// [OBSOLETED] Gets the PhoneHomeView.
        /// </summary>		
        [OpusDB("PhoneHomeView", 10, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1500)]
        public View PhoneHomeView()
        {
            // Same empty two-column shape as PhoneFaxView; only the view name and the description
            // differ.
            View objView = new View("PhoneHomeView", OpusAppVer.Opus60, 0, "[Obsolete] Selects all actor IDs and phonenumbers, where phonenumber-type is home-number (2)");
            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.PhoneHomeView\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT  ActorID AS Actor_ID, '' AS DisplayedNumber FROM MainActor\n";
            
            objView.CommandLine = _commandLine;
            return objView;
        }

        #endregion PhoneHomeView

        #region PhoneMobileView

        /// <summary>
        /// [OBSOLETED] Gets the PhoneMobileView.
        /// </summary>		
        [OpusDB("PhoneMobileView", 15, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1500)]
        public View PhoneMobileView()
        {
            // Same empty two-column shape as PhoneFaxView; only the view name and the description
            // differ.
            View objView = new View("PhoneMobileView", OpusAppVer.Opus60, 0, "[Obsolete] Selects all actor IDs and phonenumbers, where phonenumber-type is mobile (4)");
            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.PhoneMobileView\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT  ActorID AS Actor_ID, '' AS DisplayedNumber FROM MainActor\n";
           
            objView.CommandLine = _commandLine;
            return objView;
        }

        #endregion PhoneMobileView

        #region PhoneWorkView

        /// <summary>
        /// [OBSOLETED] Gets the PhoneWorkView.
        /// </summary>		
        [OpusDB("PhoneWorkView", 20, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1500)]
        public View PhoneWorkView()
        {
            // Same empty two-column shape as PhoneFaxView; only the view name and the description
            // differ.
            View objView = new View("PhoneWorkView", OpusAppVer.Opus60, 0, "[Obsolete] Selects all actor IDs and phonenumbers, where phonenumber-type is work (1)");
            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.PhoneWorkView\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT  ActorID AS Actor_ID, '' AS DisplayedNumber FROM MainActor\n";
            
            objView.CommandLine = _commandLine;
            return objView;
        }

        #endregion PhoneWorkView

        #region PhoneView

        /// <summary>
        /// [OBSOLETED] Gets the PhoneView.
        /// </summary>		
        [OpusDB("PhoneView", 25, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1500)]
        public View PhoneView()
        {
            View objView = new View("PhoneView", OpusAppVer.Opus60, 0, "[Obsolete] Selects all actor IDs and phonenumbers, where each phonenumber-field is named appropriately");
            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.PhoneView\n";
            _commandLine += "AS\n";
            // Five columns, one row per MainActor, with every phone column an empty string.
            _commandLine += "SELECT  ActorID AS Actor_ID, '' AS Home, '' AS Work, '' AS Fax, '' AS Mobile FROM MainActor\n";
          
            objView.CommandLine = _commandLine;
            return objView;
        }

        #endregion PhoneView

        #region AddressView

        /// <summary>
        /// [OBSOLETED] Select address information by joining Postadresseregister and Address
        /// </summary>		
        [OpusDB("AddressView", 28, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1499)]
        public View AddressView()
        {
            // Its attribute ends with 1499 where the phone views end with 1500. A database at
            // Opus62/1499 therefore still receives the phone views but not this one, because 1499
            // > 1499 is false in the expiry check.
            View objView = new View("AddressView", OpusAppVer.Opus60, 0, "[Obsolete] Select address information by joining Postadresseregister and Address");
            _commandLine = "CREATE VIEW dbo.AddressView\n";
            _commandLine += "AS\n";
            // DISTINCT merges rows that come out identical, for example when the postal register
            // holds several matching rows for one postal code.
            _commandLine += "SELECT distinct Address.AddressID, Address.TS_Address, Address.Actor_ID, Address.Country_ID, Address.Priority, Address.Name, \n";
            _commandLine += "                   Address.Address1, Address.Address2, \n";
            // City comes from the address row when AddressDiffer is 1, and otherwise from the
            // postal register matched on postal code. Because the join is LEFT OUTER, an address
            // with an unmatched postal code and AddressDiffer not equal to 1 gets a null City.
            _commandLine += "                   CASE WHEN Address.AddressDiffer = 1 THEN Address.City ELSE Postadresseregister.Poststedsnavn  END AS City,  \n";
            _commandLine += "                   Address.PostalCode,\t        \n";
            // Same rule as City: the address's own MunicipalityCode is used only when
            // AddressDiffer is 1, otherwise the register's value, which is null when the postal
            // code has no match.
            _commandLine += "                   CASE WHEN Address.AddressDiffer = 1 THEN Address.MunicipalityCode ELSE Postadresseregister.Kommunekode  END AS MunicipalityCode,                       \n";
            _commandLine += "                   Address.AddressDiffer\n";
            _commandLine += "FROM         Address LEFT OUTER JOIN\n";
            _commandLine += "                    Postadresseregister ON Address.PostalCode = Postadresseregister.Postnr\n";
           
            objView.CommandLine = _commandLine;
            return objView;
        }
        #endregion AddressView

        #region EmployeeSimple

        /// <summary>
        /// Collects employee information by joining MainActor and EmployeeActor. Details name, employment details, personal settings and more.
        /// </summary>		
        [OpusDB("EmployeeSimple", 32, OpusAppVer.Opus71, 2990, OPUS.Main.OpusBuild.General)]
        public View ViewEmployeeSimple()
        {
            View objView = new View("EmployeeSimple", OpusAppVer.Opus71, 2990, "Collects employee information by joining MainActor and EmployeeActor. Details name, employment details, personal settings and more.");
            String beg = "CREATE VIEW dbo.EmployeeSimple\n";
            beg +=       "AS\n";
            // MainActor.* makes the view's column list follow whatever MainActor holds when the
            // view is created.
            beg +=       "SELECT     dbo.MainActor.*, dbo.EmployeeActor.EmployeeLicenseID , dbo.EmployeeActor.EmployeeNo, dbo.EmployeeActor.OptionalEmployeeNo, \n";      
            beg +=       " dbo.EmployeeActor.EmployeeType , dbo.EmployeeActor.RegQuitted , \n";
            beg +=       " dbo.EmployeeActor.ActiveLicense, dbo.EmployeeActor.Colour , dbo.EmployeeActor.Pride1Emp_ID , \n";
            beg +=       " dbo.EmployeeActor.Pride2Emp_ID, dbo.EmployeeActor.RecallMinutes, dbo.EmployeeActor.UseOwnAppTexts , \n";
            beg +=       " dbo.EmployeeActor.AppDisplProvider, dbo.EmployeeActor.AppDisplDuration , dbo.EmployeeActor.AppTimePeriod, \n";
            beg +=       " dbo.EmployeeActor.MaxRecEachDay, dbo.EmployeeActor.UseOwnDRItems , \n";
            beg +=       " dbo.EmployeeActor.UseOwnPriceRange , dbo.EmployeeActor.ToothSystem , dbo.EmployeeActor.ServicePermission, \n";
            // WorkPeriodNoBusiness is unqualified, so it must exist in only one of the two joined
            // tables, or CREATE VIEW fails with an ambiguous column error.
            beg +=       " dbo.EmployeeActor.ProviderID, dbo.EmployeeActor.PrescriptionID, WorkPeriodNoBusiness, dbo.EmployeeActor.WorkerGroup_ID, \n";
            beg +=       " dbo.EmployeeActor.EPrescriptionUsername, dbo.EmployeeActor.EPrescriptionPassword, dbo.EmployeeActor.BudgetedHourlyRevenue, \n";
            beg +=       " dbo.EmployeeActor.IndependentPractitioner, EmployeeActor.NationalRegistryId, \n";
            beg +=       " dbo.EmployeeActor.ConcurrentWebBookingsProvider, EmployeeActor.ConcurrentWebBookingsResource, dbo.EmployeeActor.SfmAdmin \n";
            // The INNER JOIN keeps only actors that also have an EmployeeActor row.
            beg += "FROM      dbo.MainActor INNER JOIN\n";
            beg += "dbo.EmployeeActor ON dbo.MainActor.ActorID = dbo.EmployeeActor.ActorID\n";

            objView.CommandLine = beg;
            return objView;
        }
        #endregion EmployeeSimple


        #region Employee

        /// <summary>
        /// Joins EmployeeSimple and Address. Uses all EmployeeSimple fields and most of Address, giving 62 fields total
        /// </summary>		
        [OpusDB("Employee", 33, OpusAppVer.Opus62, 1500, OPUS.Main.OpusBuild.General)]
        public View ViewEmployee()
        {
            View objView = new View("Employee", OpusAppVer.Opus62, 1500, "Joins EmployeeSimple and Address. Uses all EmployeeSimple fields and most of Address, giving 62 fields total");
            _commandLine = "";
            _commandLine += " CREATE VIEW dbo.Employee\n";                                    
            _commandLine += "AS\n";
            // Selects from the EmployeeSimple view, which must already exist when this script
            // runs.
            _commandLine += "SELECT EmployeeSimple.*, Address.Address1, \n";
            _commandLine += " Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, Address.AddressDiffer \n";
            // The LEFT OUTER JOIN keeps employees without an address, with the address columns
            // null. An employee with several Address rows appears once per address.
            _commandLine += "FROM EmployeeSimple LEFT OUTER JOIN\n";
            _commandLine += " Address ON EmployeeSimple.ActorID = Address.Actor_ID\n";
           
            objView.CommandLine = _commandLine;
            return objView;
        }

        #endregion Employee

        #region Customer

        /// <summary>
        /// Collects customer information by joining Address, MainActor and CustomerActor. Yields contact information, clinic and employee ties. etc (50 fields)
        /// </summary>		
        [OpusDB("Customer", 30, OpusAppVer.Opus71, 2918, OPUS.Main.OpusBuild.General)]
        public View ViewCustomer()
        {
            View objView = new View("Customer", OpusAppVer.Opus71, 2918, "Collects customer information by joining Address, MainActor and CustomerActor. Yields contact information, clinic and employee ties. etc (50 fields)");
            _commandLine = "";
            _commandLine += " CREATE VIEW dbo.Customer\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT MainActor.*, CustomerActor.RespEmployee_ID, CustomerActor.RespBusiness_ID, CustomerActor.CustomerNo, CustomerActor.Protected, \n";
            _commandLine += "       CustomerActor.SocialSecurityOfficeNo, CustomerActor.ExternalXRayID, CustomerActor.InvoicingRefNo, CustomerActor.Locked, CustomerActor.AlternativeID, CustomerActor.EHFReference, CustomerActor.BuyersReference, Address.Address1, Address.Address2, \n";
            _commandLine += "\t    Address.City, \n";
            _commandLine += "       Address.PostalCode, \n";
            _commandLine += "       Address.MunicipalityCode, \n";
            _commandLine += "       Address.AddressDiffer,\n";
            // Most recent previous last name whose change type is 1 or not set. Ties on RegDate
            // fall back to the highest PreLastNameID, so exactly one name is picked.
            _commandLine += "       (SELECT TOP 1 LastName\n";
            _commandLine += "          FROM PreLastName\n";
            _commandLine += "          WHERE Actor_ID = MainActor.ActorID AND (ChangeType IS NULL OR ChangeType = 1)\n";
            _commandLine += "          ORDER BY RegDate DESC, PreLastNameID DESC) AS PreLastName, \n";
            // Same lookup without the change-type filter, so any kind of name change counts.
            _commandLine += "       (SELECT TOP 1 LastName\n";
            _commandLine += "          FROM PreLastName\n";
            _commandLine += "          WHERE Actor_ID = MainActor.ActorID\n";
            _commandLine += "          ORDER BY RegDate DESC, PreLastNameID DESC) AS PreviousLastNameAnyChangeType, \n";
            _commandLine += "       CustomerActor.Speciality \n"; 
            // Nested join: MainActor is inner-joined to CustomerActor first, then Address is
            // right-outer-joined onto that result. Every customer appears once per address, or
            // once with null address fields if there is none.
            _commandLine += "FROM Address RIGHT OUTER JOIN\n";
            _commandLine += "  MainActor INNER JOIN\n";
            _commandLine += "  CustomerActor ON MainActor.ActorID = CustomerActor.ActorID ON Address.Actor_ID = MainActor.ActorID\n";
            _commandLine += "\n";
            
            objView.CommandLine = _commandLine;
            return objView;
        }

        #endregion Customer

        #region BPatient
        /// <summary>
        /// Combines all fields from Customer and Patient. Adds data to Customer, including risk-assessments, treatment dates, etc (69 fields)
        /// </summary>		
        [OpusDB("BPatient", 34, OpusAppVer.Opus71, 3061, OPUS.Main.OpusBuild.General)]
        public View ViewBPatient()
        {
            View objView = new View("BPatient", OpusAppVer.Opus71, 3061, "Combines all fields from Customer and Patient. Adds data to Customer, including risk-assessments, treatment dates, etc (69 fields)");
            // A single literal with CRLF line breaks that creates dbo.bPatient, which the Patient
            // variants select from. It selects from the Customer view, so Customer must be created
            // first. The INNER JOIN keeps only patient actors that also appear in Customer.
            _commandLine = "CREATE VIEW dbo.bPatient\r\nAS\r\nSELECT dbo.Customer.*, dbo.PatientActor.ExaminationDate, dbo.PatientActor.OPGDate, dbo.PatientActor.BWDate, dbo.PatientActor.XRayDate,\r\ndbo.PatientActor.NBHealth, dbo.PatientActor.AnaesthesiaWanted, dbo.PatientActor.BoxNo, dbo.PatientActor.LastParodontitisRisk,\r\ndbo.PatientActor.LastTechnicalRisk, dbo.PatientActor.LastGeneralRisk, dbo.PatientActor.RegQuitted, dbo.PatientActor.RegMoved,\r\ndbo.PatientActor.RegDeceased, dbo.PatientActor.LastCariesRisk, dbo.PatientActor.ShortNotice, dbo.PatientActor.NotCalledByDelay,\r\ndbo.PatientActor.NotCalledByPlan, dbo.PatientActor.SMS, dbo.PatientActor.OrthoRecord, dbo.PatientActor.OrthoRetention, dbo.PatientActor.EconomicResp_ID, dbo.PatientActor.ShowPhone_ID,\r\ndbo.PatientActor.OrthoActive, dbo.PatientActor.OrthoActiveDate, dbo.PatientActor.OrthoRetDate, dbo.PatientActor.EUCertificateNo, dbo.PatientActor.PassportNo, dbo.PatientActor.County_ID,\r\ndbo.PatientActor.Home_ID, dbo.PatientActor.Section_ID, dbo.PatientActor.ConsentToMarketing, dbo.PatientActor.RegMerged\r\nFROM dbo.PatientActor\r\nINNER JOIN dbo.Customer ON dbo.PatientActor.ActorID = dbo.Customer.ActorID\r\n";
            
            objView.CommandLine = _commandLine;
            return objView;
        }

        #endregion BPatient


        #region Patient-default

        /// <summary>
        /// [Country: Default] Wraps the bPatient-view.
        /// </summary>		
        [OpusDB("Patient", 35, OpusAppVer.Opus60, 0, OpusBuild.Default)]
        public View ViewPatient()
        {
            View objView = new View("Patient", OpusAppVer.Opus60, 0, "[Country: Default] Wraps the bPatient-view.");
            _commandLine = "";
            _commandLine += "\t\t\tCREATE VIEW dbo.Patient\n";
            _commandLine += "AS\n";
            // Passes bPatient through unchanged, so builds tagged Default get a Patient view with
            // exactly bPatient's columns.
            _commandLine += "SELECT     dbo.bPatient.* \n";
            _commandLine += "FROM         dbo.bPatient \n";
          
            objView.CommandLine = _commandLine;
            return objView;
        }

        #endregion Patient-default

        #region Patient-Se

        /// <summary>
        /// [Country: Sweden] Joins all of bPatient and SePatientActor. Adds 17 swedish fields (84 total)
        /// </summary>		
        [OpusDB("Patient", 36, OpusAppVer.Opus71, 2240, OpusBuild.Sweden)]
        public View ViewPatientSe()
        {
            View objView = new View("Patient", OpusAppVer.Opus71, 2240, "[Country: Sweden] Joins all of bPatient and SePatientActor. Adds 17 swedish fields (84 total)");
            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.Patient\n";
            _commandLine += "AS\n";
            // The LEFT OUTER JOIN below keeps patients without a SePatientActor row, with the
            // Swedish columns null.
            _commandLine += "SELECT     dbo.bPatient.*, dbo.SePatientActor.SpecialDisease, dbo.SePatientActor.SubscriptionID, \n";
            _commandLine += "                      dbo.SePatientActor.FreePrescriptionCardNo, dbo.SePatientActor.FreePrescriptionCardDate, dbo.SePatientActor.GreenCard, dbo.SePatientActor.PreliminaryAssessmentNr, dbo.SePatientActor.CertificateNr, dbo.SePatientActor.FreePrescriptionCardDateEnd, dbo.SePatientActor.PatientClass, \n";
            _commandLine += "                      dbo.SePatientActor.CountryCode, dbo.SePatientActor.HealthGroup, dbo.SePatientActor.School_ID, dbo.SePatientActor.Class, dbo.SePatientActor.SpecialCondition, dbo.SePatientActor.LastSubscriptionRisk, dbo.SePatientActor.CareModel, dbo.SePatientActor.STBPatientGroup_ID, dbo.SePatientActor.NotSendToSkaPa\n";
            _commandLine += "FROM         dbo.bPatient LEFT OUTER JOIN\n";
            _commandLine += "                      dbo.SePatientActor ON dbo.bPatient.ActorID = dbo.SePatientActor.ActorID\n";
           
            objView.CommandLine = _commandLine;
            return objView;
        }

        #endregion Patient-Se

        #region Patient-No

        /// <summary>
        /// [Country: Norway] Joins all of bPatient and NoPatientActor. Adds 17 norwegian fields (91 total)
        /// </summary>		
        [OpusDB("Patient", 37, OpusAppVer.Opus71, 3091, OpusBuild.Norway)]
        public View ViewPatientNo()
        {
            View objView = new View("Patient", OpusAppVer.Opus71, 3091, "[Country: Norway] Joins all of bPatient and NoPatientActor. Adds 17 norwegian fields (91 total)");
            // The LEFT OUTER JOINs keep every bPatient row. A patient appears once per insurance
            // link, or once with null insurance columns when there is none. InsuranceProvider.Name
            // is exposed as InsuranceCompany.
            String _commandLine = @"
CREATE VIEW dbo.Patient
AS
SELECT
    dbo.bPatient.*,
    dbo.NoPatientActor.NSBStatus,
    dbo.NoPatientActor.NSBRullenr,
    dbo.NoPatientActor.MarriedTo,
    dbo.NoPatientActor.MarriedDate,
    dbo.NoPatientActor.NTH,
    dbo.NoPatientActor.SpecialDisease,
    dbo.NoPatientActor.FreePrescriptionCardDate,
    dbo.NoPatientActor.FreeCardCheckDate,
    dbo.NoPatientActor.HandleInsurance,
    dbo.NoPatientActor.MunicipalityName,
    dbo.NoPatientActor.HealthGroup,
    dbo.NoPatientActor.NoThanksToTreatment,
    dbo.NoPatientActor.Fylke,
    dbo.NoPatientActor.OrthoRefund,
    dbo.NoPatientActor.CountryCode,
    dbo.NoPatientActor.School_ID,
    dbo.NoPatientActor.Class,
    dbo.NoPatientActor.ClassDate,
    dbo.NoPatientActor.PRIVILIXImport,
    dbo.NoPatientActor.ImportedFromPRIVILIX,
    dbo.NoPatientActor.SchoolDistrictDescription,
    dbo.NoPatientActor.SchoolDistrictArea,
    dbo.NoPatientActor.HasCitizenship,
    dbo.NoPatientActor.CitizenshipFrom,
    dbo.NoPatientActor.CitizenshipTo,
    dbo.NoPatientActor.HasResidencePermit,
    dbo.NoPatientActor.ResidencePermitType,
    dbo.NoPatientActor.ResidencePermitFrom,
    dbo.NoPatientActor.ResidencePermitTo,
    dbo.NoPatientActor.ParentalResponsibilityType,
    dbo.NoPatientActor.AcceptsSMSSalesOffers,
    dbo.NoPatientActor.ReservedFromDataExport,
    dbo.lnkInsuranceProviderPatient.InsuranceProvider_ID,
    dbo.lnkInsuranceProviderPatient.StartDate,
    dbo.lnkInsuranceProviderPatient.EndDate,
    dbo.lnkInsuranceProviderPatient.PolicyNumber,
    dbo.InsuranceProvider.Name AS InsuranceCompany
FROM
    dbo.bPatient
    LEFT OUTER JOIN dbo.NoPatientActor
        ON dbo.bPatient.ActorID = dbo.NoPatientActor.ActorID
    LEFT OUTER JOIN dbo.lnkInsuranceProviderPatient
        ON dbo.bPatient.ActorID = dbo.lnkInsuranceProviderPatient.Patient_Id
    LEFT OUTER JOIN dbo.InsuranceProvider
        ON dbo.lnkInsuranceProviderPatient.InsuranceProvider_ID = dbo.InsuranceProvider.InsuranceProviderID
";
           
            objView.CommandLine = _commandLine;
            return objView;
        }

        #endregion Patient-No

        #region Patient-DK

        /// <summary>
        /// [Country: Denmark] Joins all of bPatient and DkPatientActor. 
        /// </summary>		
        [OpusDB("Patient", 38, OpusAppVer.Opus60, 0, OpusBuild.Denmark)]
        public View ViewPatientDk()
        {
            View objView = new View("Patient", OpusAppVer.Opus60, 0, "[Country: Denmark] Joins all of bPatient and DkPatientActor. ");
            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.Patient\n";
            _commandLine += "AS\n";
            // SELECT * returns every column of both sources. The unqualified ON clause works only
            // while ActorID and DkActorID each exist in just one of them. Any column name present
            // in both would make CREATE VIEW fail, since view column names must be unique.
            _commandLine += "\tSELECT *\n";
            _commandLine += "\tFROM BPatient\tleft join DkPatientActor on \n";
            _commandLine += " ActorID = DkActorID\n";
 
            objView.CommandLine = _commandLine;
            return objView;
        }

        #endregion Patient-DK


        #region Patient-FI

        /// <summary>
        /// [Country: Finland] Joins bPatient and FiPatientActor. Adds Finnish fields (71 total)
        /// </summary>		
        [OpusDB("Patient", 39, OpusAppVer.Opus71, 2683, OpusBuild.Finland)]
        public View ViewPatientFi()
        {
            View objView = new View("Patient", OpusAppVer.Opus71, 2683, "[Country: Finland] Joins bPatient and FiPatientActor. Adds Finnish fields (71 total)");
            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.Patient\n";
            _commandLine += "AS\n";
            // Adds four Finnish columns. With the LEFT OUTER JOIN, patients without a
            // FiPatientActor row keep their bPatient columns and get nulls here.
            _commandLine += "SELECT dbo.bPatient.*, dbo.FiPatientActor.SpecialDisease, dbo.FiPatientActor.PatientClass, \n";
            _commandLine += "    dbo.FiPatientActor.HandleInsurance, dbo.FiPatientActor.DataReleaseToGuardian \n";
            _commandLine += "FROM dbo.bPatient LEFT OUTER JOIN\n";
            _commandLine += "    dbo.FiPatientActor ON dbo.bPatient.ActorID = dbo.FiPatientActor.ActorID\n";
            
            objView.CommandLine = _commandLine;
            return objView;
        }

        #endregion Patient-FI

        #region Patient-IS

        /// <summary>
        /// [Country: Iceland] Joins bPatient and PatientActorIs. 
        /// </summary>		
        [OpusDB("Patient", 40, OpusAppVer.Opus60, 0, OpusBuild.Iceland)]
        public View ViewPatientIs()
        {
            View objView = new View("Patient", OpusAppVer.Opus60, 0, "[Country: Iceland] Joins bPatient and PatientActorIs. ");
            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.Patient\n";
            _commandLine += "AS\n";
            // The LEFT OUTER JOIN below keeps patients without a PatientActorIs row, with these
            // columns null.
            _commandLine += "SELECT     dbo.bPatient.*, dbo.PatientActorIs.SpecialDisease, dbo.PatientActorIs.HandleInsurance, \n";
            _commandLine += "                      dbo.PatientActorIs.HealthGroup, dbo.PatientActorIs.PatientClass, dbo.PatientActorIs.OrthoRefund, \n";
            _commandLine += "                      dbo.PatientActorIs.FamilySSN, dbo.PatientActorIs.CountryCode, dbo.PatientActorIs.School_ID, dbo.PatientActorIs.MunicipalityName\n";
            _commandLine += "FROM       dbo.bPatient LEFT OUTER JOIN\n";
            _commandLine += "                      dbo.PatientActorIs ON dbo.bPatient.ActorID = dbo.PatientActorIs.ActorID\n";
           
            objView.CommandLine = _commandLine;
            return objView;
        }

        #endregion Patient-IS

        #region BusinessHelper

        /// <summary>
        /// Help business-view to determine witch Ecosetting to use (Business Ecosettings or
        /// Enterprise Ecosettings)
        /// </summary>		
        [OpusDB("BusinessHelper", 41, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public View ViewBusinessHelper()
        {
            View objView = new View("BusinessHelper", OpusAppVer.Opus60, 0, "Help business-view to determine witch Ecosetting to use (Business Ecosettings or Enterprise Ecosettings)");
            _commandLine = "";
            _commandLine += " CREATE VIEW dbo.BusinessHelper\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT BusinessActor.ActorID, \n";
            // Maps each business to the actor whose economy settings apply: 0 or null keeps the
            // business's own ActorID, and 1 uses its Enterprise_ID. Any other value matches no
            // branch and, with no ELSE, gives null, so the Business view finds no settings for it.
            // Example: a business with UseEnterpriseEcoSettings 1 and Enterprise_ID 3 maps to
            // actor 3.
            _commandLine += "      CASE \n";
            _commandLine += "\tWHEN UseEnterpriseEcoSettings = 0 THEN ActorID\n";
            _commandLine += "\tWHEN UseEnterpriseEcoSettings is null THEN ActorID\n";
            _commandLine += "             WHEN UseEnterpriseEcoSettings = 1 THEN Enterprise_ID\n";
            _commandLine += "      END as EconomySettingActorID\n";
            _commandLine += "FROM BusinessActor\n";
            
            objView.CommandLine = _commandLine;
            return objView;
        }

        #endregion BusinessHelper

        #region Business
        /// <summary>
        /// [Country: Default] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view
        /// </summary>		
        [OpusDB("Business", 42, OpusAppVer.Opus71, 2084, OpusBuild.Default)]
        public View ViewBusiness()
        {
            View objView = new View("Business", OpusAppVer.Opus71, 2084, "[Country: Default] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view");
            _commandLine = "";
            _commandLine += "  CREATE VIEW dbo.Business\n";
            _commandLine += "AS\n";
            // Selects through the BusinessHelper view, so that view must exist before this script
            // runs.
            _commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            _commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
            _commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            _commandLine += "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
            _commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, \n";
            _commandLine += "  BusinessActor.CATTermID, BusinessActor.IBANNr, BusinessActor.BICCode, BusinessActor.UseCompanySpecificReportTexts, \n";
            _commandLine += "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
            _commandLine += "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
            _commandLine += "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
            _commandLine += "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.PatDoNotDealWithHygInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            _commandLine += "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, Address.AddressID, Address.TS_Address, \n";
            _commandLine += "  Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n";
            _commandLine += "  Address.AddressDiffer, MainActor.*, \n";
            _commandLine += "  EconomySettingActor.ExportInvoicesForAllBussines, EconomySettingActor.ExportFileType, EconomySettingActor.ExportFilePath,\n";
            _commandLine += "  EconomySettingActor.ExportInvoiceStatus\n";
            // EconomySettingActor is inner-joined to BusinessHelper on the mapped actor, and that
            // pair is right-outer-joined to BusinessActor joined with MainActor. Every business
            // with a MainActor row appears, with economy columns null when its mapped actor has no
            // EconomySettingActor row. The final LEFT OUTER JOIN repeats a business once per
            // address. Continuing the BusinessHelper example, the business mapped to actor 3
            // receives actor 3's settings.
            _commandLine += "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            _commandLine += "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            _commandLine += "  BusinessActor INNER JOIN\n";
            _commandLine += "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n";
            _commandLine += "  Address ON MainActor.ActorID = Address.Actor_ID \n";
            
            objView.CommandLine = _commandLine;
            return objView;
        }

        #endregion Business


    }
}
