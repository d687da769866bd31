/*
 * Builds SQL Server CREATE VIEW statements for the RecordTextView, BookingModel, Business and
 * ViewPrices views, with one method per revision of a view. Each method returns a View object
 * whose CommandLine holds the full statement text. Each OpusDB attribute and its matching View
 * constructor call carry the same view name, app versions and final number. From BookingModel1938
 * onward, and for ViewPrices, each revision's third numeric argument repeats the final number of
 * the revision before it: BookingModel2052 starts from 1938, BookingModel2973 from 2547 and
 * ViewPrices1323 from 1309. All methods except BookingModel2547 build their text in the shared
 * _commandLine field, which is reset to empty at the start of each of those methods.
 */
using System;
using System.Data.SqlClient;
using System.Windows.Forms;
using OPUS.Main;
using Microsoft.SqlServer.Management.Smo;


namespace OPUS.DataAccess
{
    /// <summary>
    /// Create a View
    /// </summary>
#region Version 60

    partial class OpusView
    {

        #region RecordTextView 1197
        /// <summary>
        /// Returns the RecordTextView definition. It lists each treatment with its treatment-code
        /// type, the matching price row from ViewPrices and that price's VAT value. Both the
        /// attribute and the View constructor pass 0 as the starting number, as ViewPrices1309
        /// does.
        /// </summary>
        [OpusDB("RecordTextView", 120, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1197)]
        public View RecordTextView1197()
        {
            View altero35 = new View("RecordTextView", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1197);

            // The reset is needed because _commandLine is shared with the other view methods.
            // Without it, the appends below would add to whatever text an earlier call left
            // behind, and two CREATE statements would run together in one string.
            _commandLine = "";
			_commandLine += "CREATE VIEW dbo.RecordTextView\n";
			_commandLine += "AS\n";
			// Every Treatment column is named explicitly, so a column added to the Treatment table
			// does not appear in this view until this text is changed.
			_commandLine += "SELECT     dbo.Treatment.TreatmentGUID, dbo.Treatment.TS_Treatment, dbo.Treatment.Enterprise_ID, dbo.Treatment.Business_ID, dbo.Treatment.Employee_ID, \n";
			_commandLine += "                      dbo.Treatment.ICD10CODE, dbo.Treatment.Material_GUID, dbo.Treatment.Liner_GUID, dbo.Treatment.TreatmentColour_ID, dbo.Treatment.Name, \n";
			_commandLine += "                      dbo.Treatment.InternalCode, dbo.Treatment.Text, dbo.Treatment.PrintoutText, dbo.Treatment.UseInSchedular, dbo.Treatment.Amount, \n";
			_commandLine += "                      dbo.Treatment.Duration, dbo.Treatment.Duration_ID, dbo.Treatment.Measurement_ID, dbo.Treatment.TreatmentCode_ID, dbo.Treatment.Price_GUID, \n";
			_commandLine += "                      dbo.Treatment.Insurance_GUID, dbo.Treatment.SurfaceIndex, dbo.Treatment.InsuranceType, dbo.Treatment.Bonding_GUID, dbo.Treatment.Etch_GUID, dbo.Treatment.EventValue, \n";
			_commandLine += "                      ViewPrices.PriceCode, ViewPrices.Rate4, ViewPrices.Rate3, ViewPrices.Rate2, ViewPrices.Rate1, ViewPrices.VAT_ID, ViewPrices.IsPerHour, \n";
			// The price list's Active, DefaultList, Business_ID and Enterprise_ID get a PriceList
			// prefix. Business_ID and Enterprise_ID are also selected from Treatment above, and a
			// view cannot expose two columns with the same name.
			_commandLine += "                      ViewPrices.PriceListGUID, ViewPrices.PriceListName, ViewPrices.Active AS PriceListActive, \n";
			_commandLine += "                      ViewPrices.DefaultList AS PriceListDefaultList, ViewPrices.Business_ID AS PriceListBusiness_ID, \n";
			_commandLine += "                      ViewPrices.Enterprise_ID AS PriceListEnterPrise_ID, dbo.TreatmentCode.Type, dbo.VAT.VATValue, dbo.Treatment.Parent_GUID\n";
			// The inner join keeps only treatments whose TreatmentCode_ID matches a TreatmentCode
			// row, so a treatment with no matching code is absent from the view.
			_commandLine += " FROM         dbo.Treatment INNER JOIN dbo.TreatmentCode ON dbo.Treatment.TreatmentCode_ID = dbo.TreatmentCode.TreatmentCodeID \n";
			// The left joins keep treatments that have no price; their ViewPrices columns and
			// VATValue come back NULL. The VAT join uses ViewPrices.VAT_ID, so a treatment without
			// a price row also gets no VAT value. These last two strings end in spaces rather than
			// newlines, which is enough to keep the clauses apart.
			_commandLine += " LEFT OUTER JOIN ViewPrices ON dbo.Treatment.Price_GUID = ViewPrices.PriceGUID  ";
			_commandLine += " LEFT OUTER JOIN dbo.VAT ON dbo.ViewPrices.VAT_ID = VAT.VATID  ";

			// Only the finished text is stored on the View; nothing in this method executes it
			// against a database.
			altero35.CommandLine = _commandLine;

            return altero35;
        }
        #endregion

        #region BookingModel 1248
        /// <summary>
        /// Returns the first BookingModel definition. It pairs each booking-model row with its base
        /// booking row and exposes the booking's timing, registration, description and status
        /// fields. It also exposes the model's organization, name, recall interval and schedular
        /// and recall flags.
        /// </summary>
        [OpusDB("BookingModel", 320, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1248)]
        public View BookingModel1248()
        {
            View altero35 = new View("BookingModel", OpusAppVer.Opus60, 4, "", OpusAppVer.Opus60, 1248);

            _commandLine = "";
			// The leading tabs are only whitespace to SQL Server, so the statement still starts
			// with CREATE VIEW.
			_commandLine += "\t\t\tCREATE VIEW dbo.BookingModel\n";
			_commandLine += "AS\n";
			// BookingModelID is taken from BookingModelObject and is the only key column exposed;
			// BaseBookingID itself is not selected.
			_commandLine += "SELECT     dbo.BookingModelObject.BookingModelID, dbo.BaseBookingObject.TS_Booking, dbo.BaseBookingObject.Business_ID, \n";
			_commandLine += "                      dbo.BaseBookingObject.BookingDuration_ID, dbo.BaseBookingObject.Meeting_ID, dbo.BaseBookingObject.BookingCategory_GUID, \n";
			_commandLine += "                      dbo.BaseBookingObject.RegByUser_ID, dbo.BaseBookingObject.RegDate, dbo.BaseBookingObject.RevDate, dbo.BaseBookingObject.Duration, \n";
			_commandLine += "                      dbo.BaseBookingObject.AllDayEvent, dbo.BaseBookingObject.IsRecurring, dbo.BaseBookingObject.Description, \n";
			_commandLine += "                      dbo.BaseBookingObject.BookingCode, dbo.BaseBookingObject.Busy, dbo.BaseBookingObject.Private, dbo.BookingModelObject.Organization_ID, \n";
			_commandLine += "                      dbo.BookingModelObject.BookingModelName, dbo.BookingModelObject.RecallInterval, dbo.BookingModelObject.UseInSchedular, \n";
			_commandLine += "                      dbo.BookingModelObject.UseInRecall\n";
			// Because this is an inner join on BaseBookingID = BookingModelID, only base bookings
			// with a BookingModelObject row of the same ID appear. Model rows without a base
			// booking are dropped as well.
			_commandLine += "FROM         dbo.BaseBookingObject INNER JOIN\n";
			_commandLine += "                      dbo.BookingModelObject ON dbo.BaseBookingObject.BaseBookingID = dbo.BookingModelObject.BookingModelID\n";
			

			altero35.CommandLine = _commandLine;

            return altero35;
        }
        #endregion
        #region BookingModel 1938
        /// <summary>
        /// Next BookingModel revision, starting from 1247 under Opus60 and ending at 1938 under
        /// Opus71. It adds SetToBeCalled and MoveNextRecall after UseInRecall and keeps the join
        /// unchanged.
        /// </summary>
        [OpusDB("BookingModel", 320, OpusAppVer.Opus60,  1247, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1938)]
        public View BookingModel1938()
        {
            View altero35 = new View("BookingModel", OpusAppVer.Opus60, 1247, "", OpusAppVer.Opus71, 1938);

            _commandLine = "";
			_commandLine += "\t\t\tCREATE VIEW dbo.BookingModel\n";
			_commandLine += "AS\n";
			_commandLine += "SELECT     dbo.BookingModelObject.BookingModelID, dbo.BaseBookingObject.TS_Booking, dbo.BaseBookingObject.Business_ID, \n";
			_commandLine += "                      dbo.BaseBookingObject.BookingDuration_ID, dbo.BaseBookingObject.Meeting_ID, dbo.BaseBookingObject.BookingCategory_GUID, \n";
			_commandLine += "                      dbo.BaseBookingObject.RegByUser_ID, dbo.BaseBookingObject.RegDate, dbo.BaseBookingObject.RevDate, dbo.BaseBookingObject.Duration, \n";
			_commandLine += "                      dbo.BaseBookingObject.AllDayEvent, dbo.BaseBookingObject.IsRecurring, dbo.BaseBookingObject.Description, \n";
			_commandLine += "                      dbo.BaseBookingObject.BookingCode, dbo.BaseBookingObject.Busy, dbo.BaseBookingObject.Private, dbo.BookingModelObject.Organization_ID, \n";
			_commandLine += "                      dbo.BookingModelObject.BookingModelName, dbo.BookingModelObject.RecallInterval, dbo.BookingModelObject.UseInSchedular, \n";
			_commandLine += "                      dbo.BookingModelObject.UseInRecall, dbo.BookingModelObject.SetToBeCalled, dbo.BookingModelObject.MoveNextRecall\n";
			_commandLine += "FROM         dbo.BaseBookingObject INNER JOIN\n";
			_commandLine += "                      dbo.BookingModelObject ON dbo.BaseBookingObject.BaseBookingID = dbo.BookingModelObject.BookingModelID\n";
			

			altero35.CommandLine = _commandLine;

            return altero35;
        }
		#endregion BookingModel 1938

		#region BookingModel 2052
		/// <summary>
		/// Starts from 1938, the final number of BookingModel1938. It adds the UseInCreateInWeb,
		/// UseInChangeInWeb and UseInCancelInWeb flags after MoveNextRecall.
		/// </summary>
		[OpusDB("BookingModel", 320, OpusAppVer.Opus71,  1938, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2052)]
        public View BookingModel2052()
        {
            View altero35 = new View("BookingModel", OpusAppVer.Opus71, 1938, "", OpusAppVer.Opus71, 2052);

            _commandLine = "";
			_commandLine += "\t\t\tCREATE VIEW dbo.BookingModel\n";
			_commandLine += "AS\n";
			_commandLine += "SELECT     dbo.BookingModelObject.BookingModelID, dbo.BaseBookingObject.TS_Booking, dbo.BaseBookingObject.Business_ID, \n";
			_commandLine += "                      dbo.BaseBookingObject.BookingDuration_ID, dbo.BaseBookingObject.Meeting_ID, dbo.BaseBookingObject.BookingCategory_GUID, \n";
			_commandLine += "                      dbo.BaseBookingObject.RegByUser_ID, dbo.BaseBookingObject.RegDate, dbo.BaseBookingObject.RevDate, dbo.BaseBookingObject.Duration, \n";
			_commandLine += "                      dbo.BaseBookingObject.AllDayEvent, dbo.BaseBookingObject.IsRecurring, dbo.BaseBookingObject.Description, \n";
			_commandLine += "                      dbo.BaseBookingObject.BookingCode, dbo.BaseBookingObject.Busy, dbo.BaseBookingObject.Private, dbo.BookingModelObject.Organization_ID, \n";
			_commandLine += "                      dbo.BookingModelObject.BookingModelName, dbo.BookingModelObject.RecallInterval, dbo.BookingModelObject.UseInSchedular, \n";
			_commandLine += "                      dbo.BookingModelObject.UseInRecall, dbo.BookingModelObject.SetToBeCalled, dbo.BookingModelObject.MoveNextRecall, dbo.BookingModelObject.UseInCreateInWeb, dbo.BookingModelObject.UseInChangeInWeb, dbo.BookingModelObject.UseInCancelInWeb\n";
			_commandLine += "FROM         dbo.BaseBookingObject INNER JOIN\n";
			_commandLine += "                      dbo.BookingModelObject ON dbo.BaseBookingObject.BaseBookingID = dbo.BookingModelObject.BookingModelID\n";
			

			altero35.CommandLine = _commandLine;

            return altero35;
        }
		#endregion BookingModel 2052

		#region BookingModel 2079
		/// <summary>
		/// Starts from 2052 and appends Priority as the last column; the rest of the statement
		/// matches BookingModel2052.
		/// </summary>
		[OpusDB("BookingModel", 320, OpusAppVer.Opus71,  2052, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2079)]
        public View BookingModel2079()
        {
            View altero35 = new View("BookingModel", OpusAppVer.Opus71, 2052, "", OpusAppVer.Opus71, 2079);

            _commandLine = "";
			_commandLine += "\t\t\tCREATE VIEW dbo.BookingModel\n";
			_commandLine += "AS\n";
			_commandLine += "SELECT     dbo.BookingModelObject.BookingModelID, dbo.BaseBookingObject.TS_Booking, dbo.BaseBookingObject.Business_ID, \n";
			_commandLine += "                      dbo.BaseBookingObject.BookingDuration_ID, dbo.BaseBookingObject.Meeting_ID, dbo.BaseBookingObject.BookingCategory_GUID, \n";
			_commandLine += "                      dbo.BaseBookingObject.RegByUser_ID, dbo.BaseBookingObject.RegDate, dbo.BaseBookingObject.RevDate, dbo.BaseBookingObject.Duration, \n";
			_commandLine += "                      dbo.BaseBookingObject.AllDayEvent, dbo.BaseBookingObject.IsRecurring, dbo.BaseBookingObject.Description, \n";
			_commandLine += "                      dbo.BaseBookingObject.BookingCode, dbo.BaseBookingObject.Busy, dbo.BaseBookingObject.Private, dbo.BookingModelObject.Organization_ID, \n";
			_commandLine += "                      dbo.BookingModelObject.BookingModelName, dbo.BookingModelObject.RecallInterval, dbo.BookingModelObject.UseInSchedular, \n";
			_commandLine += "                      dbo.BookingModelObject.UseInRecall, dbo.BookingModelObject.SetToBeCalled, dbo.BookingModelObject.MoveNextRecall, dbo.BookingModelObject.UseInCreateInWeb, dbo.BookingModelObject.UseInChangeInWeb, dbo.BookingModelObject.UseInCancelInWeb, dbo.BookingModelObject.Priority\n";
			_commandLine += "FROM         dbo.BaseBookingObject INNER JOIN\n";
			_commandLine += "                      dbo.BookingModelObject ON dbo.BaseBookingObject.BaseBookingID = dbo.BookingModelObject.BookingModelID\n";
			

			altero35.CommandLine = _commandLine;

            return altero35;
        }
		#endregion BookingModel 2079

		#region BookingModel 2120
		/// <summary>
		/// Starts from 2079 and appends User_ID from BookingModelObject after Priority.
		/// </summary>
		[OpusDB("BookingModel", 320, OpusAppVer.Opus71,  2079, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2120)]
        public View BookingModel2120()
        {
            View altero35 = new View("BookingModel", OpusAppVer.Opus71, 2079, "", OpusAppVer.Opus71, 2120);

            _commandLine = "";
			_commandLine += "\t\t\tCREATE VIEW dbo.BookingModel\n";
			_commandLine += "AS\n";
			_commandLine += "SELECT     dbo.BookingModelObject.BookingModelID, dbo.BaseBookingObject.TS_Booking, dbo.BaseBookingObject.Business_ID, \n";
			_commandLine += "                      dbo.BaseBookingObject.BookingDuration_ID, dbo.BaseBookingObject.Meeting_ID, dbo.BaseBookingObject.BookingCategory_GUID, \n";
			_commandLine += "                      dbo.BaseBookingObject.RegByUser_ID, dbo.BaseBookingObject.RegDate, dbo.BaseBookingObject.RevDate, dbo.BaseBookingObject.Duration, \n";
			_commandLine += "                      dbo.BaseBookingObject.AllDayEvent, dbo.BaseBookingObject.IsRecurring, dbo.BaseBookingObject.Description, \n";
			_commandLine += "                      dbo.BaseBookingObject.BookingCode, dbo.BaseBookingObject.Busy, dbo.BaseBookingObject.Private, dbo.BookingModelObject.Organization_ID, \n";
			_commandLine += "                      dbo.BookingModelObject.BookingModelName, dbo.BookingModelObject.RecallInterval, dbo.BookingModelObject.UseInSchedular, \n";
			_commandLine += "                      dbo.BookingModelObject.UseInRecall, dbo.BookingModelObject.SetToBeCalled, dbo.BookingModelObject.MoveNextRecall, dbo.BookingModelObject.UseInCreateInWeb, dbo.BookingModelObject.UseInChangeInWeb, dbo.BookingModelObject.UseInCancelInWeb, dbo.BookingModelObject.Priority, dbo.BookingModelObject.User_ID\n";
			_commandLine += "FROM         dbo.BaseBookingObject INNER JOIN\n";
			_commandLine += "                      dbo.BookingModelObject ON dbo.BaseBookingObject.BaseBookingID = dbo.BookingModelObject.BookingModelID\n";
			

			altero35.CommandLine = _commandLine;

            return altero35;
        }
		#endregion BookingModel 2120

		#region BookingModel 2454
		/// <summary>
		/// Although the method is named 2448, both the attribute and the constructor give 2454 as
		/// the final number and 2120 as the start. Its column list no longer contains User_ID and
		/// ends at Priority, as BookingModel2079's did.
		/// </summary>
		[OpusDB("BookingModel", 320, OpusAppVer.Opus71,  2120, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2454)]
        public View BookingModel2448()
        {
            View altero35 = new View("BookingModel", OpusAppVer.Opus71, 2120, "", OpusAppVer.Opus71, 2454);

            _commandLine = "";
			_commandLine += "\t\t\tCREATE VIEW dbo.BookingModel\n";
			_commandLine += "AS\n";
			_commandLine += "SELECT     dbo.BookingModelObject.BookingModelID, dbo.BaseBookingObject.TS_Booking, dbo.BaseBookingObject.Business_ID, \n";
			_commandLine += "                      dbo.BaseBookingObject.BookingDuration_ID, dbo.BaseBookingObject.Meeting_ID, dbo.BaseBookingObject.BookingCategory_GUID, \n";
			_commandLine += "                      dbo.BaseBookingObject.RegByUser_ID, dbo.BaseBookingObject.RegDate, dbo.BaseBookingObject.RevDate, dbo.BaseBookingObject.Duration, \n";
			_commandLine += "                      dbo.BaseBookingObject.AllDayEvent, dbo.BaseBookingObject.IsRecurring, dbo.BaseBookingObject.Description, \n";
			_commandLine += "                      dbo.BaseBookingObject.BookingCode, dbo.BaseBookingObject.Busy, dbo.BaseBookingObject.Private, dbo.BookingModelObject.Organization_ID, \n";
			_commandLine += "                      dbo.BookingModelObject.BookingModelName, dbo.BookingModelObject.RecallInterval, dbo.BookingModelObject.UseInSchedular, \n";
			_commandLine += "                      dbo.BookingModelObject.UseInRecall, dbo.BookingModelObject.SetToBeCalled, dbo.BookingModelObject.MoveNextRecall, dbo.BookingModelObject.UseInCreateInWeb, dbo.BookingModelObject.UseInChangeInWeb, dbo.BookingModelObject.UseInCancelInWeb, dbo.BookingModelObject.Priority\n";
			_commandLine += "FROM         dbo.BaseBookingObject INNER JOIN\n";
			_commandLine += "                      dbo.BookingModelObject ON dbo.BaseBookingObject.BaseBookingID = dbo.BookingModelObject.BookingModelID\n";
			

			altero35.CommandLine = _commandLine;

            return altero35;
        }
		#endregion BookingModel 2448

		#region BookingModel 2468
		/// <summary>
		/// Starts from 2454 and inserts ChangeInWebLimit before Priority. The select list is also
		/// wrapped over one more line, which changes only whitespace.
		/// </summary>
		[OpusDB("BookingModel", 320, OpusAppVer.Opus71,  2454, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2468)]
        public View BookingModel2468()
        {
            View altero35 = new View("BookingModel", OpusAppVer.Opus71, 2454, "", OpusAppVer.Opus71, 2468);

            _commandLine = "";
			_commandLine += "\t\t\tCREATE VIEW dbo.BookingModel\n";
			_commandLine += "AS\n";
			_commandLine += "SELECT     dbo.BookingModelObject.BookingModelID, dbo.BaseBookingObject.TS_Booking, dbo.BaseBookingObject.Business_ID, \n";
			_commandLine += "                      dbo.BaseBookingObject.BookingDuration_ID, dbo.BaseBookingObject.Meeting_ID, dbo.BaseBookingObject.BookingCategory_GUID, \n";
			_commandLine += "                      dbo.BaseBookingObject.RegByUser_ID, dbo.BaseBookingObject.RegDate, dbo.BaseBookingObject.RevDate, dbo.BaseBookingObject.Duration, \n";
			_commandLine += "                      dbo.BaseBookingObject.AllDayEvent, dbo.BaseBookingObject.IsRecurring, dbo.BaseBookingObject.Description, \n";
			_commandLine += "                      dbo.BaseBookingObject.BookingCode, dbo.BaseBookingObject.Busy, dbo.BaseBookingObject.Private, dbo.BookingModelObject.Organization_ID, \n";
			_commandLine += "                      dbo.BookingModelObject.BookingModelName, dbo.BookingModelObject.RecallInterval, dbo.BookingModelObject.UseInSchedular, \n";
			_commandLine += "                      dbo.BookingModelObject.UseInRecall, dbo.BookingModelObject.SetToBeCalled, dbo.BookingModelObject.MoveNextRecall, dbo.BookingModelObject.UseInCreateInWeb, \n";
			_commandLine += "                      dbo.BookingModelObject.UseInChangeInWeb, dbo.BookingModelObject.UseInCancelInWeb, dbo.BookingModelObject.ChangeInWebLimit, dbo.BookingModelObject.Priority\n";
			_commandLine += "FROM         dbo.BaseBookingObject INNER JOIN\n";
			_commandLine += "                      dbo.BookingModelObject ON dbo.BaseBookingObject.BaseBookingID = dbo.BookingModelObject.BookingModelID\n";
			

			altero35.CommandLine = _commandLine;

            return altero35;
        }

		#endregion BookingModel 2468

		#region BookingModel 2547
		/// <summary>
		/// Starts from 2468 and produces the same select list and join as BookingModel2468. It
		/// builds the text in a local variable, so it is the one method here that does not write to
		/// the shared _commandLine field.
		/// </summary>
		[OpusDB("BookingModel", 320, OpusAppVer.Opus71,  2468, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2547)]
		public View BookingModel2547()
		{
			View altero35 = new View("BookingModel", OpusAppVer.Opus71, 2468, "", OpusAppVer.Opus71, 2547);

			string msg;
			msg = "";
			msg += "\t\t\tCREATE VIEW dbo.BookingModel\n";
			msg += "AS\n";
			msg += "SELECT     dbo.BookingModelObject.BookingModelID, dbo.BaseBookingObject.TS_Booking, dbo.BaseBookingObject.Business_ID, \n";
			msg += "                      dbo.BaseBookingObject.BookingDuration_ID, dbo.BaseBookingObject.Meeting_ID, dbo.BaseBookingObject.BookingCategory_GUID, \n";
			msg += "                      dbo.BaseBookingObject.RegByUser_ID, dbo.BaseBookingObject.RegDate, dbo.BaseBookingObject.RevDate, dbo.BaseBookingObject.Duration, \n";
			msg += "                      dbo.BaseBookingObject.AllDayEvent, dbo.BaseBookingObject.IsRecurring, dbo.BaseBookingObject.Description, \n";
			msg += "                      dbo.BaseBookingObject.BookingCode, dbo.BaseBookingObject.Busy, dbo.BaseBookingObject.Private, dbo.BookingModelObject.Organization_ID, \n";
			msg += "                      dbo.BookingModelObject.BookingModelName, dbo.BookingModelObject.RecallInterval, dbo.BookingModelObject.UseInSchedular, \n";
			msg += "                      dbo.BookingModelObject.UseInRecall, dbo.BookingModelObject.SetToBeCalled, dbo.BookingModelObject.MoveNextRecall, dbo.BookingModelObject.UseInCreateInWeb, \n";
			msg += "                      dbo.BookingModelObject.UseInChangeInWeb, dbo.BookingModelObject.UseInCancelInWeb, dbo.BookingModelObject.ChangeInWebLimit, dbo.BookingModelObject.Priority\n";
			msg += "FROM         dbo.BaseBookingObject INNER JOIN\n";
			msg += "                      dbo.BookingModelObject ON dbo.BaseBookingObject.BaseBookingID = dbo.BookingModelObject.BookingModelID\n";
			

			altero35.CommandLine = msg;

            return altero35;
        }
		#endregion BookingModel 2547

		#region BookingModel 2973
		/// <summary>
		/// Starts from 2547 and adds OnlineDescription, a BookingModelObject column, directly after
		/// the base booking's Description. The rest of the statement matches BookingModel2547.
		/// </summary>
		[OpusDB("BookingModel", 320, OpusAppVer.Opus71,  2547, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2973)]
        public View BookingModel2973()
        {
            View altero35 = new View("BookingModel", OpusAppVer.Opus71, 2547, "", OpusAppVer.Opus71, 2973);

            _commandLine = "";
			_commandLine += "\t\t\tCREATE VIEW dbo.BookingModel\n";
			_commandLine += "AS\n";
			_commandLine += "SELECT     dbo.BookingModelObject.BookingModelID, dbo.BaseBookingObject.TS_Booking, dbo.BaseBookingObject.Business_ID, \n";
			_commandLine += "                      dbo.BaseBookingObject.BookingDuration_ID, dbo.BaseBookingObject.Meeting_ID, dbo.BaseBookingObject.BookingCategory_GUID, \n";
			_commandLine += "                      dbo.BaseBookingObject.RegByUser_ID, dbo.BaseBookingObject.RegDate, dbo.BaseBookingObject.RevDate, dbo.BaseBookingObject.Duration, \n";
			_commandLine += "                      dbo.BaseBookingObject.AllDayEvent, dbo.BaseBookingObject.IsRecurring, dbo.BaseBookingObject.Description, dbo.BookingModelObject.OnlineDescription, \n";
			_commandLine += "                      dbo.BaseBookingObject.BookingCode, dbo.BaseBookingObject.Busy, dbo.BaseBookingObject.Private, dbo.BookingModelObject.Organization_ID, \n";
			_commandLine += "                      dbo.BookingModelObject.BookingModelName, dbo.BookingModelObject.RecallInterval, dbo.BookingModelObject.UseInSchedular, \n";
			_commandLine += "                      dbo.BookingModelObject.UseInRecall, dbo.BookingModelObject.SetToBeCalled, dbo.BookingModelObject.MoveNextRecall, dbo.BookingModelObject.UseInCreateInWeb, \n";
			_commandLine += "                      dbo.BookingModelObject.UseInChangeInWeb, dbo.BookingModelObject.UseInCancelInWeb, dbo.BookingModelObject.ChangeInWebLimit, dbo.BookingModelObject.Priority\n";
			_commandLine += "FROM         dbo.BaseBookingObject INNER JOIN\n";
			_commandLine += "                      dbo.BookingModelObject ON dbo.BaseBookingObject.BaseBookingID = dbo.BookingModelObject.BookingModelID\n";
			

			altero35.CommandLine = _commandLine;

            return altero35;
        }
		#endregion BookingModel 2973

		#region ViewBusiness 1250
		/// <summary>
		/// Returns the Business view, starting from 1192 and ending at 1250 under Opus60. It
		/// combines each business actor with its MainActor row, its economy settings through
		/// BusinessHelper, its address and up to four phone numbers.
		/// </summary>
		[OpusDB("Business", 42, OpusAppVer.Opus60, 1192, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1250)]
        public View ViewBusiness1250()
        {
            View altero35 = new View("Business", OpusAppVer.Opus60, 1192, "", OpusAppVer.Opus60, 1250);

            _commandLine = "";
            _commandLine += "  CREATE VIEW dbo.Business\n";
            _commandLine += "AS\n";
			// The joined tables' columns are listed by name, while MainActor.* at the end adds
			// every MainActor column. If MainActor has a column with the same name as one listed
			// here, the view's column names would collide.
			_commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
			_commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
			_commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
			_commandLine += "  BusinessActor.EmailSender, BusinessActor.EmailSmtpSender,BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
			_commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.CATType, BusinessActor.CATShopID, BusinessActor.CATTermID, \n";
			_commandLine += "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
			_commandLine += "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
			_commandLine += "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
			_commandLine += "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
			_commandLine += "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, AddressView.AddressID, AddressView.TS_Address, \n";
			_commandLine += "  AddressView.Name, AddressView.Address1, AddressView.Address2, AddressView.City, AddressView.PostalCode, AddressView.MunicipalityCode, \n";
			_commandLine += "  AddressView.AddressDiffer,  H.DisplayedNumber as Home, W.DisplayedNumber as [Work], F.DisplayedNumber as Fax,  M.DisplayedNumber as Mobile, MainActor.*\n";
			// EconomySettingActor is inner-joined to BusinessHelper, and that pair is right-joined
			// to the BusinessActor and MainActor pair on BusinessHelper.ActorID. As a result,
			// every business actor with a MainActor row appears even without economy settings,
			// with NULL EconomySettingActor columns. A business actor with no MainActor row is
			// dropped by the inner join.
			_commandLine += "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
			_commandLine += "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
			_commandLine += "  BusinessActor INNER JOIN\n";
			_commandLine += "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT JOIN\n";
			// Phone is joined four times, each copy limited to one PhoneType_ID: 2 feeds Home, 1
			// feeds Work, 3 feeds Fax and 4 feeds Mobile. A missing number gives NULL. Two phones
			// of the same type for one actor give two rows; with two home and two mobile numbers,
			// that actor yields 2 × 2 = 4 rows.
			_commandLine += "  Phone H ON BusinessActor.ActorID = H.Actor_ID AND H.PhoneType_ID = 2 LEFT JOIN\n";
			_commandLine += "  Phone W ON BusinessActor.ActorID = W.Actor_ID AND W.PhoneType_ID = 1 LEFT JOIN\n";
			_commandLine += "  Phone F ON BusinessActor.ActorID = F.Actor_ID AND F.PhoneType_ID = 3 LEFT JOIN\n";
			_commandLine += "  Phone M ON BusinessActor.ActorID = M.Actor_ID AND M.PhoneType_ID = 4 LEFT OUTER JOIN\n";
			// AddressView is matched on MainActor.ActorID with a left outer join. Actors without
			// an address keep their row with NULL address columns, and each extra address for the
			// same actor multiplies that actor's rows, as the phone joins do.
			_commandLine += "  AddressView ON MainActor.ActorID = AddressView.Actor_ID \n";
		

			altero35.CommandLine = _commandLine;

            return altero35;
        }
		#endregion ViewBusiness 1250

		#region ViewPrices 1309
		/// <summary>
		/// Returns the first ViewPrices definition, starting from 0. It pairs each
		/// PriceListWithPriceView entry with the Prices row for that price in that price list.
		/// RecordTextView selects from this view by column name, so PriceGUID, PriceCode, Rate1 to
		/// Rate4, VAT_ID, IsPerHour, PriceListGUID, PriceListName, Active, DefaultList, Business_ID
		/// and Enterprise_ID must remain in its select list.
		/// </summary>
		[OpusDB("ViewPrices", 106, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1309)]
        public View ViewPrices1309()
        {
            View altero35 = new View("ViewPrices", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1309);

            _commandLine = "";
			_commandLine += "CREATE VIEW dbo.ViewPrices \n";
			_commandLine += "AS\n";
			_commandLine += "SELECT     dbo.PriceListWithPriceView.PriceGUID, dbo.PriceListWithPriceView.TS_Price, dbo.PriceListWithPriceView.Business_ID, \n";
			_commandLine += "                      dbo.PriceListWithPriceView.Enterprise_ID, dbo.PriceListWithPriceView.VAT_ID, dbo.PriceListWithPriceView.PriceGroup_ID, \n";
			_commandLine += "                      dbo.PriceListWithPriceView.ValidSurfaces, dbo.PriceListWithPriceView.ValidQuantities, dbo.PriceListWithPriceView.PriceName, \n";
			_commandLine += "                      dbo.PriceListWithPriceView.PriceCode, dbo.PriceListWithPriceView.Description, dbo.PriceListWithPriceView.PriceListGUID, \n";
			_commandLine += "                      dbo.PriceListWithPriceView.PriceListName, PriceListWithPriceView.Active, PriceListWithPriceView.DefaultList,\n";
			_commandLine += "\t\t      dbo.Prices.Rate1, dbo.Prices.Rate2, dbo.Prices.Rate3, dbo.Prices.Rate4, dbo.Prices.IsPerHour, \n";
			_commandLine += "                      dbo.Prices.PricesGUID, dbo.Prices.TS_Prices, dbo.PriceListWithPriceView.Type\n";
			// The left outer join keeps price-list entries that have no Prices row; for those,
			// Rate1 to Rate4, IsPerHour, PricesGUID and TS_Prices come back NULL. Matching on both
			// PriceGUID and PriceListGUID picks the rates for that price within that one list,
			// rather than the rates from every list that holds the price.
			_commandLine += "FROM         dbo.PriceListWithPriceView LEFT OUTER JOIN \n";
			_commandLine += "dbo.Prices ON dbo.PriceListWithPriceView.PriceGUID = dbo.Prices.Price_GUID AND dbo.PriceListWithPriceView.PriceListGUID = dbo.Prices.PriceList_GUID\n";

			altero35.CommandLine = _commandLine;

            return altero35;
        }
        /// <summary>
        /// Revision starting from 1309 and ending at 1323 under Opus60. The column list is the same
        /// as ViewPrices1309's, except that Active and DefaultList are now schema-qualified with
        /// dbo.
        /// </summary>
        [OpusDB("ViewPrices", 106, OpusAppVer.Opus60, 1309, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1323)]
        public View ViewPrices1323()
        {
            View altero35 = new View("ViewPrices", OpusAppVer.Opus60, 1309, "", OpusAppVer.Opus60, 1323);

            _commandLine = "";
			_commandLine += "CREATE VIEW dbo.ViewPrices \n";
			_commandLine += "AS\n";
			_commandLine += " SELECT     dbo.PriceListWithPriceView.PriceGUID, dbo.PriceListWithPriceView.TS_Price, dbo.PriceListWithPriceView.Business_ID, \n";
			_commandLine += "                      dbo.PriceListWithPriceView.Enterprise_ID, dbo.PriceListWithPriceView.VAT_ID, dbo.PriceListWithPriceView.PriceGroup_ID, \n";
			_commandLine += "                      dbo.PriceListWithPriceView.ValidSurfaces, dbo.PriceListWithPriceView.ValidQuantities, dbo.PriceListWithPriceView.PriceName, \n";
			_commandLine += "                      dbo.PriceListWithPriceView.PriceCode, dbo.PriceListWithPriceView.Description, dbo.PriceListWithPriceView.PriceListGUID, \n";
			_commandLine += "                      dbo.PriceListWithPriceView.PriceListName, dbo.PriceListWithPriceView.Active, dbo.PriceListWithPriceView.DefaultList, dbo.Prices.Rate1, \n";
			_commandLine += "                      dbo.Prices.Rate2, dbo.Prices.Rate3, dbo.Prices.Rate4, dbo.Prices.IsPerHour, dbo.Prices.PricesGUID, dbo.Prices.TS_Prices, \n";
			_commandLine += "                      dbo.PriceListWithPriceView.Type\n";
			// Unlike ViewPrices1309, this uses an inner join, so a price-list entry appears only
			// if it has a Prices row for the same price and list. In RecordTextView, a treatment
			// whose price has no such row still appears through its left join, but with NULL price
			// columns.
			_commandLine += " FROM         dbo.PriceListWithPriceView INNER JOIN\n";
			_commandLine += "                      dbo.Prices ON dbo.PriceListWithPriceView.PriceGUID = dbo.Prices.Price_GUID AND \n";
			_commandLine += "                      dbo.PriceListWithPriceView.PriceListGUID = dbo.Prices.PriceList_GUID\n";

			altero35.CommandLine = _commandLine;

            return altero35;
        }
        #endregion



    #endregion Version 60

    }
}
