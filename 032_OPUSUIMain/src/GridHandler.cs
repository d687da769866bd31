/*
 * Connects the record text grid, its drop-downs and two helper dialogs to one set of handlers, and
 * keeps the edit state those handlers share. The constructor wires every event and builds the
 * right-click menu, then calls SetMacroMode last so the grid starts editable or read-only
 * depending on whether a macro was passed. Opening a drop-down narrows its rows from values in the
 * grid's active row, such as insurance codes that start with the row's price code, or diagnosis
 * codes for the chosen Insurance2 value. A right-click or DeleteItem stores a cell in deleteCell,
 * and the menu handlers then act on that cell. Cell edits and some drop-downs enable the save
 * button.
 */
using System;
using System.Windows.Forms;
using Infragistics.Win.UltraWinGrid;
using OPUS.UI.General;
using OPUS.UI.Components;
using Infragistics.Win.UltraWinTabControl;
using System.Data;
using OPUS.Global;
using OPUS.Main;
using OPUS.BusinessLogic.DA.EF;
using OPUS.BusinessLogic;
using Infragistics.Shared;
using Infragistics.Win;
using OPUS.UI.Main.TreatmentList;
using System.Security.Cryptography;
using ColumnStyle = Infragistics.Win.UltraWinGrid.ColumnStyle;

namespace OPUS.UI.Main
{
    public partial class GridHandler
    {
        private RecordTextData _recTextData; //Data layer
        private frmRecordText _recTextForm; //Pointer to onscreen layer
        private UltraGridRow _activeRow;
        private bool useColor = true;
        private frmEvents _frmEvents;
        private Boolean _canFireCheckedEvent = false;
        private VelgDiagnoseActionDelegate _velgDiagnoseAction;
        private int groupWidth = 131;
        private int internalCodeWidth = 63;
        private int surfacesWidth = 77;
        private int nameWidth = 150;
        private Boolean useMaterialFilters;
        private Boolean useLinerFilters;
        private Boolean usePriceFilters;
        private frmMaterials _frmMaterials = null;
        private frmAddToTreatmentLists frmAddTreatmentToList;
        private frmSurfacePicker _frmSurfacePicker = null;
        private ContextMenu ctxMenu;
        private MenuItem deleteItem;
        private MenuItem moveGroupItem;
        private MenuItem copyGroupItem;
        /// <summary>
        /// Cell under the last right-click, or the cell passed to DeleteItem; deleteItem_Click,
        /// moveGroupItem_Click and copyGroupItem_Click all read it, so a later right-click replaces
        /// the cell they act on, and a click outside any cell sets it to null.
        /// </summary>
        private UltraGridCell deleteCell;
        private bool lastConnectedRow = false;

        /// <summary>
        /// True while the grid is read-only and the Macro column is shown; set only through
        /// SetMacroMode.
        /// </summary>
        private bool _macroMode;


        /// <summary>
        /// The macro argument is only tested for null here: any non-null value starts the handler
        /// in macro mode.
        /// </summary>
        public GridHandler(frmRecordText form, RecordTextData recTextData, VelgDiagnoseActionDelegate velgDiagnose, TreatmentMakro trma)
        {
            _recTextForm = form;
            _velgDiagnoseAction = velgDiagnose;
            if(trma != null)
            {
                _macroMode = true;
            }
            else
            {
                _macroMode = false;
            }

            // Grid, drop-down and dialog events are all attached once, here, so a handler runs
            // only for controls of the form passed in.
            _recTextForm.RecordTextGrid.UltraGrid.InitializeLayout += new InitializeLayoutEventHandler(ultraGrid1_InitializeLayout);
            _recTextForm.RecordTextGrid.UltraGrid.InitializeRow += new InitializeRowEventHandler(ultraGrid1_InitializeRow);
            _recTextForm.RecordTextGrid.UltraGrid.ClickCellButton += new CellEventHandler(ultraGrid1_ClickCellButton);
            _recTextForm.RecordTextGrid.UltraGrid.AfterRowActivate +=new EventHandler(ultraGrid1_AfterRowActivate);
            _recTextForm.RecordTextGrid.UltraGrid.KeyDown += new KeyEventHandler(ultraGrid1_KeyDown);
            _recTextForm.RecordTextGrid.UltraGrid.AfterCellUpdate += new CellEventHandler(UltraGrid_AfterCellUpdate);
            _recTextForm.RecordTextGrid.NewRowRequested += new NewRowRequestedEventHandler(RecordTextGrid_NewRowRequested);
            _recTextForm.RecordTextGrid.UltraGrid.MouseClick += new MouseEventHandler(UltraGrid_MouseClick);

            _recTextData = recTextData;
            // The events dialog is created hidden and kept for reuse; its list, OK, Cancel and
            // Closing events are wired once instead of each time it is shown.
            _frmEvents = new frmEvents();
            _frmEvents.Hide();
            _frmEvents.EventsList.ItemCheck += new ItemCheckEventHandler(EventsList_ItemCheck);
            _frmEvents.CmdOk.Click += new EventHandler(CmdOk_Click);
            _frmEvents.CmdCancel.Click += new EventHandler(CmdCancel_Click);
            _frmEvents.Closing += new System.ComponentModel.CancelEventHandler(_frmEvents_Closing);

            form.RecordTextGrid.UltraGrid.AfterSortChange += new BandEventHandler(RecordTextGrid_AfterSortChange);

            _recTextForm.RecordTextGrid.UltraGrid.AfterRowActivate += new EventHandler(RecordTextGrid_AfterRowActivate);
            _recTextForm.RecordTextGrid.UltraGrid.Resize+= new EventHandler(RecordTextGrid_Resize);
            _recTextForm.InsuranceDropDown.AfterDropDown += new DropDownEventHandler(InsuranceDropDown_AfterDropDown);
            _recTextForm.InsuranceDropDown.InitializeRow += new InitializeRowEventHandler(InsuranceDropDown_InitializeRow);
            _recTextForm.DiagnosisCodeDropDown.BeforeDropDown += new System.ComponentModel.CancelEventHandler(DiagnosisCodeDropDown_BeforeDropDown);
            _recTextForm.PriceDropDown.AfterDropDown += new DropDownEventHandler(PriceDropDown_AfterDropDown);
            _recTextForm.PriceDropDown.RowSelected += new RowSelectedEventHandler(PriceDropDown_RowSelected);
            _recTextForm.PriceDropDown.Click += new EventHandler(PriceDropDown_Click);
            _recTextForm.insuranceTypeDropDown.AfterDropDown += new DropDownEventHandler(insuranceTypeDropDown_AfterDropDown);
            _recTextForm.GroupDropDown.AfterCloseUp += new DropDownEventHandler(GroupDropDown_AfterCloseUp);
            _recTextForm.RecordTextGrid.UltraGrid.KeyPress += new KeyPressEventHandler(RecordTextGrid_KeyPress);
            _recTextForm.Insurance2DropDown.AfterCloseUp += new DropDownEventHandler(Insurance23DropDown_AfterCloseUp);

            _recTextForm.Insurance3DropDown.AfterCloseUp += new DropDownEventHandler(Insurance23DropDown_AfterCloseUp);
            _recTextForm.Insurance3DropDown.BeforeDropDown += new System.ComponentModel.CancelEventHandler(AlternateTreatmentDropDown_BeforeDropDown);

            _recTextForm.CmdMacro.Click += new EventHandler(CmdMacro_Click);
            // The surface picker is also built once and kept hidden; it always offers the four
            // fixed choices "1", "2", "3" and "4+", all unchecked at first.
            _frmSurfacePicker = new frmSurfacePicker();
            _frmSurfacePicker.Hide();
            _frmSurfacePicker.SurfacePickerCheckedListBox.Items.Add("1",false);
            _frmSurfacePicker.SurfacePickerCheckedListBox.Items.Add("2", false);
            _frmSurfacePicker.SurfacePickerCheckedListBox.Items.Add("3", false);
            _frmSurfacePicker.SurfacePickerCheckedListBox.Items.Add("4+", false);
            _frmSurfacePicker.SurfacePickerCheckedListBox.ItemCheck += new ItemCheckEventHandler(SurfacePickerCheckedListBox_ItemCheck);
            _frmSurfacePicker.Closing += new System.ComponentModel.CancelEventHandler(_frmSurfacePicker_Closing);
            _frmSurfacePicker.CmdOk.Click += new EventHandler(_frmSurfacePickerCmdOk_Click);
            _frmSurfacePicker.CmdCancel.Click += new EventHandler(_frmSurfacePickerCmdCancel_Click);
            


            // Clicking a header adds that column to a multi-column sort, and a filter row is shown
            // above the data.
            RecordTextGrid.UltraGrid.DisplayLayout.Override.HeaderClickAction = HeaderClickAction.SortMulti;
            RecordTextGrid.UltraGrid.DisplayLayout.Override.AllowRowFiltering = DefaultableBoolean.True;
            RecordTextGrid.UltraGrid.DisplayLayout.Override.FilterUIType = FilterUIType.FilterRow;

            RecordTextGrid.UltraGrid.MouseEnterElement += new UIElementEventHandler(UltraGrid_MouseEnterElement);
            
            // The three menu items are created once; each right-click only changes which of them
            // are visible before the shared menu is shown.
            deleteItem = new MenuItem(OPUS.UI.Main.Properties.Resources.frmRecordTexts_ClearValue);
            moveGroupItem = new MenuItem(OPUS.UI.Main.Properties.Resources.frmRecordTexts_MoveToNewTreatmentCategory);
            copyGroupItem = new MenuItem(OPUS.UI.Main.Properties.Resources.frmRecordTexts_CopyToNewTreatmentCategory);

            ctxMenu = new ContextMenu(new MenuItem[] { deleteItem,moveGroupItem,copyGroupItem});
            deleteItem.Click += new EventHandler(deleteItem_Click);
            moveGroupItem.Click += new EventHandler(moveGroupItem_Click);
            copyGroupItem.Click += new EventHandler(copyGroupItem_Click);

            // Edits are written to the data source only when the row changes or the grid loses
            // focus, which is why deleteItem_Click calls UpdateData itself after clearing cells.
            RecordTextGrid.UltraGrid.UpdateMode = UpdateMode.OnRowChangeOrLostFocus;

            // Called last, after the grid setup above, so the Macro column and AllowUpdate reflect
            // the mode worked out from the constructor argument.
            SetMacroMode(_macroMode);
        }

        /// <summary>
        /// Shows the information message first, then makes the grid read-only in macro mode; no
        /// handler here switches macro mode off again.
        /// </summary>
        private void CmdMacro_Click(object sender, EventArgs e)
        {
            OPUS.UI.General.UserMessage.ShowInformation(OPUS.UI.Main.Properties.Resources.frmRecordText_Information_AddPredfinedTexts);
            SetMacroMode(true);
        }

        /// <summary>
        /// Limits the diagnosis drop-down to the Insurance2 value of the active row. A null or
        /// empty Insurance2_GUID text filters by the literal "-1"; text "X" gives the row filter
        /// "TreatmentCode = X". With no active row the previous filter stays, and any exception is
        /// dropped, so the drop-down still opens.
        /// </summary>
        private void DiagnosisCodeDropDown_BeforeDropDown(object sender, System.ComponentModel.CancelEventArgs e)
        {
            
            try
            {
                if (_recTextForm.RecordTextGrid.UltraGrid.ActiveRow != null)
                {
                    UltraGridRow ar = _recTextForm.RecordTextGrid.UltraGrid.ActiveRow;
                    if (ar.Cells["Insurance2_GUID"].Text != null)
                    {
                        if (ar.Cells["Insurance2_GUID"].Text == "")
                        {
                            FilterDiagnosisCode("-1");
                        }
                        else
                        {
                            FilterDiagnosisCode(ar.Cells["Insurance2_GUID"].Text);
                        }
                    }
                    else
                    {
                        FilterDiagnosisCode("-1");
                    }
                }
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Shared by the Insurance2 and Insurance3 drop-downs: after either closes, the active cell
        /// goes back to the default text color.
        /// </summary>
        private void Insurance23DropDown_AfterCloseUp(object sender, DropDownEventArgs e)
        {
            if (_recTextForm.RecordTextGrid.UltraGrid.ActiveCell != null)
            {
                _recTextForm.RecordTextGrid.UltraGrid.ActiveCell.Appearance.ResetForeColor();
            }
        }

        /// <summary>
        /// The Insurance3 drop-down needs both Insurance2_GUID and DiagnosisCode of the active row.
        /// If either is null or empty, FilterAlternateTreatment gets two empty strings and falls
        /// back to its two fixed codes.
        /// </summary>
        private void AlternateTreatmentDropDown_BeforeDropDown(object sender, System.ComponentModel.CancelEventArgs e)
        {
            
            try
            {
                if (_recTextForm.RecordTextGrid.UltraGrid.ActiveRow != null)
                {
                    UltraGridRow ar = _recTextForm.RecordTextGrid.UltraGrid.ActiveRow;
                    if (ar.Cells["Insurance2_GUID"].Text != null && ar.Cells["DiagnosisCode"].Text != null)
                    {
                        if (ar.Cells["Insurance2_GUID"].Text == "" || ar.Cells["DiagnosisCode"].Text == "")
                        {
                            FilterAlternateTreatment("", "");
                        }
                        else
                        {
                            FilterAlternateTreatment(ar.Cells["Insurance2_GUID"].Text, ar.Cells["DiagnosisCode"].Text);
                        }
                    }
                    else
                    {
                        FilterAlternateTreatment("", "");
                    }
                }
            }
            catch (Exception)
            {
            }
        }

        private void GroupDropDown_AfterCloseUp(object sender, DropDownEventArgs e)
        {
            try
            {
                // Leaving edit mode first writes the chosen group into the cell, so
                // SetDropDownFilters sees the new value and not the one from before the drop-down
                // opened.
                _recTextForm.RecordTextGrid.UltraGrid.PerformAction(UltraGridAction.ExitEditMode);
                SetDropDownFilters();

            }
            catch (Exception)
            {
            }
        }

        private void InsuranceDropDown_AfterDropDown(object sender, DropDownEventArgs e)
        {
            
             try
             {
                 // Errors while picking the starting row are dropped, so the list still opens,
                 // just without a preselected row.
                 setInsuranceDropDownIndex();
             }
             catch(Exception)
             {
             }
        }
        /// <summary>
        /// Rows whose Active text is "0" are hidden, so the VisibleIndex &gt; -1 test in
        /// setInsuranceDropDownIndex passes over them.
        /// </summary>
        private void InsuranceDropDown_InitializeRow(object sender, InitializeRowEventArgs e)
        {
            if (e.Row.Cells["Active"].Text == "0")
            {
                e.Row.Hidden = true;                
            }                
        }

        private void PriceDropDown_AfterDropDown(object sender, DropDownEventArgs e)
        {
            
             try
             {
                 setPriceDropDownIndex();
             }
             catch (Exception)
             {
             }
        }
        /// <summary>
        /// Opening the insurance type list turns on saving even if no value is then changed.
        /// </summary>
        private void insuranceTypeDropDown_AfterDropDown(object sender, DropDownEventArgs e)
        {
            _recTextForm.CmdSave.Enabled = true;
        }

        /// <summary>
        /// Moves the insurance list to the first visible row whose InsuranceCode starts with the
        /// active row's PriceCode. With PriceCode "12", a code of "1234" matches and "1" does not;
        /// the length test comes first so Substring never runs past the end. The row found is made
        /// active and scrolled to the top. The color and font resets at the end run whenever a cell
        /// is active, whether or not a row matched.
        /// </summary>
        private void setInsuranceDropDownIndex()
        {
            if (RecordTextGrid.UltraGrid.ActiveCell != null)
            {
                if (_recTextForm.RecordTextGrid.UltraGrid.ActiveRow.Cells["PriceCode"].Text != "")
                {
                    string priceCode = RecordTextGrid.UltraGrid.ActiveCell.Row.Cells["PriceCode"].Text;
                    for (int i = 0; i < _recTextForm.InsuranceDropDown.Rows.Count; i++)
                    {
                        // The first match wins because of the break, so the order of the
                        // drop-down's rows decides the pick when several codes share the prefix.
                        if (_recTextForm.InsuranceDropDown.Rows[i].VisibleIndex > -1 && _recTextForm.InsuranceDropDown.Rows[i].Cells["InsuranceCode"].Text.Length >= priceCode.Length && _recTextForm.InsuranceDropDown.Rows[i].Cells["InsuranceCode"].Text.Substring(0, priceCode.Length) == priceCode)
                        {
                            _recTextForm.InsuranceDropDown.ActiveRow = _recTextForm.InsuranceDropDown.Rows[i];
                            _recTextForm.InsuranceDropDown.ActiveRowScrollRegion.FirstRow = _recTextForm.InsuranceDropDown.Rows[i];
                            break;
                        }
                    }
                    
                } 
                RecordTextGrid.UltraGrid.ActiveRow.Cells["Insurance_GUID"].Appearance.ResetForeColor();
                RecordTextGrid.UltraGrid.ActiveRow.Cells["Insurance_GUID"].Appearance.ResetFontData();
                RecordTextGrid.UltraGrid.ActiveRow.Cells["InsuranceType"].Appearance.ResetForeColor();
                RecordTextGrid.UltraGrid.ActiveRow.Cells["InsuranceType"].Appearance.ResetFontData(); 
            }
        }
        /// <summary>
        /// Same prefix search as setInsuranceDropDownIndex, but it matches the active row's
        /// InternalCode against PriceCode, has no visibility test, and also calls Activate on the
        /// row found. An empty InternalCode leaves the list where it was.
        /// </summary>
        private void setPriceDropDownIndex()
        {
            if (RecordTextGrid.UltraGrid.ActiveCell != null)
            {
             if (_recTextForm.RecordTextGrid.UltraGrid.ActiveRow.Cells["InternalCode"].Text != "")
             {
                 string internalCode = RecordTextGrid.UltraGrid.ActiveCell.Row.Cells["InternalCode"].Text;
                 for (int i = 0; i < _recTextForm.PriceDropDown.Rows.Count; i++)
                 {
                     if (_recTextForm.PriceDropDown.Rows[i].Cells["PriceCode"].Text.Length >= internalCode.Length && _recTextForm.PriceDropDown.Rows[i].Cells["PriceCode"].Text.Substring(0, internalCode.Length) == internalCode)
                     {
                         _recTextForm.PriceDropDown.ActiveRow = _recTextForm.PriceDropDown.Rows[i];
                         _recTextForm.PriceDropDown.ActiveRowScrollRegion.FirstRow = _recTextForm.PriceDropDown.Rows[i];
                         _recTextForm.PriceDropDown.ActiveRow.Activate();
                         break;
                     }
                 }

             }
            }
         } 

         /// <summary>
         /// Macro mode shows the Macro column at width 20, makes the first band read-only, and
         /// moves the tab control to top 150 with its height set to the form height minus 230 (a
         /// form 800 high gives 570). Leaving macro mode only makes the band editable again; the
         /// tab control keeps its size and position.
         /// </summary>
         private void SetMacroMode(bool macroMode)
         {
             _macroMode = macroMode;
             // The Macro column is looked up by key first, so a layout without it still gets the
             // update and tab control changes.
             if (_recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns.Exists("Macro"))
             {
                 _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["Macro"].Hidden = !macroMode;
                 _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["Macro"].Width = 20;
             }
             if (macroMode)
             {
                 _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Override.AllowUpdate = DefaultableBoolean.False;
                 _recTextForm.RecordTextTabControl.Height = _recTextForm.Height - 230;
                 _recTextForm.RecordTextTabControl.Top = 150;
             }
             else
             {
                 _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Override.AllowUpdate = DefaultableBoolean.True;
             }
         }

         /// <summary>
         /// Does nothing until the drop-down has a data source. Each call replaces the whole
         /// RowFilter instead of adding to it, and the source must be a DataView or the cast throws
         /// to the caller's catch.
         /// </summary>
         private void FilterDiagnosisCode(string code)
         {
             if (_recTextForm.DiagnosisCodeDropDown.DataSource == null)
             {
                 return;
             }
             ((DataView)_recTextForm.DiagnosisCodeDropDown.DataSource).RowFilter = "TreatmentCode = " + code;
         }

         /// <summary>
         /// Rebuilds the Insurance3 InsuranceCode filter from nothing each call, because the
         /// conditions are cleared first. An empty treatment keeps only rows equal to "888" or
         /// "889". Otherwise the AlternateTreatment values of SeReferencePriceList rows matching
         /// both treatment and diagnosis become OR'ed Equals conditions. The method returns early,
         /// leaving the old filter in place, when the Insurance2 table is missing.
         /// </summary>
         private void FilterAlternateTreatment(string treatment, string diagnos)
         {
             if (_recTextData.RecordTextTables.Tables["Insurance2"] == null)
             {
                 return;
             }
             _recTextForm.Insurance3DropDown.Rows.ColumnFilters["InsuranceCode"].ClearFilterConditions();
             if (treatment == "")
             {
                 _recTextForm.Insurance3DropDown.Rows.ColumnFilters["InsuranceCode"].FilterConditions.Add(FilterComparisionOperator.Equals, "888");
                 _recTextForm.Insurance3DropDown.Rows.ColumnFilters["InsuranceCode"].FilterConditions.Add(FilterComparisionOperator.Equals, "889");
                 _recTextForm.Insurance3DropDown.Rows.ColumnFilters["InsuranceCode"].LogicalOperator = FilterLogicalOperator.Or;
             }
             else
             {
                 // The values are put inside single quotes in the Select expression, so they are
                 // compared as strings.
                 String query = "TreatmentCode = '" + treatment + "' AND DiagnosisCode = '" + diagnos + "'";
                 String comma = "";
                 String alternateTreatments = "";
                 // Two matching rows with "A" and "B" build "A,B", which the Split below turns
                 // back into two conditions. A value that itself holds commas is split into
                 // several codes.
                 foreach (DataRow row in _recTextData.RecordTextTables.Tables["SeReferencePriceList"].Select(query, "TreatmentCode"))
                 {
                     alternateTreatments = alternateTreatments + comma + row["AlternateTreatment"].ToString();
                     comma = ",";
                 }

                 string[] alts = null;
                 // Split always returns at least one element, so the Length test below always
                 // passes. When no row matched, the one condition compares against an empty
                 // string.
                 alts = alternateTreatments.Split(',');
                 if (alts.Length > 0)
                 {
                     for (int i = 0; i < alts.Length; i++)
                     {
                         _recTextForm.Insurance3DropDown.Rows.ColumnFilters["InsuranceCode"].FilterConditions.Add(FilterComparisionOperator.Equals, alts[i].ToString());
                     }
                     _recTextForm.Insurance3DropDown.Rows.ColumnFilters["InsuranceCode"].LogicalOperator = FilterLogicalOperator.Or;
                 }                 
             }
         }
    
        /// <summary>
        /// Changing Measurement_ID or Amount on a row with a blank Material_GUID gives a warning
        /// but keeps the change. The material check reads the grid's active row, not the row of the
        /// updated cell.
        /// </summary>
        private void UltraGrid_AfterCellUpdate(object sender, CellEventArgs e)
        {
            try
            {
                String lsKey = e.Cell.Column.Key;
                if (_recTextForm.RecordTextGrid.UltraGrid.ActiveRow != null)
                {
                    UltraGridRow ar = _recTextForm.RecordTextGrid.UltraGrid.ActiveRow;
                    if (lsKey == "Measurement_ID" || lsKey == "Amount")
                    {
                        if (ar.Cells["Material_GUID"].Text == null || ar.Cells["Material_GUID"].Text.Trim() == "")
                        {
                            UserMessage.ShowWarning(OPUS.UI.Main.Properties.Resources.frmRecordTexts_NoMaterial__Error);
                        }
                    }
                }
            }
            catch (Exception )
            { 
            }
            // Every cell update, not just the ones above, turns on save, but only for users with
            // write permission on treatment codes; once save is on, the permission check is
            // skipped.
            if (!_recTextForm.CmdSave.Enabled)
            {
                if (OpusGlobal.Instance().Permission.HasAccess(OPUS.Main.Entity.TreatmentCode, OPUS.Main.Permission.Write))
                {
                    _recTextForm.CmdSave.Enabled = true;
                }
            }
        }
        /// <summary>
        /// Asks for a target category; closing the dialog without one returns null and nothing is
        /// copied. The row's TreatmentGUID is parsed into a Guid, and a parse or copy failure is
        /// shown as an error message. Passing false as the last argument is all that sets this
        /// apart from moveGroupItem_Click.
        /// </summary>
        private void copyGroupItem_Click(object sender, EventArgs e)
        {
            try
            {
                if (deleteCell.Row.Cells["TreatmentCode_ID"].Value != null)
                {
                    TreatmentCodeItem tc = _recTextForm.RecTextUI.ShowGroupEditWindow(OPUS.UI.Main.Properties.Resources.frmRecordTexts_ChangeTreatmentCategory);
                    if (tc == null)
                    {
                        return;
                    }
                    string CodeGuid = deleteCell.Row.Cells["TreatmentGUID"].Value.ToString();
                    _recTextData.CopyToNewTreatmentCode(new Guid(CodeGuid), tc.treatmentCodeID, false);
                }
            }
            catch (Exception f)
            {
                UserMessage.ShowError(f.Message);
            }
        }

        /// <summary>
        /// Same flow as copyGroupItem_Click, but passes true as the last argument to
        /// CopyToNewTreatmentCode.
        /// </summary>
        private void moveGroupItem_Click(object sender, EventArgs e)
        {
            try
            {
                if (deleteCell.Row.Cells["TreatmentCode_ID"].Value != null)
                {
                    TreatmentCodeItem tc = _recTextForm.RecTextUI.ShowGroupEditWindow(OPUS.UI.Main.Properties.Resources.frmRecordTexts_ChangeTreatmentCategory);
                    if(tc == null)
                    {
                        return;
                    }
                    string CodeGuid = deleteCell.Row.Cells["TreatmentGUID"].Value.ToString();
                    _recTextData.CopyToNewTreatmentCode(new Guid(CodeGuid), tc.treatmentCodeID, true);
                }
            }
            catch (Exception f)
            {
                UserMessage.ShowError(f.Message);
            }
        }

        /// <summary>
        /// Lets other code clear a cell without a right-click: the cell goes into the shared
        /// deleteCell field, then the menu handler runs with null sender and arguments, which it
        /// never reads.
        /// </summary>
        public void DeleteItem(UltraGridCell cell)
        {
            deleteCell = cell;
            deleteItem_Click(null, null);
        }

        /// <summary>
        /// Chooses what to clear from the column key of deleteCell; a key not listed clears
        /// nothing. Each branch sets its cells to DBNull and calls UpdateData so the change is
        /// written at once instead of waiting for a row change. Any exception, including a null
        /// deleteCell, is dropped without a message.
        /// </summary>
        private void deleteItem_Click(object sender, EventArgs e)
        {
            try
            {
                String key = deleteCell.Column.Key;
                // A price is stored in seven cells, so clearing the price code also clears its
                // GUID, the four rates and IsPerHour, which keeps a row from holding rates without
                // a price.
                if (key == "PriceCode")
                {
                      deleteCell.Row.Cells["PriceCode"].Value = DBNull.Value;
                      deleteCell.Row.Cells["Price_GUID"].Value = DBNull.Value;
                      deleteCell.Row.Cells["Rate1"].Value = DBNull.Value;
                      deleteCell.Row.Cells["Rate2"].Value = DBNull.Value;
                      deleteCell.Row.Cells["Rate3"].Value = DBNull.Value;
                      deleteCell.Row.Cells["Rate4"].Value = DBNull.Value;
                      deleteCell.Row.Cells["IsPerHour"].Value = DBNull.Value;
                      RecordTextGrid.UltraGrid.UpdateData();
                 }
                if (key == "Insurance_GUID" || key == "Insurance3_GUID" || key == "DiagnosisCode")
                {
                    deleteCell.Row.Cells[key].Value = DBNull.Value;
                    RecordTextGrid.UltraGrid.UpdateData();
                 }
                 // The diagnosis list is filtered by Insurance2_GUID, so clearing that value also
                 // clears the DiagnosisCode chosen under it.
                 if (key == "Insurance2_GUID")
                 {
                    deleteCell.Row.Cells["Insurance2_GUID"].Value = DBNull.Value;
                    deleteCell.Row.Cells["DiagnosisCode"].Value = DBNull.Value;
                    RecordTextGrid.UltraGrid.UpdateData();
                 }
                 if (key == "Material_GUID")
                 {
                     deleteCell.Row.Cells["Material_GUID"].Value = DBNull.Value;
                     RecordTextGrid.UltraGrid.UpdateData();
                 }
                if (key == "Measurement_ID")
                {
                    // This branch works on the right-clicked row held in deleteCell. The display
                    // name is cleared along with the ID.
                    deleteCell.Row.Cells["Measurement_ID"].Value = DBNull.Value;
                    deleteCell.Row.Cells["MeasurementName"].Value = null;
                    RecordTextGrid.UltraGrid.UpdateData();
                }
                if (key == "Bonding_GUID")
                {
                    deleteCell.Row.Cells["Bonding_GUID"].Value = DBNull.Value;
                    RecordTextGrid.UltraGrid.UpdateData();
                }
                if (key == "Etch_GUID")
                {
                    deleteCell.Row.Cells["Etch_GUID"].Value = DBNull.Value;
                    RecordTextGrid.UltraGrid.UpdateData();
                }
                if (key == "Liner_GUID")
                {
                    deleteCell.Row.Cells["Liner_GUID"].Value = DBNull.Value;
                    RecordTextGrid.UltraGrid.UpdateData();
                }
                if (key == "Cement_GUID")
                {
                    deleteCell.Row.Cells["Cement_GUID"].Value = DBNull.Value;
                    RecordTextGrid.UltraGrid.UpdateData();
                }

                if (key == "System_GUID")
                {
                    deleteCell.Row.Cells[key].Value = DBNull.Value;
                    RecordTextGrid.UltraGrid.UpdateData();
                }
                if (key == "Irrigation_GUID")
                {
                    deleteCell.Row.Cells[key].Value = DBNull.Value;
                    RecordTextGrid.UltraGrid.UpdateData();
                }
                if (key == "TopFilling_GUID")
                {
                    deleteCell.Row.Cells[key].Value = DBNull.Value;
                    RecordTextGrid.UltraGrid.UpdateData();
                }
                if (key == "TreatmentColour_ID")
                {
                    deleteCell.Row.Cells["TreatmentColour_ID"].Value = DBNull.Value;
                    RecordTextGrid.UltraGrid.UpdateData();
                }
             }
            catch
            { }
        }

        /// <summary>
        /// Only right-clicks are handled. A hit test finds the cell under the pointer; button-style
        /// cells get just the clear item, and TreatmentCode_ID cells get their row activated and
        /// selected and are offered move and copy. Any other spot shows no menu but still replaces
        /// deleteCell.
        /// </summary>
        private void UltraGrid_MouseClick(object sender, MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Right)
            {
                UIElement element = RecordTextGrid.UltraGrid.DisplayLayout.UIElement.ElementFromPoint(e.Location);
                deleteCell = element.GetContext(typeof(UltraGridCell)) as UltraGridCell;
                if (deleteCell != null && deleteCell.Column.Style == ColumnStyle.Button)
                {
                    deleteItem.Visible = true;
                    moveGroupItem.Visible = false;
                    copyGroupItem.Visible = false;
                    String key = deleteCell.Column.ToString();
                    ctxMenu.Show(RecordTextGrid, e.Location);

                }
                else if (deleteCell != null && deleteCell.Column.Key == "TreatmentCode_ID")
                {
                    // The row is made active and selected before the menu shows, so the user can
                    // see which treatment the move or copy will act on.
                    RecordTextGrid.UltraGrid.ActiveRow = deleteCell.Row;
                    RecordTextGrid.UltraGrid.ActiveRow.Selected = true;
                    RecordTextGrid.UltraGrid.Refresh();
                    deleteCell.Row.Selected = true;
                    deleteItem.Visible = false;
                    moveGroupItem.Visible = true;
                    copyGroupItem.Visible = true;
                    ctxMenu.Show(RecordTextGrid, e.Location);
                }
            }
        }
    }
}
