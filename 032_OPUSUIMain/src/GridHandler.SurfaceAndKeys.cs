/*
 * Handles the events of the record-text grid on the form held in _recTextForm: choosing tooth
 * surfaces, keyboard shortcuts and Tab navigation, column sizing, and colouring of insurance
 * cells. A row's surface choice is a SurfacePickerTypes flag set kept in three places: the
 * ValidSurfacesView cell's Tag, that cell's displayed value built by GetNewSurfaceViewValue, and
 * the SurfaceIndex cell. The checked list box and the digit keys 1 to 4 each update all three
 * together. Most grid events pass straight on to Handle* methods. HandleKeyDown moves the active
 * cell across RecordTextTabControl tabs using IsRowBelowConnected and lastConnectedRow, and
 * SetInsuranceGUIDColor looks up activity in the Insurance data table through rowIsActive.
 */
using System;
using System.Data;
using System.Drawing;
using OPUS.UI.Components;
using OPUS.UI.General;
using OPUS.UI.Main.Properties;
using OPUS.Main;
using System.Windows.Forms;
using OPUS.Global;
using Infragistics.Win.UltraWinGrid;
using Infragistics;
using Infragistics.Win;

namespace OPUS.UI.Main
{
    public partial class GridHandler
    {
        #region EventHandlers

        /// <summary>
        /// Takes the hovered element's context and keeps it as a column header only when its
        /// runtime type is exactly ColumnHeader, so a subclass of ColumnHeader would not match the
        /// type test.
        /// </summary>
        private void UltraGrid_MouseEnterElement(object sender, UIElementEventArgs e)
        {
            Infragistics.Win.UltraWinGrid.ColumnHeader columnHeader = null;

            object obj = e.Element.GetContext();

            if (obj != null && obj.GetType() == typeof(Infragistics.Win.UltraWinGrid.ColumnHeader))
                columnHeader = (Infragistics.Win.UltraWinGrid.ColumnHeader)obj;
 
        }

        /// <summary>
        /// Maps list item indexes 0 to 3 onto the flags One to Four and writes the result back to
        /// the active cell. For example, a Tag of One|Three with item 2 unchecked becomes One.
        /// Nothing changes when no cell is active or while _canFireCheckedEvent is false, and any
        /// exception is swallowed.
        /// </summary>
        private void SurfacePickerCheckedListBox_ItemCheck(Object sender, ItemCheckEventArgs e)
        {
            try
            {
                if (RecordTextGrid.UltraGrid.ActiveCell != null)
                {
                    if (!_canFireCheckedEvent)
                        return;

                    // A Tag that is not a SurfacePickerTypes value, such as a null Tag on a new
                    // row, is treated as 0, which means no surfaces.
                    SurfacePickerTypes spTypes = RecordTextGrid.UltraGrid.ActiveCell.Tag is SurfacePickerTypes
                        ? (SurfacePickerTypes)RecordTextGrid.UltraGrid.ActiveCell.Tag
                        : 0;

                    //From (spTypes == True) to (spTypes == False)
                    if (e.NewValue != CheckState.Checked)
                    {
                        // XOR flips the bit, which clears it when the Tag already holds that
                        // surface. An index outside 0 to 3 leaves spTypes unchanged.
                        switch (e.Index)
                        {
                            case 0:
                                spTypes ^= SurfacePickerTypes.One;
                                break;
                            case 1:
                                spTypes ^= SurfacePickerTypes.Two;
                                break;
                            case 2:
                                spTypes ^= SurfacePickerTypes.Three;
                                break;
                            case 3:
                                spTypes ^= SurfacePickerTypes.Four;
                                break;
                        }
                    }
                    else //From (spTypes == false) to (spTypes == True)
                    {
                        // OR sets the bit and does nothing if the surface is already set, so
                        // checking the same item twice gives the same value.
                        switch (e.Index)
                        {
                            case 0:
                                spTypes |= SurfacePickerTypes.One;
                                break;
                            case 1:
                                spTypes |= SurfacePickerTypes.Two;
                                break;
                            case 2:
                                spTypes |= SurfacePickerTypes.Three;
                                break;
                            case 3:
                                spTypes |= SurfacePickerTypes.Four;
                                break;
                        }
                    }

                    // spTypes is passed by ref, so whatever value GetNewSurfaceViewValue leaves in
                    // it is the value stored in the Tag and SurfaceIndex on the next two lines.
                    RecordTextGrid.UltraGrid.ActiveCell.Value = GetNewSurfaceViewValue(ref spTypes);
                    RecordTextGrid.UltraGrid.ActiveCell.Tag = spTypes;
                    // SurfaceIndex gets the flags as a Byte, and formatSurfaceText unboxes it as a
                    // Byte again.
                    RecordTextGrid.UltraGrid.ActiveCell.Row.Cells["SurfaceIndex"].Value = (Byte)spTypes;
                }
            }
            catch
            { }
        }

        /// <summary>
        /// Cancelling the close keeps the picker form from being closed by the window itself.
        /// Closing then takes the same HandleSurfacePicker path as the OK and Cancel buttons.
        /// </summary>
        void _frmSurfacePicker_Closing(object sender, System.ComponentModel.CancelEventArgs e)
        {
            e.Cancel = true;
            HandleSurfacePicker();
        }

        /// <summary>
        /// OK and Cancel both call the same method. Cell values already written by the ItemCheck
        /// handler are not restored in this handler.
        /// </summary>
        protected void _frmSurfacePickerCmdOk_Click(object sender, EventArgs e)
        {
            HandleSurfacePicker();
        }

        protected void _frmSurfacePickerCmdCancel_Click(object sender, EventArgs e)
        {
            HandleSurfacePicker();
        } 

         

        /// <summary>
        /// Works the same way as Ctrl+N in HandleKeyDown: both click the form's New command.
        /// </summary>
        private void RecordTextGrid_NewRowRequested(object sender, EventArgs e)
        {
            _recTextForm.CmdNew.PerformClick();
        }

        /// <summary>
        /// First sets the Text column to 200 on every resize. Only on tab 0 is the grid width left
        /// after the four fixed widths split 60/40 between Text and PrintOutText. For example, a
        /// 1000-pixel grid with 600 pixels of fixed columns leaves 400, giving 240 and 160. On
        /// other tabs Text stays at 200.
        /// </summary>
        public void RecordTextGrid_Resize(object sender, EventArgs e)
        {
            _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["Text"].Width = 200;

            if (_recTextForm.RecordTextTabControl.SelectedIndex == 0)
            {
                int freeWidth = _recTextForm.RecordTextGrid.UltraGrid.Width -
                                groupWidth - internalCodeWidth - surfacesWidth - nameWidth;

                // The int cast truncates, so a free width of 333 gives 199 and 133, which is one
                // pixel short of the whole.
                int evenWidth = (Int32)(freeWidth * 0.6);
                int oddWidth = (Int32)(freeWidth * 0.4);

                // Both widths come from the same freeWidth, so they are negative together whenever
                // the fixed columns are wider than the grid. They are then clamped to 0.
                if (evenWidth < 0 || oddWidth < 0)
                {
                    evenWidth = 0;
                    oddWidth = 0;
                }

                _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["Text"].Width = evenWidth;
                _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["PrintOutText"].Width = oddWidth;
            }
            
        }

        private void ultraGrid1_InitializeLayout(object sender, InitializeLayoutEventArgs e)
        {
            HandleInitializeLayout(e);
        }

        private void ultraGrid1_InitializeRow(object sender, InitializeRowEventArgs e)
        {
            HandleInitializeRow(e);
        }

        /// <summary>
        /// Any exception thrown from HandleCellClickButton is swallowed, so a failing button click
        /// leaves the grid as it is and shows no message.
        /// </summary>
        private void ultraGrid1_ClickCellButton(object sender, CellEventArgs e)
        {
            try
            {
                HandleCellClickButton(e);
            }
            catch (Exception) { }
        }

        /// <summary>
        /// Keeps the ActiveRow property in step with the grid's active row after each row change.
        /// </summary>
        private void ultraGrid1_AfterRowActivate(object sender, EventArgs e)
        {
            ActiveRow = _recTextForm.RecordTextGrid.UltraGrid.ActiveRow;
        }

        private void ultraGrid1_KeyDown(object sender, KeyEventArgs e)
        {
           HandleKeyDown(e);
        }

        /// <summary>
        /// Filters characters only when the active cell is in the ValidSurfacesView column. Keys 1
        /// to 4 add surfaces. Tab, Backspace, '*' and apostrophe pass through to the cell. Every
        /// other character is consumed and triggers a warning.
        /// </summary>
        private void RecordTextGrid_KeyPress(object sender, KeyPressEventArgs e)
        {
            if (_recTextForm.RecordTextGrid.UltraGrid.ActiveCell == null)
                return;

            //Check that the char was entered in the
            //active cell 'ValidSurfacesView' For example
            //if we are holding our cursor over the
            //surface cell then the next keypress
            //don't have to go to the SurfaceCell.
            //Therefore the cell will catch the keypress
            if (_recTextForm.RecordTextGrid.UltraGrid.ActiveCell.Column.ToString() ==
                "ValidSurfacesView")
            {
                // Digits only add surfaces and never remove one. Pressing '2' on a row that
                // already has Two leaves the value unchanged, but the cell view is still rebuilt.
                if (e.KeyChar == '1' || e.KeyChar == '2' ||
                    e.KeyChar == '3' || e.KeyChar == '4')
                {
                    formatSurfaceText(e.KeyChar);
                    // Marking the key as handled stops the digit itself from being typed into the
                    // cell, because the text comes from GetNewSurfaceViewValue instead.
                    e.Handled = true;
                }
                else if (e.KeyChar != '\t' && e.KeyChar != (char)Keys.Back &&
                         e.KeyChar != '*' && e.KeyChar != '\'')
                {
                    // The character is dropped before the warning is shown, so the cell text stays
                    // as it was.
                    e.Handled = true;
                    UserMessage.ShowWarning(Resources.frmPriceList_OnlyDigitsAllowed);
                }
            }
        }

        /// <summary>
        /// Reads the row's current flags from SurfaceIndex, ORs in the flag for the digit and
        /// writes the result to SurfaceIndex, the ValidSurfacesView Tag and its displayed value.
        /// For example, SurfaceIndex holding One plus key '3' gives One|Three. SurfaceIndex must
        /// hold a boxed Byte; DBNull or another type throws InvalidCastException, and the KeyPress
        /// handler does not catch it.
        /// </summary>
        private void formatSurfaceText(Char newDigit)
        {
            UltraGridRow activeRow = _recTextForm.RecordTextGrid.UltraGrid.ActiveRow;
            SurfacePickerTypes spTypes = (SurfacePickerTypes)(Byte)activeRow.Cells["SurfaceIndex"].Value;

            // The caller passes only '1' to '4'; any other character would leave the flags
            // unchanged.
            switch (newDigit)
            {
                case '1':
                    spTypes |= SurfacePickerTypes.One;
                    break;
                case '2':
                    spTypes |= SurfacePickerTypes.Two;
                    break;
                case '3':
                    spTypes |= SurfacePickerTypes.Three;
                    break;
                case '4':
                    spTypes |= SurfacePickerTypes.Four;
                    break;
            }
            activeRow.Cells["SurfaceIndex"].Value = spTypes;
            activeRow.Cells["ValidSurfacesView"].Tag = spTypes;
            // As in the ItemCheck handler, the by-ref call can change spTypes, but SurfaceIndex
            // and the Tag have already been written at this point, so they keep the value from
            // before the call.
            activeRow.Cells["ValidSurfacesView"].Value = GetNewSurfaceViewValue(ref spTypes);
        }
        #endregion

        #region Properties

        /// <summary>
        /// Always reads the grid from the form, so the handler keeps no reference of its own to it.
        /// </summary>
        public OpusUltraGrid RecordTextGrid
        {
            get { return _recTextForm.RecordTextGrid; }
        }

        /// <summary>
        /// Set from AfterRowActivate. It can lag behind the grid if rows are changed without that
        /// event firing.
        /// </summary>
        public UltraGridRow ActiveRow
        {
            get { return _activeRow; }
            set { _activeRow = value; }
        }

        #endregion

        #region Public methods

        /// <summary>
        /// Runs every lookup setup in a fixed sequence: groups, materials, treatment options, price
        /// codes, lists, provider, VAT and insurance. A new lookup has to be added to this sequence
        /// to be set up here.
        /// </summary>
        public void ConfigureLookups()
        {
            ConfigureGroups();
            ConfigureMaterial();
            ConfigureForing();
            ConfigureBonding();
            ConfigureEtch();
            ConfigureCement();
            ConfigureSystem();
            ConfigureIrrigation();
            ConfigureTopFilling();
            ConfigureColor();
            ConfigureMeasurement();
            ConfigurePriceCode(false);
            ConfigureTreatmentList(false);
            ConfigureProvider();
            ConfigureVat();
            ConfigureInsurance(false);
        }

        /// <summary>
        /// For every row, checks the Insurance2_GUID and Insurance3_GUID cells against the cell's
        /// resolved value list. A value with no list entry gets a transparent font, so the cell
        /// shows nothing. Any exception shows one error message and stops the loop at that row.
        /// </summary>
        public void SetInsurance2GUIDColor()
        {
            try
            {
                // Shared by both cells and all rows. Each GetText call sets it, so the test after
                // each call sees only that call's result.
                int index = 0;

                for (int i = 0; i < RecordTextGrid.UltraGrid.Rows.Count; ++i)
                {
                    
                    // Only non-null values whose text is longer than 10 characters are looked up,
                    // and a 36-character GUID text passes. Shorter values keep their colour.
                    if (RecordTextGrid.UltraGrid.Rows[i].Cells["Insurance2_GUID"].Value != DBNull.Value && 
                    RecordTextGrid.UltraGrid.Rows[i].Cells["Insurance2_GUID"].Value.ToString().Length > 10)
                    {
                        RecordTextGrid.UltraGrid.Rows[i].Cells["Insurance2_GUID"].ValueListResolved.GetText(RecordTextGrid.UltraGrid.Rows[i].Cells["Insurance2_GUID"].Value, ref index); 

                        // GetText reports -1 in index when the value is not in the value list.
                        if (index == -1)
                        {
                            RecordTextGrid.UltraGrid.Rows[i].Cells["Insurance2_GUID"].Appearance.ForeColor = Color.Transparent; 
                        }
                    }
                    if (RecordTextGrid.UltraGrid.Rows[i].Cells["Insurance3_GUID"].Value != DBNull.Value && 
                    RecordTextGrid.UltraGrid.Rows[i].Cells["Insurance3_GUID"].Value.ToString().Length > 10)
                    {
                        RecordTextGrid.UltraGrid.Rows[i].Cells["Insurance3_GUID"].ValueListResolved.GetText(RecordTextGrid.UltraGrid.Rows[i].Cells["Insurance3_GUID"].Value, ref index); 

                        if (index == -1)
                        {
                            RecordTextGrid.UltraGrid.Rows[i].Cells["Insurance3_GUID"].Appearance.ForeColor = Color.Transparent; 
                        }
                    }
                }
            }
            catch (Exception exc)
            {
                UserMessage.ShowError("GridHandler error\n(" + exc.Message + ")");
            }
        }

        /// <summary>
        /// For every row whose Insurance_GUID is not DBNull, marks Insurance_GUID and InsuranceType
        /// in red with strikeout when rowIsActive returns false. Cells are never set back to normal
        /// here, so a row marked once keeps its look until its appearance is reset elsewhere.
        /// </summary>
        public void SetInsuranceGUIDColor()
        {
            try
            {
                Guid insuranceGUID = Guid.Empty;

                for (int i = 0; i < RecordTextGrid.UltraGrid.Rows.Count; ++i)
                {
                    if (RecordTextGrid.UltraGrid.Rows[i].Cells["Insurance_GUID"].Value != DBNull.Value)
                    {
                        // The cell value must be a boxed Guid; any other type throws. The catch
                        // then shows an error and the rows after it are not checked.
                        insuranceGUID = (Guid)RecordTextGrid.UltraGrid.Rows[i].Cells["Insurance_GUID"].Value;
                        if (!rowIsActive(insuranceGUID))
                        {
                            RecordTextGrid.UltraGrid.Rows[i].Cells["Insurance_GUID"].Appearance.ForeColor = Color.Red; 
                            RecordTextGrid.UltraGrid.Rows[i].Cells["Insurance_GUID"].Appearance.FontData.Strikeout = DefaultableBoolean.True;
                            RecordTextGrid.UltraGrid.Rows[i].Cells["InsuranceType"].Appearance.ForeColor = Color.Red; 
                            RecordTextGrid.UltraGrid.Rows[i].Cells["InsuranceType"].Appearance.FontData.Strikeout = DefaultableBoolean.True;   
                        }
                    } 
                }
            }
            catch (Exception exc)
            {
                UserMessage.ShowError("GridHandler error\n(" + exc.Message + ")");
            }
        }

        /// <summary>
        /// Finds the first Insurance row with the given GUID and takes its trimmed InsuranceCode.
        /// It returns true if no row matches or the code is not a string. Otherwise it returns true
        /// when any row with the same trimmed code, compared ordinally, has Active equal to 1. For
        /// example, GUID A with code "X " inactive and another row with code "X" active gives true.
        /// </summary>
        private bool rowIsActive(Guid guid)
        {
            DataTable insuranceTable = _recTextData.RecordTextTables.Tables["Insurance"];
            string insuranceCode = null;

            foreach (DataRow insuranceRow in insuranceTable.Rows)
            {
                // Compares text forms, so a match needs the column's ToString to give the same
                // lowercase, hyphenated text that Guid.ToString produces.
                if (insuranceRow["InsuranceGUID"].ToString() == guid.ToString())
                {
                    // The as-cast gives null for DBNull or a non-string code. That null makes the
                    // method return true below.
                    insuranceCode = (insuranceRow["InsuranceCode"] as string)?.Trim();
                    break;
                }
            }

            if (insuranceCode == null)
            {
                return true;
            }
            else
            {
                // This second pass searches all rows for the code, so an inactive insurance still
                // counts as active when another row with the same code is active.
                foreach (DataRow insuranceRow in insuranceTable.Rows)
                {
                    if (String.Equals((insuranceRow["InsuranceCode"] as string)?.Trim(), insuranceCode, StringComparison.Ordinal))
                    {
                        // Active must hold a boxed Int32; any other type throws
                        // InvalidCastException here.
                        if ((Int32)insuranceRow["Active"] == 1)
                        {
                            return true;
                        }
                    }
                }
            }
            return false;
        }

        
        /// <summary>
        /// Returns true if the given column shows a dropdown box
        /// </summary>
        /// <returns></returns>
        public bool IsDropDown(string columnName)
        {
            // Matching is exact and case-sensitive. Any name not listed, including null, returns
            // false.
            if (columnName == "Liner_GUID") 
                return true;
            
            if (columnName == "Employee_ID") 
                return true;
            
            if (columnName == "Material_GUID") 
                return true;
            
            if (columnName == "TreatmentColour_ID") 
                return true;
            
            if (columnName == "Measurement_ID") 
                return true;
            
            if (columnName == "Duration") 
                return true;
           
            if (columnName == "Code_ID") 
                return true;

            if (columnName == "PriceCode") 
                return true;

            if (columnName == "Bonding_GUID")
                return true;

            if (columnName == "Liner_GUID")
                return true;

            if (columnName == "Etch_GUID")
                return true;

            if (columnName == "Material_GUID")
                return true;

            if (columnName == "TreatmentColour_ID")
                return true;
            

            return false;
        }

        #endregion

        #region Keystroke Handling
        /// <summary>
        /// Handles keys for the grid's active cell in this order: Ctrl+N, Ctrl+Space, Delete, the
        /// anamnesis length warning, and then '*', '/' and Tab through a switch. Only Ctrl+N
        /// returns early, so a Delete key still reaches the later checks. Any exception is
        /// swallowed without a message.
        /// </summary>
        public void HandleKeyDown(KeyEventArgs e)
        {
            try
            {
                // With no active cell the key is marked handled and nothing else runs.
                if (RecordTextGrid.UltraGrid.ActiveCell == null)
                {
                    e.Handled = true;
                    return; 
                }

                string columnKey = RecordTextGrid.UltraGrid.ActiveCell.Column.ToString();

                // CTRL-N Create a new row
                if (e.KeyCode == Keys.N && e.Modifiers == (Keys.Control))
                {
                    _recTextForm.CmdNew.PerformClick(); 
                    return;
                }

                // CTRL-SPACE
                else if (columnKey.Equals("EventsView")  && e.KeyCode == Keys.Space && e.Modifiers == (Keys.Control))
                {
                    // Ctrl+Space on EventsView does the same as clicking that cell's button.
                    HandleCellClickButton(new CellEventArgs(RecordTextGrid.UltraGrid.ActiveCell));
                }

                // DELETE deleta insurance/diagnosis
                else if (e.KeyCode == Keys.Delete)
                {
                    // Delete clears the cell and commits with UpdateData. Insurance2_GUID also
                    // clears DiagnosisCode. PriceCode also clears Price_GUID, the four rates and
                    // IsPerHour. Measurement_ID also clears MeasurementName. Delete in any other
                    // column does nothing in this block.
                    if (columnKey == "DiagnosisCode" || columnKey == "Insurance_GUID" ||
                        columnKey == "Insurance3_GUID")
                    {
                        _recTextForm.RecordTextGrid.UltraGrid.ActiveCell.Row.Cells[columnKey].Value = DBNull.Value;
                        RecordTextGrid.UltraGrid.UpdateData();
                    }

                    if (columnKey == "Insurance2_GUID")
                    {
                        _recTextForm.RecordTextGrid.UltraGrid.ActiveCell.Row.Cells["Insurance2_GUID"].Value = DBNull.Value;
                        _recTextForm.RecordTextGrid.UltraGrid.ActiveCell.Row.Cells["DiagnosisCode"].Value = DBNull.Value; 
                        RecordTextGrid.UltraGrid.UpdateData();
                    }

                    // The whole set of price cells is cleared together, so no rate or per-hour
                    // flag stays behind without a price code.
                    if (columnKey == "PriceCode")
                    {
                        UltraGridCell cell = _recTextForm.RecordTextGrid.UltraGrid.ActiveCell;
                        
                        cell.Row.Cells["PriceCode"].Value = DBNull.Value;
                        cell.Row.Cells["Price_GUID"].Value = DBNull.Value;
                        cell.Row.Cells["Rate1"].Value = DBNull.Value;
                        cell.Row.Cells["Rate2"].Value = DBNull.Value;
                        cell.Row.Cells["Rate3"].Value = DBNull.Value;
                        cell.Row.Cells["Rate4"].Value = DBNull.Value;
                        cell.Row.Cells["IsPerHour"].Value = DBNull.Value; 
                        RecordTextGrid.UltraGrid.UpdateData();
                    }
                    if(columnKey == "Measurement_ID")
                    {
                        _recTextForm.RecordTextGrid.UltraGrid.ActiveCell.Row.Cells["Measurement_ID"].Value = DBNull.Value;
                        _recTextForm.RecordTextGrid.UltraGrid.ActiveCell.Row.Cells["MeasurementName"].Value = null;
                        
                        RecordTextGrid.UltraGrid.UpdateData();
                    }
                }


                // Warn if the name of an anamnesis gets longer than allowed.
                if (_recTextForm.RecTextUI.Category == eTreatmentCodeType.Anamnes)
                {
                    // The length is read in KeyDown, before the new character is in the cell. The
                    // warning therefore shows once the text already has more than 50 characters
                    // and a space, digit, letter or numpad key is pressed. The key itself is not
                    // blocked.
                    if (columnKey == "Name" && _recTextForm.RecordTextGrid.UltraGrid.ActiveCell.Text.Length > 50)
                    {
                        if (e.KeyCode == Keys.Space ||
                            (e.KeyCode >= Keys.D0 && e.KeyCode <= Keys.Z) ||
                            (e.KeyCode >= Keys.NumPad0 && e.KeyCode <= Keys.Divide))
                        {
                            UserMessage.ShowWarning(String.Format(Resources.MaxChars, 50));
                        }
                    }
                }

                // KeyData includes modifiers, so Shift+Tab or Ctrl+Tab does not reach the Tab case
                // and keeps the grid's own behaviour.
                switch(e.KeyData)
                {
                    // '*' or '/' opens the events form or the surface picker
                    case Keys.OemQuestion:
                    // Keys.OemQuestion and Keys.Multiply both open the events form in EventsView
                    // and the surface picker in ValidSurfacesView. They do nothing in other
                    // columns.
                    case Keys.Multiply:
                        if (columnKey == "EventsView")
                            HandleEventsForm();
                        else if (columnKey == "ValidSurfacesView")
                            HandleSurfacePickerClick();
                        break;

                
                    // The Tab case jumps the active cell to the next tab and cell only when
                    // IsRowBelowConnected returns false. In other cases the grid's normal Tab move
                    // is left in place.
                    case Keys.Tab:
                        {
                            if (columnKey == "PrintoutText")
                            {
                                // Leaving PrintoutText suppresses the key, chooses the tab from
                                // the selected group (2 for the group ID tested below, otherwise
                                // 1), and then picks the first cell to fill based on the category.
                                if (!IsRowBelowConnected())
                                {
                                    e.SuppressKeyPress = true;

                                    // SelectedItem must be a TreatmentCodeItem; a null selection
                                    // throws here and the outer catch ends handling.
                                    if (((TreatmentCodeItem)_recTextForm.cmbGroup.SelectedItem).treatmentCodeID == 29330)
                                    {
                                        _recTextForm.RecordTextTabControl.SelectedIndex = 2;
                                    }
                                    else
                                    {
                                        _recTextForm.RecordTextTabControl.SelectedIndex = 1;
                                    }

                                    if (_recTextForm.RecTextUI.Category == OPUS.Main.eTreatmentCodeType.Filling)
                                    {
                                        // When lastConnectedRow is set, the active row moves up
                                        // three rows before the target cell is chosen on that row.
                                        if (lastConnectedRow)
                                        {
                                            RecordTextGrid.UltraGrid.PerformAction(UltraGridAction.PrevRow);
                                            RecordTextGrid.UltraGrid.PerformAction(UltraGridAction.PrevRow);
                                            RecordTextGrid.UltraGrid.PerformAction(UltraGridAction.PrevRow);
                                        }
                                        
                                        //jump to first cell that is not allowed to skip.
                                        if (RecordTextGrid.UltraGrid.ActiveRow.Cells["Material_GUID"].Activation == Activation.AllowEdit)
                                        {
                                            RecordTextGrid.UltraGrid.ActiveCell = RecordTextGrid.UltraGrid.ActiveRow.Cells["Material_GUID"];
                                        }
                                        else if (RecordTextGrid.UltraGrid.ActiveRow.Cells["Bonding_GUID"].Activation == Activation.AllowEdit)
                                        {
                                            RecordTextGrid.UltraGrid.ActiveCell = RecordTextGrid.UltraGrid.ActiveRow.Cells["Bonding_GUID"];
                                        }
                                        else if (RecordTextGrid.UltraGrid.ActiveRow.Cells["Etch_GUID"].Activation == Activation.AllowEdit)
                                        {
                                            RecordTextGrid.UltraGrid.ActiveCell = RecordTextGrid.UltraGrid.ActiveRow.Cells["Etch_GUID"];
                                        }
                                        else if (RecordTextGrid.UltraGrid.ActiveRow.Cells["Liner_GUID"].Activation == Activation.AllowEdit)
                                        {
                                            RecordTextGrid.UltraGrid.ActiveCell = RecordTextGrid.UltraGrid.ActiveRow.Cells["Liner_GUID"];
                                        }
                                        else if (RecordTextGrid.UltraGrid.ActiveRow.Cells["TreatmentColour_ID"].Activation == Activation.AllowEdit)
                                        {
                                            RecordTextGrid.UltraGrid.ActiveCell = RecordTextGrid.UltraGrid.ActiveRow.Cells["TreatmentColour_ID"];
                                        }
                                        else if (RecordTextGrid.UltraGrid.ActiveRow.Cells["Amount"].Activation == Activation.AllowEdit)
                                        {
                                            RecordTextGrid.UltraGrid.ActiveCell = RecordTextGrid.UltraGrid.ActiveRow.Cells["Amount"];
                                        }
                                        else if (RecordTextGrid.UltraGrid.ActiveRow.Cells["Measurement_ID"].Activation == Activation.AllowEdit)
                                        {
                                            RecordTextGrid.UltraGrid.ActiveCell = RecordTextGrid.UltraGrid.ActiveRow.Cells["Measurement_ID"];
                                        }
                                        else
                                        {
                                            _recTextForm.RecordTextTabControl.SelectedIndex = 2;
                                            RecordTextGrid.UltraGrid.ActiveCell = RecordTextGrid.UltraGrid.ActiveRow.Cells["PriceCode"];
                                        }
                                    }
                                    else if (_recTextForm.RecTextUI.Category == OPUS.Main.eTreatmentCodeType.Order)
                                    {
                                        // Orders go straight to PriceCode on the tab chosen above.
                                        // Other categories go to EventsView.
                                        RecordTextGrid.UltraGrid.ActiveCell = RecordTextGrid.UltraGrid.ActiveRow.Cells["PriceCode"];
                                    }
                                    else
                                    {
                                        RecordTextGrid.UltraGrid.ActiveCell = RecordTextGrid.UltraGrid.ActiveRow.Cells["EventsView"];
                                    }

                                    // Edit mode is entered on the chosen cell, so typing goes into
                                    // it at once.
                                    RecordTextGrid.UltraGrid.PerformAction(UltraGridAction.EnterEditMode); 
                                }
                            }

                            // Leaving Liner_ID jumps to PriceCode on tab 2 only when
                            // TreatmentColour, Amount and Measurement are all not editable. This
                            // jump needs IsRowBelowConnected to return false.
                            if (columnKey == "Liner_ID")
                                    {   
                                        if (RecordTextGrid.UltraGrid.ActiveRow.Cells["TreatmentColour_ID"].Activation != Activation.AllowEdit &&
                                            RecordTextGrid.UltraGrid.ActiveRow.Cells["Amount"].Activation != Activation.AllowEdit &&
                                            RecordTextGrid.UltraGrid.ActiveRow.Cells["Measurement_ID"].Activation != Activation.AllowEdit)
                                        {
                                            if (!IsRowBelowConnected())
                                            {
                                                if (lastConnectedRow)
                                                {
                                                    RecordTextGrid.UltraGrid.PerformAction(UltraGridAction.PrevRow);
                                                    RecordTextGrid.UltraGrid.PerformAction(UltraGridAction.PrevRow);
                                                    RecordTextGrid.UltraGrid.PerformAction(UltraGridAction.PrevRow);
                                                }
                                                e.SuppressKeyPress = true;
                                                _recTextForm.RecordTextTabControl.SelectedIndex = 2;
                                                RecordTextGrid.UltraGrid.ActiveCell = RecordTextGrid.UltraGrid.ActiveRow.Cells["PriceCode"];
                                                RecordTextGrid.UltraGrid.PerformAction(UltraGridAction.EnterEditMode); 
                                            }
                                        }
                                    }
                                    else if(columnKey == "TreatmentColour_ID")
                                    {                                       
                                        // Same jump as for Liner_ID, but only Amount and
                                        // Measurement need to be not editable.
                                        if (RecordTextGrid.UltraGrid.ActiveRow.Cells["Amount"].Activation != Activation.AllowEdit &&
                                            RecordTextGrid.UltraGrid.ActiveRow.Cells["Measurement_ID"].Activation != Activation.AllowEdit)
                                        {
                                            if (!IsRowBelowConnected())
                                            {
                                                if (lastConnectedRow)
                                                {
                                                    RecordTextGrid.UltraGrid.PerformAction(UltraGridAction.PrevRow);
                                                    RecordTextGrid.UltraGrid.PerformAction(UltraGridAction.PrevRow);
                                                    RecordTextGrid.UltraGrid.PerformAction(UltraGridAction.PrevRow);
                                                }
                                                e.SuppressKeyPress = true;
                                                _recTextForm.RecordTextTabControl.SelectedIndex = 2;
                                                RecordTextGrid.UltraGrid.ActiveCell = RecordTextGrid.UltraGrid.ActiveRow.Cells["PriceCode"];
                                                RecordTextGrid.UltraGrid.PerformAction(UltraGridAction.EnterEditMode); 
                                            }
                                        }
                                    }                                  
                                    else if (columnKey == "Measurement_ID")
                                    {
                                        // Measurement is the last filling cell, so Tab from it
                                        // always jumps to PriceCode on tab 2 when
                                        // IsRowBelowConnected returns false.
                                        if (!IsRowBelowConnected())
                                        {
                                            if (lastConnectedRow)
                                            {
                                                RecordTextGrid.UltraGrid.PerformAction(UltraGridAction.PrevRow);
                                                RecordTextGrid.UltraGrid.PerformAction(UltraGridAction.PrevRow);
                                                RecordTextGrid.UltraGrid.PerformAction(UltraGridAction.PrevRow);
                                            }
                                            e.SuppressKeyPress = true;
                                            _recTextForm.RecordTextTabControl.SelectedIndex = 2;
                                            RecordTextGrid.UltraGrid.ActiveCell = RecordTextGrid.UltraGrid.ActiveRow.Cells["PriceCode"];
                                            RecordTextGrid.UltraGrid.PerformAction(UltraGridAction.EnterEditMode); 
                                        }
                                    }
                                    else if (columnKey == "InsuranceType" ||
                                            (OpusGlobal.Instance().App.Build != OpusBuild.Public && columnKey == "Insurance_GUID"))
                                    {
                                        // Applies to InsuranceType, and to Insurance_GUID only in
                                        // builds that are not Public. The key is suppressed and
                                        // the jump goes to the first editable cell among
                                        // EventsView and Duration, falling back to UseInSchedular.
                                        if (!IsRowBelowConnected())
                                        {
                                            if (lastConnectedRow)
                                            {
                                                RecordTextGrid.UltraGrid.PerformAction(UltraGridAction.PrevRow);
                                                RecordTextGrid.UltraGrid.PerformAction(UltraGridAction.PrevRow);
                                                RecordTextGrid.UltraGrid.PerformAction(UltraGridAction.PrevRow);
                                            }
                                            e.SuppressKeyPress = true;

                                            // The target tab index is 2 when the tab control has
                                            // exactly three tabs and 3 otherwise.
                                            if (_recTextForm.RecTextUI.TabHandler.TabControl.TabCount == 3)
                                            {
                                                _recTextForm.RecordTextTabControl.SelectedIndex = 2;
                                            }
                                            else
                                            {
                                                _recTextForm.RecordTextTabControl.SelectedIndex = 3;
                                            }

                                            // Jump to the first editable cell of events, duration
                                            // and scheduler use

                                            if (RecordTextGrid.UltraGrid.ActiveRow.Cells["EventsView"].Activation == Activation.AllowEdit)
                                            {
                                                RecordTextGrid.UltraGrid.ActiveCell = RecordTextGrid.UltraGrid.ActiveRow.Cells["EventsView"];
                                            }
                                            else if (RecordTextGrid.UltraGrid.ActiveRow.Cells["Duration"].Activation == Activation.AllowEdit)
                                            {
                                                RecordTextGrid.UltraGrid.ActiveCell = RecordTextGrid.UltraGrid.ActiveRow.Cells["Duration"];
                                            }
                                            else
                                            {
                                                RecordTextGrid.UltraGrid.ActiveCell = RecordTextGrid.UltraGrid.ActiveRow.Cells["UseInSchedular"];
                                            }

                                            RecordTextGrid.UltraGrid.PerformAction(UltraGridAction.EnterEditMode); 
                                        }
                                    }
                                    else if (columnKey == "Name")
                                    {
                                        // On Name, tab 0 is selected only when IsRowBelowConnected
                                        // returns false and the row is not the grid's last. The
                                        // key is not suppressed, so the grid's own Tab move still
                                        // follows.
                                        if (!IsRowBelowConnected() && RecordTextGrid.UltraGrid.ActiveRow.Index != RecordTextGrid.UltraGrid.Rows.Count - 1)
                                        {
                                            _recTextForm.RecordTextTabControl.SelectedIndex = 0; 
                                        }
                                    }
                                    

                                    else if (columnKey == "PriceCode")
                                    {
                                        // If no pricecode is chosen, we ask the user if
                                        // he wants to create a new pricecode.

                                        if((RecordTextGrid.UltraGrid.ActiveCell.Text == null || RecordTextGrid.UltraGrid.ActiveCell.Text.Equals("")) &&
                                          UserMessage.ShowQuestion(Resources.frmRecordTexts_CreateNewPriceCode) == DialogResult.Yes)
                                        {
                                            // Runs only when the PriceCode text is empty and the
                                            // user answers Yes. Tab is not suppressed in this
                                            // branch.
                                            _recTextForm.ShowPriceFormAndHandleResponse();
                                        }
                                    }
                                    else if (columnKey == "ListName")
                                    {
                                        // If no list is chosen, we ask the user if
                                        // he wants to create a new treatmentlist.

                                        if (RecordTextGrid.UltraGrid.ActiveCell.Text == null || RecordTextGrid.UltraGrid.ActiveCell.Text.Equals("0"))
                                        {
                                            // A ListName text of "0" counts the same as null,
                                            // meaning no list is chosen.
                                            UserMessage.ShowQuestion("Vill du lägg till behandlingstexten i en behandlingslista?");
                                        }
                                    }
                                       
                        break;
                        }
                }
            }
            catch
            {
            }
        }
        #endregion
    }
}
