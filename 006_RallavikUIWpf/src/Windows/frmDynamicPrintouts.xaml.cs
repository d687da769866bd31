/*
 * Creates, edits and prints one dynamic printout, either an implant report or an adverse-reaction
 * report, hosted as a user control behind iDynamicReports. One constructor starts a new report of
 * a given type; the other loads a stored row by id, picks the control from its ReportType and
 * shows its XML. The first save inserts the control's XML into DynamicPrintouts and adds a journal
 * record that references the new row. Later saves update the row, and printing is enabled only
 * after a save or a load.
 */
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using Rallavik.UI.Wpf.Base;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.EventArg;
using OPUS.BusinessLogic.Helpers;
using OPUS.Data.Main;
using OPUS.Global;
using Rallavik.UI.Wpf.Interfaces;
using Rallavik.UI.Wpf.UserControls;
using DynamicPrintouts = OPUS.BusinessLogic.EventArg.OpenView.DynamicPrintouts;

namespace Rallavik.UI.Wpf.Windows
{
	public partial class frmDynamicPrintouts : frmBase
	{
		#region Constructor

		/// <summary>
		/// Journal code given to the record that CreateJournalRow adds for each new printout.
		/// </summary>
		public const short oKodeReports = 22450;
		private iDynamicReports control;
		/// <summary>
		/// False until the first insert or a load; once true, btnSave updates instead of inserting.
		/// </summary>
		private bool isSaved = false;
		/// <summary>
		/// Set only by the loading constructor; stays 0 for a report started by type.
		/// </summary>
		private readonly int id;
		private DynamicPrintouts type;

		/// <summary>
		/// Both controls are created for every window, but only the one matching the report type is
		/// added to the panel.
		/// </summary>
		private ctrlImplantReport ctrlImplant = new ctrlImplantReport();
		private ctrlAdverseReport ctrlAdverse = new ctrlAdverseReport();

		public frmDynamicPrintouts(DynamicPrintouts type)
		{
			this.type = type;
			this.InitializeComponent();

			switch (type)
			{
				case DynamicPrintouts.ImplantReport:
					this.control = this.ctrlImplant;
					// The panel takes the chosen control's DataContext, so its bindings resolve
					// against the control's data.
					this.myStackPanel.DataContext = this.ctrlImplant.DataContext;
					this.myStackPanel.Children.Add(this.ctrlImplant);
					break;
				case DynamicPrintouts.AdverseReaction:
					this.control = this.ctrlAdverse;
					this.myStackPanel.DataContext = this.ctrlAdverse.DataContext;
					this.myStackPanel.Children.Add(this.ctrlAdverse);
					break;
			}
		}

		public frmDynamicPrintouts(int id)
		{
			this.id = id;
			this.InitializeComponent();
			string oSQLQuery = "select * from DynamicPrintouts where id = " + id;
			var ds = DatabaseFactory.ExecuteDataSet(oSQLQuery);
			// An id with no stored row fails with ArgumentException before any control is chosen.
			if (ds.Tables[0].Rows.Count == 0)
			{
				throw new ArgumentException("No such row currently exists!");
			}
			string xmlData = ds.Tables[0].Rows[0]["xmlData"].ToString();
			// The stored ReportType decides which control hosts the XML.
			this.type = (DynamicPrintouts)ds.Tables[0].Rows[0]["ReportType"];
			if (this.id == id && this.type == DynamicPrintouts.ImplantReport)
			{
				this.control = this.ctrlImplant;
				this.myStackPanel.Children.Add(this.ctrlImplant);
			}
			else if (this.id == id && this.type == DynamicPrintouts.AdverseReaction)
			{
				this.control = this.ctrlAdverse;
				this.myStackPanel.Children.Add(this.ctrlAdverse);
			}
			this.isSaved = true;
			this.btnPrint.IsEnabled = true;
			// Show runs after the control is in the panel and fills it from the stored XML.
			this.control.Show(xmlData);
		}

		#endregion Constructor

		#region Public methods

		public void btnSave_Click(object sender, RoutedEventArgs e)
		{
			if (this.isSaved)
			{
				this.Update();
			}
			else
			{
				this.Save();
			}
		}

		private void Update()
		{
			string xmlData = this.control.GetXML();
			// Rewrites the XML and type of the row given by the id field; the XML is passed as a
			// parameter, while the numbers are placed in the SQL text.
			string oSQLString = "Update DynamicPrintouts SET  xmlData=@xmlData, ReportType=" + (int)this.type + " WHERE id=" + id;
			System.Collections.Generic.List<System.Data.SqlClient.SqlParameter> ParameterList = new System.Collections.Generic.List<System.Data.SqlClient.SqlParameter>();
			ParameterList.Add(new System.Data.SqlClient.SqlParameter("@xmlData", xmlData));
			DatabaseFactory.ExecuteNonQueryNoTrans(oSQLString, ParameterList);

		}

		private void Save()
		{
			string xmlData = this.control.GetXML();

			// The batch inserts the row and then returns @@Identity, the last identity value made
			// in the session, which the journal record uses as the new row's id.
			string oSQLString = "insert into DynamicPrintouts (xmlData, ReportType) values (@xmlData, " + (int)this.type + "); select @@Identity;";
			System.Collections.Generic.List<System.Data.SqlClient.SqlParameter> ParameterList = new System.Collections.Generic.List<System.Data.SqlClient.SqlParameter>();
			ParameterList.Add(new System.Data.SqlClient.SqlParameter("@xmlData", xmlData));
            int id = DatabaseFactory.ExecuteScalarNoTrans(oSQLString, ParameterList);

			// The journal record is added before isSaved is set, so if this step fails the form
			// stays in insert mode.
			this.CreateJournalRow(id);
			this.isSaved = true;
			this.btnPrint.IsEnabled = true;
		}

		private void CreateJournalRow(int id)
		{

			OpusGlobal aOpusGlobal = OpusGlobal.Instance();

			var data = new DataRecord();
			data.Code = oKodeReports;
			data.Status = "U";
			// Ties the record to the business, customer and employee currently active in
			// OpusGlobal.
			data.BusinessLicenseID = aOpusGlobal.ActiveBusiness.BLID;
			data.CustomerID = aOpusGlobal.ActiveCustomer.ActorID;
			data.EmployeeLicenseID = aOpusGlobal.ActiveEmployee.ELID;
			data.RecordText = this.control.GtalsaNixText();
			data.ReferencedID = id;
			data.Invoiced = false;
			data.Amount = null;

			aOpusGlobal.InsertRecord(this, data);
			aOpusGlobal.DoRefreshDentalForms(false, false, false);
		}

		public void btnPrint_Click(object sender, RoutedEventArgs e)
		{
			// The window closes straight after printing.
			this.control.Print();
			this.Close();
		}

		#endregion Public methods
	}
}
