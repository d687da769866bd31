/*
 * Declares the database schema for tables holding x-ray settings, previous last names, actor
 * e-mail addresses, sent e-mails with their file and booking links, logins, users, password
 * history, impression trays, health declarations and health declaration fields. Each method builds
 * a Table from a name, an app version, a since number and usually a description. It copies the
 * class's current OrderNum onto the table and registers it in objDB.Tables. It then adds fields, a
 * primary key and any foreign keys, indexes or check constraints, and returns the table. In every
 * method the last number in the OpusDB attribute equals the local intSince. Columns and
 * constraints that arrived later carry their own, larger since number. Foreign keys name their
 * target table and column by string, so those names must match the target definitions exactly.
 */
using OPUS.BusinessLogic;
using OPUS.Main;
using System;

namespace OPUS.DataAccess
{
	internal partial class OpusTables
	{
		/// <summary>
		/// Per-computer settings for an x-ray imaging system. Computer_ID is required and
		/// constrained to Computer.ComputerID. User_ID is nullable and gets no foreign key, so a
		/// settings row may name no user at all.
		/// </summary>
		[OpusDB("XRaySettings", 85, OpusAppVer.Opus71, 2216)]
		public Table TableXRaySettings()
		{
			// The table and its first columns share since 2216. Every column added afterwards
			// (2651 through 2843) is nullable, so rows written before those columns existed stay
			// valid without a value.
			short intSince = 2216;
			Table table = new Table("XRaySettings", OpusAppVer.Opus71, intSince, "Settings for the xray imaging system");
			table.OrderNum = this.OrderNum;
			this.objDB.Tables.Add(table);
			table.Fields.Add("XRaySettingsID", FieldType.opInt, false, true, OpusAppVer.Opus71, intSince, "ID of the XraySettings");
			table.Fields.Add("User_ID", FieldType.opInt, true, OpusAppVer.Opus71, intSince, "The user that this setting is valid for.");
			table.Fields.Add("Computer_ID", FieldType.opInt, false, OpusAppVer.Opus71, intSince, "The computer that this setting is valid for.");
			table.Fields.Add("XRayType", FieldType.opInt, false, OpusAppVer.Opus71, intSince, "Type of xray imaging system");
			// These varchar settings, from Name to Century, take a length argument of 0 and are
			// not nullable. Any row inserted must therefore supply each of them, unlike the sized
			// Username and Password columns added at 2684.
			table.Fields.Add("Name", FieldType.opVarchar, 0, false, OpusAppVer.Opus71, intSince, "Name of the xray imaging system");
			table.Fields.Add("Enabled", FieldType.opVarchar, 0, false, OpusAppVer.Opus71, intSince, "Intidacates if xray imaging is in use");
			table.Fields.Add("Cmd", FieldType.opVarchar, 0, false, OpusAppVer.Opus71, intSince, "Path to executable file for xray immaging system");
			table.Fields.Add("DB", FieldType.opVarchar, 0, false, OpusAppVer.Opus71, intSince, "Folder where transfer file will be saved");
			table.Fields.Add("ImgFormat", FieldType.opVarchar, 0, false, OpusAppVer.Opus71, intSince, "If used indicates used image format");
			table.Fields.Add("ID", FieldType.opVarchar, 0, false, OpusAppVer.Opus71, intSince, "Type of patient ID");
			table.Fields.Add("Mode", FieldType.opVarchar, 0, false, OpusAppVer.Opus71, intSince, "Xray imaging system running mode");
			table.Fields.Add("Stn", FieldType.opVarchar, 0, false, OpusAppVer.Opus71, intSince, "Indicates work station name");
			table.Fields.Add("Century", FieldType.opVarchar, 0, false, OpusAppVer.Opus71, intSince, "If true use century for patient ID in transfer file");
			table.Fields.Add("ManualStart", FieldType.opBit, 0, true, OpusAppVer.Opus71, 2651, "If true the xray imaging system will be started only by xray button in journal. Patient change will be done according to setting Mode.");
			table.Fields.Add("Username", FieldType.opVarchar, 50, true, OpusAppVer.Opus71, 2684, "Username for logging to x-ray system");
			table.Fields.Add("Password", FieldType.opVarchar, 50, true, OpusAppVer.Opus71, 2684, "Password for logging to x-ray system");
			table.Fields.Add("Hyphen", FieldType.opBit, true, OpusAppVer.Opus71, 2690, "If true use hyphen in patient ID in transfer file");
			table.Fields.Add("PwdMigrated", FieldType.opBit, true, OpusAppVer.Opus71, 2837, "If column exists then the passwords were encrypted by opus update");
			table.Fields.Add("ADLogin", FieldType.opBit, true, OpusAppVer.Opus71, 2843, "If true use AD login");
			table.PrimaryKey.Add("PK_XRaySettings");
			table.PrimaryKey.Fields.Add("XRaySettingsID");
			// The foreign key uses the table's own since number, so it exists from the table's
			// first version along with Computer_ID.
			table.ForeignKeys.Add("FK_XRaySettings_Computer_ID", "Computer_ID", "Computer", "ComputerID", OpusAppVer.Opus71, intSince, "");
			return table;
		}

		/// <summary>
		/// Previous last names, keyed by PreLastNameID alone. One actor can hold any number of
		/// rows, and each row must point at an existing MainActor.ActorID through Actor_ID.
		/// </summary>
		[OpusDB("PreLastName", 90, OpusAppVer.Opus60, 0)]
		public Table TablePreLastName()
		{
			short intSince = 0;
			Table table = new Table("PreLastName", OpusAppVer.Opus60, intSince, "Contains the previous last names of patients.");
			table.OrderNum = this.OrderNum;
			this.objDB.Tables.Add(table);
			table.Fields.Add("PreLastNameID", FieldType.opInt, false, true, OpusAppVer.Opus60, 0, "ID of the previous last name for the patient");
			table.Fields.Add("Actor_ID", FieldType.opInt, false, false, OpusAppVer.Opus60, intSince, "ID of the patient");
			table.Fields.Add("LastName", FieldType.opVarchar, 50, false, OpusAppVer.Opus60, intSince, "Previous last name of the patient");
			table.Fields.Add("RegDate", FieldType.opSmallDateTime, true, OpusAppVer.Opus60, intSince, "Registration date");
			// ChangeType came at 2569 as a nullable smallint. Rows written before it read NULL,
			// which the listed codes treat the same as 1.
			table.Fields.Add("ChangeType", FieldType.opSmallInt, true, OpusAppVer.Opus71, 2569, "Type of last name change: null or 1 = New family name, 2 = Registration error");
			table.PrimaryKey.Add("PK_PreLastName");
			table.PrimaryKey.Fields.Add("PreLastNameID");
			table.ForeignKeys.Add("FK_PreLastName_Actor_ID", "Actor_ID", "MainActor", "ActorID", OpusAppVer.Opus60, intSince, "");
			return table;
		}

		/// <summary>
		/// E-mail addresses per actor. EmailID is the only key column, so one actor can have
		/// several addresses, and Actor_ID must match an existing MainActor.ActorID.
		/// </summary>
		[OpusDB("Email", 120, OpusAppVer.Opus60, 0)]
		public Table TableEmail()
		{
			short intSince = 0;
			// This constructor call passes no table description. Four of the five columns below
			// also use the Add overload without one.
			Table table = new Table("Email", OpusAppVer.Opus60, intSince);
			table.OrderNum = this.OrderNum;
			this.objDB.Tables.Add(table);
			table.Fields.Add("EmailID", FieldType.opInt, false, true, OpusAppVer.Opus60, intSince, "ID of the table");
			table.Fields.Add("Actor_ID", FieldType.opInt, false, OpusAppVer.Opus60, intSince);
			// EmailName is limited to 20 characters and EmailAddress to 50, and neither column is
			// nullable.
			table.Fields.Add("EmailName", FieldType.opVarchar, 20, false, OpusAppVer.Opus60, intSince);
			table.Fields.Add("Priority", FieldType.opTinyInt, false, OpusAppVer.Opus60, intSince);
			table.Fields.Add("EmailAddress", FieldType.opVarchar, 50, false, OpusAppVer.Opus60, intSince);
			table.PrimaryKey.Add("PK_Email_EmailID");
			table.PrimaryKey.Fields.Add("EmailID");
			table.ForeignKeys.Add("FK_Email_Actor_ID", "Actor_ID", "MainActor", "ActorID", OpusAppVer.Opus60, intSince, "");
			return table;
		}

        /// <summary>
        /// Record of composed e-mails with recipients, timing and processing status. All four actor
        /// and user references are nullable and have their own foreign keys. Customer_ID goes to
        /// MainActor, Business_ID to BusinessActor, Employee_ID to EmployeeActor and User_ID to
        /// User.
        /// </summary>
        [OpusDB("EmailHistory", 18340, OpusAppVer.Opus71, 2628)]
        public Table TableEmailHistory()
        {
            short intSince = 2628;
            Table table = new Table("EmailHistory", OpusAppVer.Opus71, intSince, "Table for sent e-mails");
            table.OrderNum = this.OrderNum;
            this.objDB.Tables.Add(table);
            table.Fields.Add("ID", FieldType.opInt, false, true, OpusAppVer.Opus71, intSince, "ID of the e-mail");
            table.Fields.Add("Priority", FieldType.opInt, false, OpusAppVer.Opus71, intSince, "Priority of the e-mail");
            table.Fields.Add("Type", FieldType.opInt, true, OpusAppVer.Opus71, intSince, "Type of e-mail: 0 - test, 1 - recall, 2 - general");
            // Each recipient column and Sender are sized 254 characters, and Subject is capped at
            // 78 further down.
            table.Fields.Add("ReceiverTo", FieldType.opVarchar, 254, true, OpusAppVer.Opus71, intSince, "E-mail of the receiver To");
            table.Fields.Add("ReceiverCc", FieldType.opVarchar, 254, true, OpusAppVer.Opus71, intSince, "E-mail of the receiver Cc");
            table.Fields.Add("ReceiverBcc", FieldType.opVarchar, 254, true, OpusAppVer.Opus71, intSince, "E-mail of the receiver Bcc");
            table.Fields.Add("Sender", FieldType.opVarchar, 254, true, OpusAppVer.Opus71, intSince, "Name of the sender");
            table.Fields.Add("Subject", FieldType.opVarchar, 78, true, OpusAppVer.Opus71, intSince, "Subject of the e-mail");
            // Apart from ID and Priority, Message is the only non-nullable column. A row can be
            // stored with no recipient, subject or dates, but not without a message body.
            table.Fields.Add("Message", FieldType.opVarchar, 0, false, OpusAppVer.Opus71, intSince, "E-mail message");
            table.Fields.Add("Created", FieldType.opDateTime, true, OpusAppVer.Opus71, intSince, "Date and time when e-mail was created");
            table.Fields.Add("Sent", FieldType.opDateTime, true, OpusAppVer.Opus71, intSince, "Date and time when e-mail was send");
            table.Fields.Add("Status", FieldType.opInt, true, OpusAppVer.Opus71, intSince, "Processing status of the e-mail: 0 - Scheduled, 1 - Sent, 2 - cancelled, 4 - rescheduled");
            // BookingStart arrived at 2637, after the rest of the table at 2628. It is nullable,
            // so rows written before it need no value.
            table.Fields.Add("BookingStart", FieldType.opDateTime, true, OpusAppVer.Opus71, 2637, "Start date and time of booking if booking was cancelled or rescheduled");
            table.Fields.Add("Customer_ID", FieldType.opInt, true, OpusAppVer.Opus71, intSince, "ID of the patient. Refers to Patient::ActorId. If NULL, the e-mail was send directly to e-mail, without selecting patient first");
            table.Fields.Add("Business_ID", FieldType.opInt, true, OpusAppVer.Opus71, intSince, "The ActorId of the business. Refers to BusinessActor::ActorID");
            table.Fields.Add("Employee_ID", FieldType.opInt, true, OpusAppVer.Opus71, intSince, "The ActorId of the employee. Refers to EmployeeActor::ActorID");
            table.Fields.Add("User_ID", FieldType.opInt, true, OpusAppVer.Opus71, intSince, "Which user was logged in when row was created");
            table.PrimaryKey.Add("PK_EmailHistory_ID");
            table.PrimaryKey.Fields.Add("ID");
            // Because all four referencing columns are nullable, these foreign keys only check
            // rows that actually set a value.
            table.ForeignKeys.Add("FK_EmailHistory_Customer_ID", "Customer_ID", "MainActor", "ActorID", OpusAppVer.Opus71, intSince, "");
            table.ForeignKeys.Add("FK_EmailHistory_Business_ID", "Business_ID", "BusinessActor", "ActorID", OpusAppVer.Opus71, intSince, "");
            table.ForeignKeys.Add("FK_EmailHistory_Employee_ID", "Employee_ID", "EmployeeActor", "ActorID", OpusAppVer.Opus71, intSince, "");
            table.ForeignKeys.Add("FK_EmailHistory_User_ID", "User_ID", "User", "UserID", OpusAppVer.Opus71, intSince, "");
            return table;
        }

        /// <summary>
        /// Many-to-many link between sent e-mails and file items. The composite key lets one file
        /// belong to several e-mails and one e-mail carry several files, but rejects a repeated
        /// pair. For example, e-mail 7 with files A and B gives two rows, and inserting (A, 7)
        /// again fails on the key.
        /// </summary>
        [OpusDB("lnkEmailHistoryFileItem", 18370, OpusAppVer.Opus71, 2628)]
        public Table TablelnkEmailHistoryFileItem()
        {
            short intSince = 2628;
            Table table = new Table("lnkEmailHistoryFileItem", OpusAppVer.Opus71, intSince, "Link table between tables EmailHistory and FileItem.");
            table.OrderNum = this.OrderNum;
            this.objDB.Tables.Add(table);
            // Both columns are non-nullable because together they form the primary key.
            table.Fields.Add("FileItem_GUID", FieldType.opUniqueidentifier, false, OpusAppVer.Opus71, intSince, "ID of the file item");
            table.Fields.Add("EmailHistory_ID", FieldType.opInt, false, OpusAppVer.Opus71, intSince, "ID of the email history item");
            table.PrimaryKey.Add("PK_lnkEmailHistoryFileItem_FileItem_GUID_EmailHistory_ID");
            table.PrimaryKey.Fields.Add("FileItem_GUID");
            table.PrimaryKey.Fields.Add("EmailHistory_ID");
            // Each half of the key has its own foreign key, so a link can only name an existing
            // EmailHistory.ID and an existing FileItem.FileItemGUID.
            table.ForeignKeys.Add("FK_lnkEmailHistoryFileItem_EmailHistory_ID", "EmailHistory_ID", "EmailHistory", "ID", OpusAppVer.Opus71, intSince, "");
            table.ForeignKeys.Add("FK_lnkEmailHistoryFileItem_FileItem_GUID", "FileItem_GUID", "FileItem", "FileItemGUID", OpusAppVer.Opus71, intSince, "");
            return table;
        }

        /// <summary>
        /// Links sent e-mails to bookings in the same way, keyed on the pair (Booking_ID,
        /// EmailHistory_ID). A booking can have many e-mails and an e-mail many bookings, but each
        /// pair appears only once. The booking side references BookingObject.BookingID.
        /// </summary>
        [OpusDB("lnkEmailHistoryBooking", 18360, OpusAppVer.Opus71, 2628)]
        public Table TablelnkEmailHistoryBooking()
        {
            short intSince = 2628;
            Table table = new Table("lnkEmailHistoryBooking", OpusAppVer.Opus71, intSince, "Table for link between booking and sent email");
            table.OrderNum = this.OrderNum;
            objDB.Tables.Add(table);
            table.Fields.Add("Booking_ID", FieldType.opInt, false, OpusAppVer.Opus71, intSince, "ID of the booking");
            table.Fields.Add("EmailHistory_ID", FieldType.opInt, false, OpusAppVer.Opus71, intSince, "ID of the email");
            table.PrimaryKey.Add("PK_lnkEmailHistoryBooking_Booking_ID_EmailHistory_ID");
            table.PrimaryKey.Fields.Add("Booking_ID");
            table.PrimaryKey.Fields.Add("EmailHistory_ID");
            table.ForeignKeys.Add("FK_lnkEmailHistoryBooking_Booking_ID", "Booking_ID", "BookingObject", "BookingID", OpusAppVer.Opus71, intSince, "");
            table.ForeignKeys.Add("FK_lnkEmailHistoryBooking_EmailHistory_ID", "EmailHistory_ID", "EmailHistory", "ID", OpusAppVer.Opus71, intSince, "");
            return table;
        }

		/// <summary>
		/// Login records. Username and DisplayName are required. Password, ADUser_ID, ASPUser_ID
		/// and the later additions are nullable, so a login row can exist without a stored
		/// password. The later additions are PasswordExpires at 1628, FailedLogins at 2155 and
		/// PKIData at 2175.
		/// </summary>
		[OpusDB("ExternalUser", 126, OpusAppVer.Opus60, 0)]
		public Table TableExternalUser()
		{
			short intSince = 0;
			// The constructor gets the literal 0 rather than intSince. Both are 0 here, but
			// changing intSince alone would not move the table's own since number.
			Table table = new Table("ExternalUser", OpusAppVer.Opus60, 0, "Table containing the login related parts of the user.");
			table.OrderNum = this.OrderNum;
			this.objDB.Tables.Add(table);
			table.Fields.Add("ExternalUserID", FieldType.opInt, false, true, OpusAppVer.Opus60, 0, "ID of the external user");
			// SQL Server fills a timestamp column itself on every insert and update, so this
			// required column takes no value from inserts.
			table.Fields.Add("TS_ExternalUser", FieldType.opTimestamp, false, OpusAppVer.Opus60, 0, "Timestamp");
			table.Fields.Add("Username", FieldType.opVarchar, 50, false, OpusAppVer.Opus60, 0, "Username");
			table.Fields.Add("DisplayName", FieldType.opVarchar, 50, false, OpusAppVer.Opus60, 0, "Displayed name of the user");
			table.Fields.Add("Password", FieldType.opVarchar, 300, true, OpusAppVer.Opus60, 0, "Encrypted password of the user");
			table.Fields.Add("ADUser_ID", FieldType.opVarchar, 50, true, OpusAppVer.Opus60, 0, "User ID from Active directory");
			table.Fields.Add("ASPUser_ID", FieldType.opUniqueidentifier, true, OpusAppVer.Opus60, 0, "User ID ???");
			table.Fields.Add("PasswordExpires", FieldType.opDateTime, true, OpusAppVer.Opus62, 1628, "Expiry date for password");
			table.Fields.Add("FailedLogins", FieldType.opInt, true, OpusAppVer.Opus71, 2155, "Count of failed login attempts");
			table.Fields.Add("PKIData", FieldType.opVarbinaryMAX, true, OpusAppVer.Opus71, 2175, "Data from smart card");
			table.PrimaryKey.Add("PK_ExternalUser_ExternalUserID");
			table.PrimaryKey.Fields.Add("ExternalUserID");
			// The index covers the single Username column, declared at the table's since number.
			table.Indexes.Add("IX_ExternalUser_Username", true, OpusAppVer.Opus60, intSince, "Username");
			return table;
		}

		/// <summary>
		/// Application users. A user may link to an ExternalUser login and to an EmployeeActor,
		/// both optional, and the check constraint below forbids either link on online-booking
		/// users. Several columns carry a later since number, and some carry a [Deprecated] label
		/// followed by a second version and number pair.
		/// </summary>
		[OpusDB("User", 130, OpusAppVer.Opus60, 0)]
		public Table TableUser()
		{
			short intSince = 0;
			Table table = new Table("User", OpusAppVer.Opus60, intSince, "Table for user settings");
			table.OrderNum = this.OrderNum;
			this.objDB.Tables.Add(table);
			table.Fields.Add("UserID", FieldType.opInt, false, true, OpusAppVer.Opus60, 0, "ID of the user");
			table.Fields.Add("TS_User", FieldType.opTimestamp, false, OpusAppVer.Opus60, 0, "Timestamp");
			// The deprecated pair after the description reads Opus60, 571. FK_User_ADUser_ID
			// further down carries the same pair, so the column and its key stay in step.
			table.Fields.Add("ADUser_ID", FieldType.opInt, true, OpusAppVer.Opus60, 0, "[Deprecated]", OpusAppVer.Opus60, 571);
			table.Fields.Add("ExternalUser_ID", FieldType.opInt, true, OpusAppVer.Opus60, 0, "ID of the external user. FK to ExternalUser");
			table.Fields.Add("Employee_ID", FieldType.opInt, true, OpusAppVer.Opus60, 0, "ID of the employee linked to this user. FK to EmployeeActor");
			table.Fields.Add("Username", FieldType.opVarchar, 50, false, OpusAppVer.Opus60, 0, "Username");
			// Name is labeled deprecated at 583 and has the same size, 60, as FullName, which
			// follows it.
			table.Fields.Add("Name", FieldType.opVarchar, 60, false, OpusAppVer.Opus60, 0, "[Deprecated]", OpusAppVer.Opus60, 583);
			table.Fields.Add("FullName", FieldType.opVarchar, 60, false, OpusAppVer.Opus60, 0, "Full name of the user");
			table.Fields.Add("ShortName", FieldType.opVarchar, 6, true, OpusAppVer.Opus60, 0, "Short name of the user");
			table.Fields.Add("Description", FieldType.opVarchar, 100, true, OpusAppVer.Opus60, 0, "Description of the user");
			table.Fields.Add("Active", FieldType.opBit, true, OpusAppVer.Opus60, 0, "True if user is active");
			table.Fields.Add("RegDeletedDate", FieldType.opSmallDateTime, true, OpusAppVer.Opus60, 0, "Date when user registration was deleted ???");
			table.Fields.Add("PersonalIdentityNumber", FieldType.opVarchar, 30, true, OpusAppVer.Opus60, 0, "Social security number of the user");
			// Every bit flag from ForceUpdatePassword onward is non-nullable with a default of
			// "0". SQL Server only allows a NOT NULL column to be added to a table that already
			// has rows when it has a default, and existing users then read 0.
			table.Fields.Add("ForceUpdatePassword", FieldType.opBit, false, "0", OpusAppVer.Opus62, 1628, "If true, user have to change password at next login");
            table.Fields.Add("Expires", FieldType.opBit, false, "0", OpusAppVer.Opus62, 1693, "Indicates that user account will expire");
			table.Fields.Add("ExpiryDate", FieldType.opDateTime, true, OpusAppVer.Opus62, 1693, "Indicates when user account will expire");
			table.Fields.Add("IsOnlineBooking", FieldType.opBit, false, "0", OpusAppVer.Opus71, 2145, "If true, then the user is used for audit logging by the online booking service. It should not be availiable for login/alteration by users.");
            table.Fields.Add("UsePKILogin", FieldType.opBit, false, "0", OpusAppVer.Opus71, 2175, "If true, then the user is used for PKI login with SITH/Buypass. ");
            table.Fields.Add("EprescriptionAssistant", FieldType.opBit, false, "0", OpusAppVer.Opus71, 2387, "If true, this user is logged in as an assistant i E-presription forskrivningsmodul");
            table.Fields.Add("EprescriptionPrescriber", FieldType.opBit, false, "0", OpusAppVer.Opus71, 2387, "If true, this user is logged in as a prescriber i E-presription forskrivningsmodul");
            table.Fields.Add("AnonymizedTimebook", FieldType.opBit, false, "0", OpusAppVer.Opus71, 2583, "[Norway only] If true, the booking information in the timebook will be anonymized.");
            table.Fields.Add("RegDate", FieldType.opDateTime, true, OpusAppVer.Opus71, 2983, "User registration date");
            table.Fields.Add("RevDate", FieldType.opDateTime, true, OpusAppVer.Opus71, 2983, "Date when user was updated");
            // SfmAdmin and SfmAssistant get their "0" default by setting Default on the field just
            // added, instead of passing it to Add as the earlier flags do.
            table.Fields.Add("SfmAdmin", FieldType.opBit, false, OpusAppVer.Opus71, 2985, "[Norway only] SFM Admin");
            table.Fields["SfmAdmin"].Default = "0";
            table.Fields.Add("SfmAssistant", FieldType.opBit, false, OpusAppVer.Opus71, 2995, "[Norway only] SFM Assistant");
            table.Fields["SfmAssistant"].Default = "0";
            // SfmGUID and SfmLastSync were added at 2986 and carry the deprecated pair ending in
            // 3003. They come after SfmAssistant (2995), so field order here does not follow since
            // numbers.
            table.Fields.Add("SfmGUID", FieldType.opUniqueidentifier, true, OpusAppVer.Opus71, 2986, "[Deprecated] [Norway] GUID for Sfm.", OpusAppVer.Opus71, 3003);
            table.Fields.Add("SfmLastSync", FieldType.opDateTime, true, OpusAppVer.Opus71, 2986, "[Deprecated] [Norway] Sfm last sync.", OpusAppVer.Opus71, 3003);
            table.Fields.Add("Email", FieldType.opVarchar, 300, true, OpusAppVer.Opus71, 3062, "The email address of the user.");
            // Worked example: IsOnlineBooking = 1 with Employee_ID = 5 makes the inner test true,
            // so NOT gives false and the row is rejected. IsOnlineBooking = 0 with ExternalUser_ID
            // = 3 makes the inner test false, so the row passes. IsOnlineBooking is non-nullable
            // and IS NOT NULL never yields NULL, so the check is never unknown.
            table.CheckConstraints.Add("CK_OnlineUserShouldNotHaveLogin", "((NOT (([ExternalUser_ID] IS NOT NULL OR [Employee_ID] IS NOT NULL) AND [IsOnlineBooking]=(1))))", OpusAppVer.Opus71, 2145,
				"Constraint to be used to prevent online users from being linked to external users(login) or employees.");
			table.PrimaryKey.Add("PK_User_UserID");
			table.PrimaryKey.Fields.Add("UserID");
			// Employee_ID and ExternalUser_ID are nullable, so these keys only check users that
			// set them.
			table.ForeignKeys.Add("FK_User_Employee_ID", "Employee_ID", "EmployeeActor", "ActorID", OpusAppVer.Opus60, intSince, "");
			table.ForeignKeys.Add("FK_User_ADUser_ID", "ADUser_ID", "ADUser", "ADUserID", OpusAppVer.Opus60, 0, "[Deprecated]", OpusAppVer.Opus60, 571);
			table.ForeignKeys.Add("FK_User_ExternalUser_ID", "ExternalUser_ID", "ExternalUser", "ExternalUserID", OpusAppVer.Opus60, 0, "");
			// Username is indexed in the same way as on ExternalUser.
			table.Indexes.Add("IX_User_Username", true, OpusAppVer.Opus60, intSince, "Username");
			return table;
		}

		/// <summary>
		/// Earlier passwords per login, with any number of rows per ExternalUser_ID. Unlike the
		/// other Opus71 tables in this class, its since number is 0. ExternalUser_ID is nullable,
		/// but when set it must match an existing ExternalUser row.
		/// </summary>
		[OpusDB("PasswordHistory", 132, OpusAppVer.Opus71, 0)]
		public Table TablePasswordHistory()
		{
			short intSince = 0;
			Table table = new Table("PasswordHistory", OpusAppVer.Opus71, intSince, "Table for password history");
			table.OrderNum = this.OrderNum;
			this.objDB.Tables.Add(table);
			table.Fields.Add("PasswordHistoryID", FieldType.opInt, false, true, OpusAppVer.Opus71, 0, "ID of the password history");
			table.Fields.Add("ExternalUser_ID", FieldType.opInt, true, OpusAppVer.Opus71, 0, "FK to ExternalUser");
			// Sized 300 like ExternalUser.Password, so any value stored there fits here.
			table.Fields.Add("Password", FieldType.opVarchar, 300, true, OpusAppVer.Opus71, 0, "Crypted password");
			table.Fields.Add("RegDate", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, 0, "When password was registrated.");
			table.PrimaryKey.Add("PK_PasswordHistory_PasswordHistoryID");
			table.PrimaryKey.Fields.Add("PasswordHistoryID");
			table.ForeignKeys.Add("FK_PasswordHistory_ExternalUser_ID", "ExternalUser_ID", "ExternalUser", "ExternalUserID", OpusAppVer.Opus71, 0, "");
			return table;
		}

		/// <summary>
		/// One impression-tray record per patient. PatientID is both the only key column and a
		/// foreign key to PatientActor.ActorID, so each patient has at most one row and must
		/// already exist in PatientActor.
		/// </summary>
		[OpusDB("Impression", 135, OpusAppVer.Opus60, 0)]
		public Table TableImpression()
		{
			short intSince = 0;
			Table table = new Table("Impression", OpusAppVer.Opus60, intSince,
					"Table for selected impression tray");
			table.OrderNum = this.OrderNum;
			this.objDB.Tables.Add(table);
			table.Fields.Add("PatientID", FieldType.opInt, false, false, OpusAppVer.Opus60, intSince, "ID of the table. Patients ActorID. FK to PatientActor");
			// Both sizes are single nullable characters, so a row can hold a size for one jaw
			// only.
			table.Fields.Add("ImpressionTrayLower", FieldType.opChar, 1, true, OpusAppVer.Opus60, intSince, "Impresison tray size for lower jaw: X - X-large, L - Large, M - Medium, S - Small");
			table.Fields.Add("ImpressionTrayUpper", FieldType.opChar, 1, true, OpusAppVer.Opus60, intSince, "Impresison tray size for upper jaw: X - X-large, L - Large, M - Medium, S - Small");
			table.PrimaryKey.Add("PK_Impression_PatientID");
			table.PrimaryKey.Fields.Add("PatientID");
			table.ForeignKeys.Add("FK_Impression_PatientID", "PatientID", "PatientActor", "ActorID", OpusAppVer.Opus60, intSince, "");
			return table;
		}

		/// <summary>
		/// Patient health declarations, with any number per Patient_ID. The registering employee,
		/// signing employee and logged-in user are nullable foreign keys. TS_Health is a timestamp
		/// column, and Cave is the only non-nullable bit column.
		/// </summary>
		[OpusDB("Health", 140, OpusAppVer.Opus60, 0)]
		public Table TableHealth()
		{
			short intSince = 0;
			Table table = new Table("Health", OpusAppVer.Opus60, intSince,
					"Table for health declaration");
			table.OrderNum = this.OrderNum;
			this.objDB.Tables.Add(table);
			table.Fields.Add("HealthID", FieldType.opInt, false, true, OpusAppVer.Opus60, intSince, "ID of the healt declaration");
			table.Fields.Add("TS_Health", FieldType.opTimestamp, false, OpusAppVer.Opus60, intSince, "Timestamp");
			table.Fields.Add("Patient_ID", FieldType.opInt, false, OpusAppVer.Opus60, intSince, "ID of the patient. FK to PatientActor");
			table.Fields.Add("Employee_ID", FieldType.opInt, true, OpusAppVer.Opus60, intSince, "ID of the employee. FK to EmployeeActor");
			table.Fields.Add("SignEmployee_ID", FieldType.opInt, true, OpusAppVer.Opus60, intSince, "ID of the employee who signed the health declaration. FK to EmployeeActor");
			table.Fields.Add("User_ID", FieldType.opInt, true, OpusAppVer.Opus60, intSince, "Which user was logged in when row was created");
			table.Fields.Add("RegDate", FieldType.opSmallDateTime, false, OpusAppVer.Opus60, intSince, "Registration date");
			table.Fields.Add("SignDate", FieldType.opSmallDateTime, true, OpusAppVer.Opus60, intSince, "Date when healt declaration was signed");
			table.Fields.Add("MedicalTreatment", FieldType.opBit, true, OpusAppVer.Opus60, intSince, "if True, patient hade medical treatment during past 2 years");
			table.Fields.Add("MTNotes", FieldType.opVarchar, 400, true, OpusAppVer.Opus60, intSince, "Medical treatment notes");
			table.Fields.Add("StateOfHealth", FieldType.opTinyInt, true, OpusAppVer.Opus60, intSince, "Assessemnt of healt (1 = Good, 2 = Medium, 3 = Bad) according to patient");
			// Cave is non-nullable and has no default. Every insert must supply it, which works
			// because the column exists from the table's first version.
			table.Fields.Add("Cave", FieldType.opBit, false, OpusAppVer.Opus60, intSince, "Indicates NB/CAVE/OBS in health declaration. If true, the warning triangle will be displayed on health declaration when patient is selected");
			table.Fields.Add("UseOfMedication", FieldType.opVarchar, 500, true, OpusAppVer.Opus60, intSince, "Info about use of drugs from patient");
			table.Fields.Add("Pregnant", FieldType.opVarchar, 10, true, OpusAppVer.Opus60, intSince, "If not NULL pregnancy info from patient");
			table.Fields.Add("LastTreatment", FieldType.opVarchar, 15, true, OpusAppVer.Opus60, intSince, "Info about last dentalt treatment from patient");
			table.Fields.Add("VisitCause", FieldType.opVarchar, 200, true, OpusAppVer.Opus60, intSince, "Reason why patient is visiting us");
			table.Fields.Add("Notes", FieldType.opVarchar, 2000, true, OpusAppVer.Opus60, intSince, "Additional information from patient");
			table.Fields.Add("Locked", FieldType.opBit, true, OpusAppVer.Opus60, intSince, "Determines if the healthscheme has been locked");
			table.Fields.Add("Invalid", FieldType.opBit, true, OpusAppVer.Opus60, intSince, "Set to one if health is deleted.");
			table.Fields.Add("InvalidationReason", FieldType.opVarchar, 200, true, OpusAppVer.Opus60, intSince, "Reason for delete.");
			table.Fields.Add("GeneralPractitionerName", FieldType.opVarchar, 25, true, OpusAppVer.Opus71, 2007, "New field for general practitioners name in NO");
			table.Fields.Add("GeneralPractitionerHPR", FieldType.opInt, true, OpusAppVer.Opus71, 2007, "New field for general practitioners HPR no in NO");
			table.Fields.Add("ExternalCaveDate", FieldType.opDateTime, true, OpusAppVer.Opus71, 2426, "Last registration or modify date of Cave in external system (ie. FM)");
			table.Fields.Add("Merged", FieldType.opTinyInt, true, OpusAppVer.Opus71, intSince, "0 = not merged, 1 = declaration moved over from a merged-in patient, 2 = new declaration combining both patients latest data (see HealthMergeType)");
			// Locked and Invalid get a default of "0" after all fields are added. A new
			// declaration starts unlocked and valid unless the insert supplies a value.
			table.Fields["Locked"].Default = "0";
			table.Fields["Invalid"].Default = "0";
			table.PrimaryKey.Add("PK_Health_HealthID");
			table.PrimaryKey.Fields.Add("HealthID");
			table.ForeignKeys.Add("FK_Health_Patient_ID", "Patient_ID", "PatientActor", "ActorID", OpusAppVer.Opus60, intSince, "");
			table.ForeignKeys.Add("FK_Health_Employee_ID", "Employee_ID", "EmployeeActor", "ActorID", OpusAppVer.Opus60, intSince, "");
			// Employee_ID and SignEmployee_ID both reference EmployeeActor.ActorID, so the
			// registering and signing employees can be the same actor or different ones.
			table.ForeignKeys.Add("FK_Health_SignEmployee_ID", "SignEmployee_ID", "EmployeeActor", "ActorID", OpusAppVer.Opus60, intSince, "");
			table.ForeignKeys.Add("FK_Health_User_ID", "User_ID", "User", "UserID", OpusAppVer.Opus60, intSince, "");
			// Worked example: StateOfHealth 2 passes, while 0 or 4 is rejected. Because the column
			// is nullable, NULL makes the comparison unknown, and SQL Server check constraints
			// accept unknown.
			table.CheckConstraints.Add("CHK_Health_StateOfHealth", "StateOfHealth >= 1 and StateOfHealth <= 3", OpusAppVer.Opus60, intSince, "");
			// This index arrived at 1278, later than the table. Its key lists RegDate first, then
			// Patient_ID.
			table.Indexes.Add("IX_Health_RegDate_Patient_ID", false, OpusAppVer.Opus60, 1278, "[RegDate]", "[Patient_ID]");
			return table;
		}

		/// <summary>
		/// Condition fields that a health declaration can show. The table has no foreign keys.
		/// Display order, standard versus optional fields and whether an optional field is shown
		/// are all held per row. FieldNameEnglish, added at 2783, is nullable, so existing fields
		/// need no English name.
		/// </summary>
		[OpusDB("HealthField", 150, OpusAppVer.Opus60, 0)]
		public Table TableHealthField()
		{
			short intSince = 0;
			Table table = new Table("HealthField", OpusAppVer.Opus60, intSince,
					"Table for health declaration fields (conditions for which a state can be registered)");
			table.OrderNum = this.OrderNum;
			this.objDB.Tables.Add(table);
			table.Fields.Add("HealthFieldID", FieldType.opInt, false, true, OpusAppVer.Opus60, intSince, "ID of the health field");
			table.Fields.Add("TS_HealthField", FieldType.opTimestamp, false, OpusAppVer.Opus60, intSince, "Timestamp");
			// FieldName is required and sized 300, the same as the later FieldNameEnglish.
			table.Fields.Add("FieldName", FieldType.opVarchar, 300, false, OpusAppVer.Opus60, intSince, "Name of the field");
			table.Fields.Add("FieldNameEnglish", FieldType.opVarchar, 300, true, OpusAppVer.Opus71, 2783, "Name of the field in English. Used for user defined fields.");
			table.Fields.Add("Priority", FieldType.opTinyInt, false, OpusAppVer.Opus60, intSince, "Order the field should be shown on healt declaration");
			table.Fields.Add("GenCave", FieldType.opBit, false, OpusAppVer.Opus60, intSince, "Indicates if field can generate CAVE/NB/OBS on healh declaration");
			table.Fields.Add("Code", FieldType.opInt, false, OpusAppVer.Opus60, intSince, "Code of the field");
			table.Fields.Add("IsStandard", FieldType.opBit, false, OpusAppVer.Opus60, intSince, "If true, the field is a standard field for health declaration");
			table.Fields.Add("InUse", FieldType.opBit, false, OpusAppVer.Opus60, intSince, "If true, this optional field is displayed on healt declaration");
			table.Fields.Add("CreationDate", FieldType.opSmallDateTime, true, OpusAppVer.Opus60, intSince, "The date when field was created");
			table.Fields.Add("CS_FieldName", FieldType.opInt, true, OpusAppVer.Opus60, intSince, "??? No usage found yet.");
			table.Fields.Add("HealthFieldType", FieldType.opTinyInt, true, OpusAppVer.Opus60, intSince, "Type of the field (0 = diverse, 1 = general info, 2 = allergies/over-sensitivity, 3 = mouth/teeth )");
			table.PrimaryKey.Add("PK_HealthField_HealthFieldID");
			table.PrimaryKey.Fields.Add("HealthFieldID");
			return table;
		}
	}
}
