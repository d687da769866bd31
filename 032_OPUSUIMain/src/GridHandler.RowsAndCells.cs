/*
 * Drives the per-row and per-cell behaviour of the record-text grid. When a row is initialised, it
 * builds display text for events and surfaces and uses the row's treatment code to decide which
 * cells may be edited or tabbed into. Cell-button clicks are routed to a surface picker, an ICD10
 * picker, a treatment-list dialog, macro insertion or an events dialog, and a price selection
 * copies rates onto the active row. The surface flags written to the ValidSurfacesView cell's Tag
 * during row initialisation are what the surface picker later reads back. The shared
 * _canFireCheckedEvent flag is lowered while list items are checked by code and raised again
 * before a dialog is shown, and the column methods expect HideColumns to run before ShowDefault,
 * as AdjustGridForFirstPage does.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using OPUS.UI.Components;
using Infragistics.Win.UltraWinGrid;
using OPUS.Global;
using System.Data;
using OPUS.UI.Main;
using System.Resources;
using System.Data.SqlClient;
using Infragistics.Win;
using OPUS.UI.Main.TreatmentList;

using OPUS.UI.Main.Properties;
using OPUS.Main;


namespace OPUS.UI.Main
{
    public partial class GridHandler
    {
        #region Methods

        /// <summary>
        /// Sets up one grid row as it is initialised. Events and surface text are filled for every
        /// row, and a row with an empty TreatmentCode_ID stops there, so its cell activations stay
        /// as they were. Later steps overwrite earlier ones for the same cell, so a cell's final
        /// state comes from the last rule that touches it. For code 24200, for example,
        /// Material_GUID is first locked as non-material and then reopened as ActivateOnly.
        /// </summary>
        public void HandleInitializeRow(InitializeRowEventArgs e)
        {
            InsertEvents(e.Row);
            if (e.Row.Cells["ICD10CODE"].Text != "")
                e.Row.Cells["Text"].Activation = Activation.NoEdit; //Brukeren kan ikke skrive inn hvis det finnes valgte ICD10

            // The cell must hold a boxed byte: it is unboxed to Byte and then converted to the
            // flags enum, so any other stored type throws InvalidCastException.
            if (e.Row.Cells["SurfaceIndex"].Value != DBNull.Value)
            {
                SurfacePickerTypes surfaceIndex = (SurfacePickerTypes)(Byte)e.Row.Cells["SurfaceIndex"].Value;
                // The enum is passed by ref, so the value stored in the Tag on the next line is
                // whatever GetNewSurfaceViewValue leaves in it. HandleSurfacePickerClick later
                // reads that Tag to pre-check the picker items.
                e.Row.Cells["ValidSurfacesView"].Value = GetNewSurfaceViewValue(ref surfaceIndex);
                e.Row.Cells["ValidSurfacesView"].Tag = surfaceIndex;
            }

            
            // DBNull.ToString() yields an empty string, so both a null-valued code and an empty
            // code end the method here.
            if (e.Row.Cells["TreatmentCode_ID"].Value.ToString().Equals("")) return;
            //Disable columns according to TreatmentCode
            if (IsMaterialRelated(int.Parse(e.Row.Cells["TreatmentCode_ID"].Value.ToString())))
            {

                // This activation is provisional: the IsSurfaceRelated check below sets
                // ValidSurfacesView again for every row that reaches it.
                e.Row.Cells["ValidSurfacesView"].Activation = Activation.ActivateOnly;
            }
            else
            {
                // Non-material codes lock all five material-type columns. Code 24200, which is not
                // in the material list, has Material_GUID reopened just below.
                e.Row.Cells["Material_GUID"].Activation = Activation.NoEdit;
                e.Row.Cells["Liner_GUID"].Activation = Activation.NoEdit;
                e.Row.Cells["Bonding_GUID"].Activation = Activation.NoEdit;
                e.Row.Cells["Etch_GUID"].Activation = Activation.NoEdit;
                e.Row.Cells["Cement_GUID"].Activation = Activation.NoEdit;
                e.Row.Cells["ValidSurfacesView"].Activation = Activation.NoEdit;
            }

            // Only code 24200 gets Material_GUID, Amount and Measurement_ID as activatable tab
            // stops. Every other code has Amount and Measurement_ID locked and skipped by Tab.
            if (int.Parse(e.Row.Cells["TreatmentCode_ID"].Value.ToString()) == 24200) //Instilling av anestesi
            {
                e.Row.Cells["Material_GUID"].Activation = Activation.ActivateOnly;
                e.Row.Cells["Amount"].Activation = Activation.ActivateOnly;
                e.Row.Cells["Measurement_ID"].Activation = Activation.ActivateOnly;
                e.Row.Cells["Material_GUID"].TabStop = DefaultableBoolean.True;
                e.Row.Cells["Amount"].TabStop = DefaultableBoolean.True;
                e.Row.Cells["Measurement_ID"].TabStop = DefaultableBoolean.True;
            }
            else
            {
                e.Row.Cells["Amount"].Activation = Activation.NoEdit;
                e.Row.Cells["Measurement_ID"].Activation = Activation.NoEdit;
                e.Row.Cells["Amount"].TabStop = DefaultableBoolean.False;
                e.Row.Cells["Measurement_ID"].TabStop = DefaultableBoolean.False;
            }

            // Code 29400 is in the material list, so its Liner, Bonding and Etch cells stay open
            // after the material check and are locked here instead. The System, Irrigation and
            // TopFilling columns are opened only for this code.
            if (int.Parse(e.Row.Cells["TreatmentCode_ID"].Value.ToString()) == 29400) //Endodonti forseglingsbehandling
            {
                e.Row.Cells["Liner_GUID"].Activation = Activation.NoEdit;
                e.Row.Cells["Bonding_GUID"].Activation = Activation.NoEdit;
                e.Row.Cells["Etch_GUID"].Activation = Activation.NoEdit;
                e.Row.Cells["System_GUID"].Activation = Activation.ActivateOnly;
                e.Row.Cells["Irrigation_GUID"].Activation = Activation.ActivateOnly;
                e.Row.Cells["TopFilling_GUID"].Activation = Activation.ActivateOnly;
            }
            else
            {
                e.Row.Cells["System_GUID"].Activation = Activation.NoEdit;
                e.Row.Cells["Irrigation_GUID"].Activation = Activation.NoEdit;
                e.Row.Cells["TopFilling_GUID"].Activation = Activation.NoEdit;
            }

            //Disable columns according to isSurfaceRelated
            if (_recTextData.IsSurfaceRelated(int.Parse(e.Row.Cells["TreatmentCode_ID"].Value.ToString())))
            {
                // This is the final setting for ValidSurfacesView on coded rows, replacing the
                // choice made by the material check above.
                e.Row.Cells["ValidSurfacesView"].Activation = Activation.ActivateOnly;
            }
            else
            {
                e.Row.Cells["ValidSurfacesView"].Activation = Activation.NoEdit;
            }

            // This method only ever locks TreatmentColour_ID and never reopens it, so a
            // colour-related code leaves the cell with whatever activation it already had.
            if (!IsColorRelated(int.Parse(e.Row.Cells["TreatmentCode_ID"].Value.ToString())))
            {
                e.Row.Cells["TreatmentColour_ID"].Activation = Activation.NoEdit;
            }
            // Unlike the checks above, this one unboxes the value directly, so it needs the cell
            // to hold a boxed int rather than a string.
            if ((int)e.Row.Cells["TreatmentCode_ID"].Value == 24200)
            {
                e.Row.Cells["Duration"].TabStop = DefaultableBoolean.False;
                e.Row.Cells["Duration"].Activation = Activation.NoEdit;

            }
            // Every row gets "M" in the Macro column whenever that column exists in band 0.
            // ShowDefault makes the column visible only in macro mode.
            if (RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns.Exists("Macro"))
            {
                e.Row.Cells["Macro"].Value = "M";
            }
        }

        /// <summary>
        /// Returns true for 24000, 25000, 25500 and 27000, for any code from 10000 to 12999, and
        /// for any code from 29200 to 29399. For example, 11500 and 29300 give true, while 29400
        /// gives false.
        /// </summary>
        private bool IsEventRelated(int oCode)
        {
            if (oCode == 25500 || oCode == 24000 ||
              (oCode >= 10000 && oCode < 13000) ||
              (oCode > 29199 && oCode < 29400) ||
              oCode == 27000 || oCode == 25000 || 
                oCode == 29330) return true;
            return false;
        }

        /// <summary>
        /// Lists the twenty treatment codes whose rows keep their material-type columns editable in
        /// HandleInitializeRow. Any other code, including negative or unknown values, returns
        /// false.
        /// </summary>
        private bool IsMaterialRelated(int oCode)
        {
            switch (oCode)
            {
                case 24500:
                case 25100:
                case 26000:
                case 26100:
                case 26200:
                case 26300:
                case 26400:
                case 26500:
                case 26600:
                case 29300:
                case 29310:
                case 29320:
                case 29393:
                case 29394:
                case 29395:
                case 29400:
                case 29600:
                case 29700:
                case 29800:
                case 29850: return true;
            }
            return false;
        }

        /// <summary>
        /// Bonding, liner and etch use exactly the same code list as materials, so changing
        /// IsMaterialRelated changes all three.
        /// </summary>
        private bool IsBondingRelated(int oCode)
        {
            return IsMaterialRelated(oCode);
        }

        private bool IsLinerRelated(int oCode)
        {
            return IsMaterialRelated(oCode);
        }

        private bool IsEtchRelated(int oCode)
        {
            return IsMaterialRelated(oCode);
        }

        /// <summary>
        /// Thirteen codes, each of which is also in IsMaterialRelated. Codes such as 25100, 26000
        /// or 29400 are material-related but not colour-related, so HandleInitializeRow locks their
        /// TreatmentColour_ID cell.
        /// </summary>
        private bool IsColorRelated(int oCode)
        {
            switch (oCode)
            {
                case 29700:
                case 29800:
                case 26300:
                case 26500:
                case 26400:
                case 24500:
                case 26100:
                case 29300:
                case 29310:
                case 29320:
                case 29394:
                case 29395:
                case 29393: return true;
            }
            return false;
        }

        /// <summary>
        /// Resets and hides the surface picker: every checked item is unchecked and the selection
        /// cleared, so the next HandleSurfacePickerClick starts from a blank list.
        /// _canFireCheckedEvent is left false afterwards.
        /// </summary>
        public void HandleSurfacePicker()
        {
            _canFireCheckedEvent = false;
            // Item indices are taken from the boxed values of CheckedIndices through their string
            // form.
            foreach (var v in _frmSurfacePicker.SurfacePickerCheckedListBox.CheckedIndices)
            {
                _frmSurfacePicker.SurfacePickerCheckedListBox.SetItemChecked(int.Parse(v.ToString()), false);
            }
            _frmSurfacePicker.SurfacePickerCheckedListBox.ClearSelected();
            _frmSurfacePicker.Hide();
        }

        /// <summary>
        /// Opens the surface picker for the active cell with its items pre-checked from the cell's
        /// flags. Each flag maps to one list position: One to 0, Two to 1, Three to 2 and Four to
        /// 3. For example, One|Three checks items 0 and 2.
        /// </summary>
        public void HandleSurfacePickerClick()
        {
            if (RecordTextGrid.UltraGrid.ActiveCell == null) return;
            // The checks below are set by code while the flag is false, and the flag is raised
            // again only just before the modal dialog opens.
            _canFireCheckedEvent = false;
            _frmSurfacePicker.SurfacePickerCheckedListBox.ClearSelected();
            // The Tag holds the flags written in HandleInitializeRow. A cell whose SurfaceIndex
            // was DBNull has no Tag and is treated as having no flags set.
            SurfacePickerTypes surf = RecordTextGrid.UltraGrid.ActiveCell.Tag is SurfacePickerTypes
                ? (SurfacePickerTypes)RecordTextGrid.UltraGrid.ActiveCell.Tag
                : 0;
            if ((surf & SurfacePickerTypes.One) != 0)
            {
                _frmSurfacePicker.SurfacePickerCheckedListBox.SetItemChecked(0, true);
            }
            if ((surf & SurfacePickerTypes.Two) != 0)
            {
                _frmSurfacePicker.SurfacePickerCheckedListBox.SetItemChecked(1, true);
            }
            if ((surf & SurfacePickerTypes.Three) != 0)
            {
                _frmSurfacePicker.SurfacePickerCheckedListBox.SetItemChecked(2, true);
            }
            if ((surf & SurfacePickerTypes.Four) != 0)
            {
                _frmSurfacePicker.SurfacePickerCheckedListBox.SetItemChecked(3, true);
            }
            _canFireCheckedEvent = true;
            // ShowDialog blocks until the picker closes.
            _frmSurfacePicker.ShowDialog();
        }
        /// <summary>
        /// Asks the _velgDiagnoseAction delegate for a code and text through its ref parameters. If
        /// the delegate is null or returns a blank or whitespace-only code, the row is left
        /// unchanged. Otherwise the code and text are written and Text is locked, matching the rule
        /// HandleInitializeRow applies to rows that have an ICD10 code.
        /// </summary>
        private void HandleICD10PickerClick()
        {
            if (RecordTextGrid.UltraGrid.ActiveCell == null) return;
            string code = "";
            string text = "";
            // The row is captured before the delegate runs, so the values are written to the row
            // that was active when the button was clicked.
            UltraGridRow activerow = RecordTextGrid.UltraGrid.ActiveCell.Row;

            if (_velgDiagnoseAction != null)
            {
                code = "";
                text = "";
                _velgDiagnoseAction(ref code, ref text, true);
            }
            if (code.Trim() != "")
            {
                activerow.Cells["ICD10Code"].Value = code;
                activerow.Cells["Text"].Value = text;
                activerow.Cells["Text"].Activation = Activation.NoEdit;
            }
        }


        /// <summary>
        /// Routes a cell-button click by column, checked in this order: ValidSurfacesView,
        /// ICD10CODE, ListName, and Macro (only if that column exists). Any other column falls
        /// through to the events dialog. Each branch returns, so only one handler runs per click.
        /// </summary>
        public void HandleCellClickButton(CellEventArgs e)
        {
            if (e.Cell.Column == RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["ValidSurfacesView"])
            {
                // In macro mode the surface button does nothing.
                if (_macroMode) return;
                HandleSurfacePickerClick();
                return;
            }
            else if (e.Cell.Column == RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["ICD10CODE"])
            {
                HandleICD10PickerClick();
                return;
            }
            else if (e.Cell.Column == RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["ListName"])
            {
                // TreatmentGUID must hold a Guid, since it is cast directly. The closed handler
                // saves, reloads the data and reactivates the ListName cell.
                frmAddTreatmentToList = new frmAddToTreatmentLists((Guid)e.Cell.Row.Cells["TreatmentGUID"].Value);
                frmAddTreatmentToList.FormClosed += new FormClosedEventHandler(frmAddTreatmentToList_FormClosed);
                frmAddTreatmentToList.StartPosition = FormStartPosition.CenterScreen;

                frmAddTreatmentToList.ShowDialog();
                return;
            }
            else if (RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns.Exists("Macro") && 
                     e.Cell.Column == RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["Macro"])
            {
                var guid = (Guid) e.Cell.Row.Cells["TreatmentGUID"].Value;
                // Each of these values falls back to an empty string when the cell holds anything
                // other than a string, such as DBNull.
                var text = e.Cell.Row.Cells["Text"].Value is string
                    ? e.Cell.Row.Cells["Text"].Value.ToString()
                    : "";
                var icd10Code = e.Cell.Row.Cells["ICD10CODE"].Value is string
                    ? e.Cell.Row.Cells["ICD10CODE"].Value.ToString()
                    : "";
                var diagCode = e.Cell.Row.Cells["DiagnosisCode"].Value is string
                    ? e.Cell.Row.Cells["DiagnosisCode"].Value.ToString()
                    : "";
                var priceCode = e.Cell.Row.Cells["priceCode"].Value is string
                    ? e.Cell.Row.Cells["priceCode"].Value.ToString()
                    : "";

                // The argument order passes the ICD10 code before the text, unlike the order in
                // which they were read above.
                _recTextForm.RecTextUI.AddMacroTreatment(guid, icd10Code, text, diagCode, priceCode);
                return;
            }
            else //Hendelser
            {
                string TreatmentCode_Guid = e.Cell.Row.Cells["TreatmentGUID"].Value.ToString();
                _canFireCheckedEvent = false;
                // Finds the row in the first table of RecordTextDataSet by TreatmentGUID and takes
                // the first match's TreatmentCode_ID, unboxed as int and cast to PaintStyle. At
                // least one match must exist, or indexing [0] throws. The events list is filled
                // and checked while _canFireCheckedEvent is false, and the dialog is then shown
                // owned by _recTextForm.
                PaintStyle treatmentcode = (PaintStyle)(int)_recTextData.RecordTextDataSet.Tables[0].Select("TreatmentGUID = '" + TreatmentCode_Guid + "'")[0]["TreatmentCode_ID"];
                _recTextData.FillEventsWindow(_frmEvents.EventsList, treatmentcode);
                _recTextData.SetEventsChecked(_frmEvents.EventsList, TreatmentCode_Guid, treatmentcode);
                _canFireCheckedEvent = true;
                _frmEvents.ShowDialog(_recTextForm);
            }
        }

        /// <summary>
        /// The active row's index is read before the data are saved, the tables reloaded and the
        /// data source rebound. The ListName cell at that same index is activated afterwards, which
        /// returns the user to the row at that position in the rebound grid.
        /// </summary>
        void frmAddTreatmentToList_FormClosed(object sender, FormClosedEventArgs e)
        {
            int index = _recTextForm.RecTextUI.GrdHandler._activeRow.Index;
            _recTextData.SaveData();
            _recTextData.RefreshRecordTextTables(); //Now include checkbox values from the newly added connections
            _recTextData.SetDataSource(_recTextForm.RecTextUI.Category);

            RecordTextGrid.UltraGrid.Rows[index].Cells["ListName"].Activate();
        }
        private void _frmMaterials_FormClosed(object sender, FormClosedEventArgs e)
        {
            // Reloads the record text tables from the main web service for the currently selected
            // price list and insurance list, replacing the cached set after the materials dialog
            // closes.
            _recTextData._recordTextTables = OpusGlobal.Instance().MainWebService.GetRecordTextTables(_recTextForm.RecTextUI._selectedPriceListGUID, _recTextForm.RecTextUI._selectedInsuranceListGUID);
        }

        //Brukeren klikker på event knappen
        public void HandleCellClickButton()
        {
            // Shows the events dialog for the active row without refilling or re-checking the
            // list, so it shows whatever the list last held. With no active row, nothing happens.
            if (_activeRow != null)
            {
                string TreatmentCode_Guid = _activeRow.Cells["TreatmentGUID"].Value.ToString();
                _canFireCheckedEvent = false;
                _canFireCheckedEvent = true;
                _frmEvents.ShowDialog(_recTextForm);
            }
        }

        /// <summary>
        /// Reapplies the price-code configuration and then the insurance configuration, both with
        /// true.
        /// </summary>
        public void ShowNewPrices()
        {
            ConfigurePriceCode(true);
            ConfigureInsurance(true);


        }

        /// <summary>
        /// Fills the active row's price fields from a selected price. The GUID comes from the row's
        /// Price_GUID cell when a new price list is selected. Otherwise it comes from the priceGUID
        /// argument, and only if that is empty from the row's PriceGUID cell.
        /// </summary>
        public void HandleRowSelect(RowSelectedEventArgs e, bool newPriceListSelected, string priceGUID = "")
        {
            try
            {
                if (newPriceListSelected)
                    priceGUID = e.Row.Cells["Price_GUID"].Value.ToString();
                else
                    if (priceGUID == "")
                    {
                        // A null row with no GUID returns from inside the try, so the drop-down at
                        // the end of the method is not closed in that case.
                        if (e.Row != null)
                            priceGUID = e.Row.Cells["PriceGUID"].Value.ToString();
                        else
                            return;
                    }

                // A price matches only if it belongs to the currently selected price list; the
                // same GUID under another list is treated as not found.
                DataRow[] foundRowsPrice = _recTextData.RecordTextTables.Tables["Prices"].Select("Price_GUID = '" + priceGUID + "' and PriceList_GUID = '" + _recTextForm.RecTextUI._selectedPriceListGUID + "'");


                if (foundRowsPrice != null && foundRowsPrice.Length > 0 && _activeRow != null)
                {
                    // Rate1 to Rate4 and IsPerHour are copied from the first match. VAT_ID comes
                    // from the separate Price table and becomes DBNull when that table has no row
                    // for the GUID.
                    if (foundRowsPrice[0]["Rate1"] != DBNull.Value)
                        _activeRow.Cells["Rate1"].Value = foundRowsPrice[0]["Rate1"];
                    else
                        _activeRow.Cells["Rate1"].Value = DBNull.Value;

                    if (foundRowsPrice[0]["Rate2"] != DBNull.Value)
                        _activeRow.Cells["Rate2"].Value = foundRowsPrice[0]["Rate2"];
                    else
                        _activeRow.Cells["Rate2"].Value = DBNull.Value;

                    if (foundRowsPrice[0]["Rate3"] != DBNull.Value)
                        _activeRow.Cells["Rate3"].Value = foundRowsPrice[0]["Rate3"];
                    else
                        _activeRow.Cells["Rate3"].Value = DBNull.Value;

                    if (foundRowsPrice[0]["Rate4"] != DBNull.Value)
                        _activeRow.Cells["Rate4"].Value = foundRowsPrice[0]["Rate4"];
                    else
                        _activeRow.Cells["Rate4"].Value = DBNull.Value;

                    if (foundRowsPrice[0]["IsPerHour"] != DBNull.Value)
                        _activeRow.Cells["IsPerHour"].Value = foundRowsPrice[0]["IsPerHour"];
                    else
                        _activeRow.Cells["IsPerHour"].Value = DBNull.Value;

                    DataRow[] foundPriceDesc = _recTextData.RecordTextTables.Tables["Price"].Select("PriceGUID = '" + priceGUID + "'");
                    if (foundPriceDesc.Length > 0)
                    {
                        if (foundPriceDesc[0]["VAT_ID"] != DBNull.Value)
                            _activeRow.Cells["VAT_ID"].Value = foundPriceDesc[0]["VAT_ID"];
                        else
                            _activeRow.Cells["VAT_ID"].Value = DBNull.Value;
                    }
                    else
                        _activeRow.Cells["VAT_ID"].Value = DBNull.Value;

                    _activeRow.Cells["Price_GUID"].Value = priceGUID;
                }
                else
                {
                    // Without a match, the GUID is still written (DBNull when empty) and the four
                    // rates are cleared, while IsPerHour and VAT_ID keep their previous values.
                    if (priceGUID != "")
                        _activeRow.Cells["Price_GUID"].Value = priceGUID;
                    else
                        _activeRow.Cells["Price_GUID"].Value = DBNull.Value;

                    _activeRow.Cells["Rate1"].Value = DBNull.Value;
                    _activeRow.Cells["Rate2"].Value = DBNull.Value;
                    _activeRow.Cells["Rate3"].Value = DBNull.Value;
                    _activeRow.Cells["Rate4"].Value = DBNull.Value;
                }
            }
            catch (Exception) { }

            // Also reached after the catch absorbs an exception, so the PriceCode drop-down closes
            // even when filling failed.
            _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["PriceCode"].ValueList.CloseUp();
        }

        /// <summary>
        /// Turns the row's EventValue bit mask into a comma-separated list of resource texts in
        /// EventsView. An empty value, including DBNull, clears the view.
        /// </summary>
        public void InsertEvents(UltraGridRow gridrow)
        {
            try
            {
                string TreatmentCode_Guid = gridrow.Cells["TreatmentGUID"].Value.ToString();

            }
            catch (InvalidCastException)
            {
                return;
            }

            if (gridrow.Cells["EventValue"].Value.ToString().Equals(""))
            {
                //The column has no value
                gridrow.Cells["EventsView"].Value = "";
                return;
            }

            // The value must be a boxed int. Each set bit appends its text plus ", ". For example,
            // 5 (bits 1 and 4) gives the ResText_Ex text, a comma, then the ResText_Xray text.
            int eventValue = (int)gridrow.Cells["EventValue"].Value;
            StringBuilder sb = new StringBuilder();

            if ((eventValue & 1) != 0)
            {
                sb.Append(Properties.Resources.ResText_Ex + ", ");
            }
            if ((eventValue & 2) != 0)
            {
                sb.Append(Properties.Resources.ResText_Recall + ", ");
            }
            if ((eventValue & 4) != 0)
            {
                sb.Append(Properties.Resources.ResText_Xray + ", ");
            }
            if ((eventValue & 8) != 0)
            {
                sb.Append(Properties.Resources.ResText_OPG + ", ");
            }
            if ((eventValue & 16) != 0)
            {
                sb.Append(Properties.Resources.ResText_CEPH + ", ");
            }
            if ((eventValue & 32) != 0)
            {
                sb.Append(Properties.Resources.ResText_BW + ", ");
            }
            if ((eventValue & 64) != 0)
            {
                sb.Append(Properties.Resources.ResText_AutoReg + ", ");
            }
            if ((eventValue & 128) != 0)
            {
                sb.Append(Properties.Resources.Reset_Obs_Graphics + ", ");

            }
            if ((eventValue & 256) != 0)
            {
                sb.Append(Properties.Resources.UpdateNotStat + ", ");
            }
            // Bit 2048 is tested before bit 1024, so when both are set the Event_FluorineCoating
            // text comes before the JournalFinished text.
            if ((eventValue & 2048) != 0)
            {
                sb.Append(Properties.Resources.Event_FluorineCoating + ", ");
            }
            if ((eventValue & 1024) != 0)
            {
                sb.Append(Properties.Resources.JournalFinished + ", ");
            }

            // Strips the trailing ", " left by the last appended text. With no bits set the
            // builder is empty and nothing is removed.
            if (sb.Length>1)
                sb.Remove(sb.Length - 2, 2);

            gridrow.Cells["EventsView"].Value = sb.ToString();

        }

        /// <summary>
        /// Hides every band-0 column, so that ShowDefault can then unhide the ones for the current
        /// category.
        /// </summary>
        public void HideColumns()
        {
            foreach (UltraGridColumn col in _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns)
            {
                col.Hidden = true;
            }
        }

        /// <summary>
        /// Unhides the columns for the current category without hiding any, so it relies on
        /// HideColumns having run first. The Macro column is shown only when it exists and macro
        /// mode is on; it is then moved to the first position with a width of 20.
        /// </summary>
        public void ShowDefault()
        {
            if (_recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns.Exists("Macro") && _macroMode)
            {
                _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["Macro"].Hidden = false;
                _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["Macro"].Header.VisiblePosition = 0;
                _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["Macro"].Width = 20;
            }

            switch (_recTextForm.RecTextUI.Category)
            {
                case eTreatmentCodeType.ALL:
                case eTreatmentCodeType.PERIO:
                    _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].Hidden = false;
                    _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["Text"].Hidden = false;
                    _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["InternalCode"].Hidden = false;
                    _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["ValidSurfacesView"].Hidden = false;
                    break;
                // The diagnosis category shows ICD10Code in place of InternalCode and
                // ValidSurfacesView.
                case eTreatmentCodeType.DIAGNOSE:
                    _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["ICD10Code"].Hidden = false;
                    _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].Hidden = false;
                    _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["Text"].Hidden = false;
                    _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["ICD10Code"].Hidden = false;

                    break;
                case eTreatmentCodeType.ENDO:
                case eTreatmentCodeType.FINDINGS:
                case eTreatmentCodeType.PROCEDURE_CODE:
                case eTreatmentCodeType.MATERIAL:
                    _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].Hidden = false;
                    _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["Text"].Hidden = false;
                    break;
                case eTreatmentCodeType.EVENTS:
                case eTreatmentCodeType.FORMATTTEK:
                    _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].Hidden = false;
                    _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["Text"].Hidden = false;
                    _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["InternalCode"].Hidden = false;

                    break;
                // Template categories show Name instead of InternalCode.
                case eTreatmentCodeType.TEMPLATE_CATEGORY:
                    _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].Hidden = false;
                    _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["Name"].Hidden = false;
                    _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["Text"].Hidden = false;
                    break;
                // Any other category gets the same columns as ALL and PERIO.
                default:
                    _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].Hidden = false;
                    _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["Text"].Hidden = false;
                    _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["InternalCode"].Hidden = false;
                    _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["ValidSurfacesView"].Hidden = false;
                    break;
            }
        }

        /// <summary>
        /// Resets the grid for the first tab in this order: hide all columns, select tab 0, show
        /// the category defaults, then show PrintOutText for every category except
        /// TEMPLATE_CATEGORY. The grid control is added to the first tab only if it is not already
        /// there, so repeated calls do not add it twice.
        /// </summary>
        public void AdjustGridForFirstPage()
        {

            this.HideColumns();
            _recTextForm.RecordTextTabControl.SelectedTab = _recTextForm.RecordTextTabControl.TabPages[0];
            this.ShowDefault();

            if (_recTextForm.RecTextUI.Category != eTreatmentCodeType.TEMPLATE_CATEGORY)
                _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["PrintOutText"].Hidden = false;

            //Legg grid på riktig plass
            if (!_recTextForm.RecordTextTabControl.TabPages[0].Controls.Contains(_recTextForm.OpusGrid))
                _recTextForm.RecordTextTabControl.TabPages[0].Controls.Add(_recTextForm.OpusGrid);

            // Text, InternalCode and PrintOutText become tab stops in every category, even if one
            // of them stayed hidden.
            this._recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["Text"].TabStop = true;
            this._recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["InternalCode"].TabStop = true;
            this._recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["PrintOutText"].TabStop = true;
            // ListName is shown only when the tab control has exactly one tab.
            if (this._recTextForm.RecordTextTabControl.TabCount == 1)
            {
                this._recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["ListName"].Hidden = false;
            }

             
        }
        #endregion

    }
}
