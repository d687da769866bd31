/*
 * Drives the health toolbox form for optional (IsStandard = 0) fields in the shared dataset's
 * HealthField table. These fields come in three kinds, HealthFieldType 1, 2 and 3, with at most 5,
 * 2 and 1 of each in use. An InsertOptional method loads one kind into two checked lists, green
 * for in use and red for not, and stores the kind in the lists' Tag. The move methods flip InUse
 * on the matching rows and refresh the free-slot count. Save turns the new-name box and the list
 * order into row edits, then SaveData sends them to the dental web service and merges the reply
 * back.
 */
using System;
using System.Data;
using System.Drawing;
using System.Diagnostics;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;

namespace OPUS.UI.Dental.Health {
	public class HealthToolBoxUI {
		#region Fields
		/// <summary>
		/// Same DataSet instance the caller passed in, so every row edit made here is visible
		/// through the caller's reference too.
		/// </summary>
		private DataSet _healthDS;
		private frmHealthToolBox _healthToolBox;
		#endregion

		#region Constructors
		public HealthToolBoxUI(ref DataSet healthDS, frmHealthToolBox healthToolBox)
		{
			_healthDS      = healthDS;
			_healthToolBox = healthToolBox;
			// The name box stays off until an InsertOptional method finds free slots for the
			// chosen kind.
			_healthToolBox.TxtNewName.Enabled = false;

			_healthToolBox.LstActive.ForeColor = System.Drawing.Color.Green;
			_healthToolBox.LstInActive.ForeColor = System.Drawing.Color.Red;

			Translate();
		}
		#endregion


		#region Methods Public

		public void InsertOptionalGeneral() {
			string filterStr = "IsStandard = 0 AND HealthFieldType = 1";

			string filter = "1";
			Int32 numNew = 5;

			numNew = CheckNumberFree(filter); 
			_healthToolBox.TxtNumberFree.Text = numNew.ToString();
			// Any non-zero count enables adding a new name; a zero count leaves these controls as
			// they were, since nothing here disables them.
			if(numNew != 0){
				_healthToolBox.TxtNewName.Enabled = true;
				_healthToolBox.CmdNew.Enabled     = true;
			}

			DataView myView1  = GetDataView(filterStr, "HealthField");
			FillActiveInActive(ref myView1);

			// Save reads this Tag to know which kind to reload after saving.
			_healthToolBox.LstActive.Tag   = 1;
			_healthToolBox.LstInActive.Tag = 1;
		}

		public void InsertOptionalAllergy() {
			string filterStr = "IsStandard = 0 AND HealthFieldType = 2";

			string filter = "2";
			Int32 numNew = 0;

			numNew = CheckNumberFree(filter); 
			_healthToolBox.TxtNumberFree.Text = numNew.ToString();
			
			if(numNew != 0){
				_healthToolBox.TxtNewName.Enabled = true;
				_healthToolBox.CmdNew.Enabled     = true;
			}

			DataView myView  = GetDataView(filterStr, "HealthField");
			FillActiveInActive(ref myView);
			
			_healthToolBox.LstActive.Tag   = 2;
			_healthToolBox.LstInActive.Tag = 2;
		}

		public void InsertOptionalMouth() {
			string filterStr = "IsStandard = 0 AND HealthFieldType = 3";

			string filter = "3";
			Int32 numNew = 0;

			numNew = CheckNumberFree(filter); 
			_healthToolBox.TxtNumberFree.Text = numNew.ToString();
			
			if(numNew != 0){
				_healthToolBox.TxtNewName.Enabled = true;
				_healthToolBox.CmdNew.Enabled     = true;
			}

			DataView myView  = GetDataView(filterStr, "HealthField");
			FillActiveInActive(ref myView);

			_healthToolBox.LstActive.Tag   = 3;
			_healthToolBox.LstInActive.Tag = 3;
	}

	
        /// <summary>
        /// Moves checked names from the inactive list to the active one and sets InUse = 1 on their
        /// rows, refusing the whole move when more names are checked than free slots remain for the
        /// selected kind.
        /// </summary>
        public void MoveItemsLeft()
		{
			Int32 numSel = _healthToolBox.LstInActive.CheckedItems.Count;
			string filter = "";

			if(_healthToolBox.RbtOptionalGeneral.Checked){
				filter = "1";
			}
			else if(_healthToolBox.RbtOptionalAllergy.Checked){
				filter = "2";
			}
			else if(_healthToolBox.RbtOptionalMouth.Checked){
				filter = "3";
			}

			// With no kind selected the filter stays empty, which makes CheckNumberFree return 0.
			if(numSel > CheckNumberFree(filter)){
				string noMoreSlots = OPUS.UI.Dental.Properties.Resources.frmHealthToolBox_NoMoreSlotsInfo.Replace("\\n", "\n");
				UserMessage.ShowInformation(_healthToolBox, noMoreSlots);				
				return;
			}


			if(numSel > 0) {
				for(int i = 0; i < numSel; i++){
					string tmpStr = _healthToolBox.LstInActive.CheckedItems[i].ToString();
					_healthToolBox.LstActive.Items.Add(tmpStr);

					// Quotes in the name are doubled for the filter expression; only a single
					// exact match is updated, so a missing or duplicated name changes no row.
					DataRow[] myRow = _healthDS.Tables["HealthField"].Select("FieldName = '" + tmpStr.Replace("'", "''") + "'");
					
					if(myRow.Length==1){
						myRow[0]["InUse"] = 1;
					}
				}
				

				// Removing an item shrinks CheckedItems, so the first checked entry is taken each
				// time; every name was already copied above.
				for(int i = 0; i < numSel; i++) {
					_healthToolBox.LstInActive.Items.Remove(_healthToolBox.LstInActive.CheckedItems[0]);
				}

				if(_healthToolBox.RbtOptionalGeneral.Checked){
					_healthToolBox.TxtNumberFree.Text = CheckNumberFree("1").ToString();
				}
				else if(_healthToolBox.RbtOptionalAllergy.Checked){
					_healthToolBox.TxtNumberFree.Text = CheckNumberFree("2").ToString();
				}
				else if(_healthToolBox.RbtOptionalMouth.Checked){
					_healthToolBox.TxtNumberFree.Text = CheckNumberFree("3").ToString();
				}
			}
		}


		/// <summary>
		/// Reverse of MoveItemsLeft, setting InUse = 0; freeing slots needs no limit check.
		/// </summary>
		public void MoveItemsRight()
		{
			Int32 numSel = _healthToolBox.LstActive.CheckedItems.Count;
			if(numSel > 0) {
				for(int i = 0; i < numSel; i++){
					string tmpStr = _healthToolBox.LstActive.CheckedItems[i].ToString();
					_healthToolBox.LstInActive.Items.Add(tmpStr);

					DataRow[] myRow = _healthDS.Tables["HealthField"].Select("FieldName = '" + tmpStr.Replace("'", "''") + "'");
					if(myRow.Length==1){
						myRow[0]["InUse"] = 0;
					}
				}

				numSel = _healthToolBox.LstActive.CheckedItems.Count;
				for(int i = 0; i < numSel; i++) {
					_healthToolBox.LstActive.Items.Remove(_healthToolBox.LstActive.CheckedItems[0]);
				}

				if(_healthToolBox.RbtOptionalGeneral.Checked){
					_healthToolBox.TxtNumberFree.Text = CheckNumberFree("1").ToString();
				}
				else if(_healthToolBox.RbtOptionalAllergy.Checked){
					_healthToolBox.TxtNumberFree.Text = CheckNumberFree("2").ToString();
				}
				else if(_healthToolBox.RbtOptionalMouth.Checked){
					_healthToolBox.TxtNumberFree.Text = CheckNumberFree("3").ToString();
				}
			}
		}


		/// <summary>
		/// Returns the cap for the kind minus its in-use optional rows, e.g. 3 general fields in
		/// use gives 5 - 3 = 2. An unknown kind keeps the cap at 0, so the result goes negative; if
		/// the Select throws, both values stay 0 and 0 is returned.
		/// </summary>
		public Int32 CheckNumberFree(string filter)
		{
			string myFilter = "IsStandard = 0 AND InUse = 1 AND HealthFieldType = " + filter;
			Int32 numCurrent = 0;
			Int32 numMax = 0;
			try{
				numCurrent = _healthDS.Tables["HealthField"].Select(myFilter).Length;
				if(filter.Equals("1")){
					numMax = 5;
				}
				else if(filter.Equals("2")){
					numMax = 2;
				}
				else if(filter.Equals("3")){
					numMax = 1;
				}
			}
			catch(Exception x){
				System.Diagnostics.Trace.WriteLine("Exception: " + x.Message);}

			return numMax - numCurrent;
		}


		/// <summary>
		/// Splits the view's rows by InUse, whose text must parse as a boolean, into the active and
		/// inactive lists; the view is disposed here, so callers must not use it afterwards.
		/// </summary>
		public void FillActiveInActive(ref DataView myView)	
		{
			_healthToolBox.LstActive.Items.Clear();
			_healthToolBox.LstInActive.Items.Clear();
			
			foreach(DataRowView drv in myView){
				if(bool.Parse(drv["InUse"].ToString())){
					_healthToolBox.LstActive.Items.Add(drv["FieldName"].ToString());
				}
				else if(!bool.Parse(drv["InUse"].ToString())){
					_healthToolBox.LstInActive.Items.Add(drv["FieldName"].ToString());
				}
			}
		
			myView.Dispose();
		}



		public void FillPriority(string headerText, int healthFieldType)
		{
		}


		/// <summary>
		/// Applies a typed new name first, then the membership and order of both lists, and saves.
		/// Once the first SaveData accepts all changes, a second call finds none and sends nothing.
		/// The lists are then rebuilt for the kind stored in LstActive.Tag.
		/// </summary>
		public void Save()	
		{
			bool activeInActive = false;
			bool newTxtBox      = false;

			if(_healthToolBox.TxtNewName.Text != ""){
				activeInActive = true;
				UpdateNewBox();
			}

			if(_healthToolBox.LstActive.Items.Count != 0 || _healthToolBox.LstInActive.Items.Count != 0){
				newTxtBox = true;
				UpdateActiveInActive();
			}
			

			if(activeInActive){
				SaveData();
				_healthToolBox.TxtNewName.Text = "";
			}

			if(newTxtBox){
				SaveData();

				DataView myView	= GetDataView("HealthFieldType = " + Convert.ToInt32(_healthToolBox.LstActive.Tag).ToString() + " AND IsStandard = 0", "HealthField");
				this.FillActiveInActive(ref myView);
			}
		}

		/// <summary>
		/// Sends only changed rows, then rejects the local edits and merges and accepts the
		/// service's returned set, so values the service assigns replace local ones and all rows
		/// end unchanged. On failure the error is shown and local changes stay pending.
		/// </summary>
		public void SaveData()	{
			try{
				DataSet pDataSet;
				pDataSet = _healthDS.GetChanges();
				if (pDataSet != null) {
					pDataSet = OpusGlobal.Instance().DentalWebService.SaveHealth(pDataSet);
					_healthDS.RejectChanges();
					_healthDS.Merge(pDataSet);
					_healthDS.AcceptChanges();
				}
			}
			catch(Exception ex){
				UserMessage.ShowError(ex.Message);
			}
}

		/// <summary>
		/// Writes list state back to the first row whose name matches, ignoring case. Active rows
		/// get InUse = 1 and a Priority of a per-kind base (24, 8 or 10) plus list position, e.g.
		/// the third general item gets 24 + 2 = 26; inactive rows get InUse = 0 and keep their
		/// Priority.
		/// </summary>
		public void UpdateActiveInActive()
		{
			string name = "";

			for(int i=0; i < ((ListBox)_healthToolBox.LstActive).Items.Count; i++){
				name = _healthToolBox.LstActive.Items[i].ToString();
	
				foreach(DataRow iRow in _healthDS.Tables["HealthField"].Rows)	{
					if(iRow["FieldName"].ToString().ToLower().Equals(name.ToLower()))	{
						iRow.BeginEdit();
							iRow["InUse"] = 1;
						iRow.EndEdit();
						name = "";

						if(iRow["HealthFieldType"].ToString().Equals("1")){
							iRow["Priority"] = 24 + i;
						}
						else if(iRow["HealthFieldType"].ToString().Equals("2")){
							iRow["Priority"] = 8 + i;
						}
						else if(iRow["HealthFieldType"].ToString().Equals("3")){
							iRow["Priority"] = 10 + i;
						}
						break;
					}
					else{
						continue;
					}
				}
			}
			
			for(int i=0; i < ((ListBox)_healthToolBox.LstInActive).Items.Count; i++){
				name = _healthToolBox.LstInActive.Items[i].ToString();

				foreach(DataRow iRow in _healthDS.Tables["HealthField"].Rows)	{
					if(iRow["FieldName"].ToString().ToLower().Equals(name.ToLower()))	{
						iRow.BeginEdit();
							iRow["InUse"] = 0;
						iRow.EndEdit();
						name = "";
						break;
					}
					else{
						continue;
					}
				}
			}
		}


		/// <summary>
		/// Adds a row for the trimmed name under the selected kind, refusing an empty box or a name
		/// already in the table, then reloads that kind's lists and free count.
		/// </summary>
		public void UpdateNewBox()	{
			if(_healthToolBox.TxtNewName.Text == ""){
				UserMessage.ShowWarning("Du må fylle inn ønsket navn i tekstboksen!");
				return;
			}

			try	{
				string name = _healthToolBox.TxtNewName.Text.Trim();
				string filter = "FieldName = '" + name.Replace("'", "''") + "'";
				DataView myView = null;

				if(_healthDS.Tables["HealthField"].Select(filter).Length != 0){
					UserMessage.ShowWarning("Navnet er allerede i bruk, vennligst velg et annet");
					return;
				}

				if( _healthToolBox.RbtOptionalGeneral.Checked ){
					DataRow iRow = _healthDS.Tables["HealthField"].NewRow();
					iRow["FieldName"] = name;
					iRow["IsStandard"] = 0;
					if(_healthToolBox.ChkCave.Checked){
						iRow["GenCave"] = 1;
					}
					else{
						iRow["GenCave"] = 0;
					}
					iRow["Priority"] = 0;
					iRow["HealthFieldType"] = 1;

					// The row is added before InUse is set, and CheckNumberFree counts only InUse
					// = 1 rows, so the new field is active only while a slot is free and otherwise
					// starts inactive.
					_healthDS.Tables["HealthField"].Rows.Add(iRow);
					if(CheckNumberFree("1") > 0){
						iRow["InUse"] = 1;
					}
					else{
						iRow["InUse"] = 0;
					}
					
					myView = GetDataView("HealthFieldType = 1 and IsStandard = 0", "HealthField");
					_healthToolBox.TxtNumberFree.Text = CheckNumberFree("1").ToString();
				}
				else if(_healthToolBox.RbtOptionalAllergy.Checked){
					DataRow iRow = _healthDS.Tables["HealthField"].NewRow();
					iRow["FieldName"] = name;
					iRow["IsStandard"] = 0;
					if(_healthToolBox.ChkCave.Checked){
						iRow["GenCave"] = 1;
					}
					else{
						iRow["GenCave"] = 0;
					}
					iRow["Priority"] = 0;
					iRow["HealthFieldType"] = 2;

					_healthDS.Tables["HealthField"].Rows.Add(iRow);
					if(CheckNumberFree("2") > 0){
						iRow["InUse"] = 1;
					}
					else{
						iRow["InUse"] = 0;
					}
										
					myView = GetDataView("HealthFieldType = 2 and IsStandard = 0", "HealthField");
					_healthToolBox.TxtNumberFree.Text = CheckNumberFree("2").ToString();
				}
				else if(_healthToolBox.RbtOptionalMouth.Checked){
					DataRow iRow = _healthDS.Tables["HealthField"].NewRow();
					iRow["FieldName"] = name;
					iRow["IsStandard"] = 0;
					if(_healthToolBox.ChkCave.Checked){
						iRow["GenCave"] = 1;
					}
					else{
						iRow["GenCave"] = 0;
					}
					iRow["Priority"] = 0;
					iRow["HealthFieldType"] = 3;

					_healthDS.Tables["HealthField"].Rows.Add(iRow);
					if(CheckNumberFree("3") > 0){
						iRow["InUse"] = 1;
					}
					else{
						iRow["InUse"] = 0;
					}
										
					myView = GetDataView("HealthFieldType = 3 and IsStandard = 0", "HealthField");
					_healthToolBox.TxtNumberFree.Text = CheckNumberFree("3").ToString();
				}

				FillActiveInActive(ref myView);
				myView.Dispose();
			}
			catch(System.Data.SqlClient.SqlException ex)	{
				new CustomExceptionHandler().ShowExceptionDialog(ex);
			}
			catch(System.Data.DataException ex)	{
				new CustomExceptionHandler().ShowExceptionDialog(ex);
			}
		}

		/// <summary>
		/// An empty filter leaves the view unfiltered, showing every row of the table.
		/// </summary>
		public DataView GetDataView(string RowFilter, string tableName)
		{
			DataView view = new DataView(_healthDS.Tables[tableName]);
			if (RowFilter != String.Empty)
				view.RowFilter = RowFilter;
			return view;
		}
		#endregion

		#region Methods Private

		private void Translate() {}
		#endregion
	}
}
