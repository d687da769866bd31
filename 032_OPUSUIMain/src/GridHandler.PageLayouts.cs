/*
 * Sets up the record-text grid for each tab page of the record-text form, and sets up the lookup
 * dropdowns its cells edit through. Each AdjustGridFor... method calls HideColumns and
 * ShowDefault, unhides the columns that page needs, moves _recTextForm.OpusGrid onto a tab page
 * picked by the tab count, and then restores _activeRow with a starting cell. The Configure
 * methods bind a dropdown to a table in _recTextData.RecordTextTables, hide its key columns and
 * attach it as the ValueList of the matching grid column, so a cell stores a key but shows a name.
 * SetDropDownFilters narrows the dropdowns through column filters, and the row filters in
 * ConfigureForing, ConfigureCement, ConfigureSystem and ConfigureIrrigation narrow theirs to the
 * active row's TreatmentCode_ID.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using OPUS.UI.Components;
using Infragistics.Win.UltraWinGrid;
using System.Data;

namespace OPUS.UI.Main
{
    public partial class GridHandler
    {
        /// <summary>
        /// Second-page layout: treatment detail columns such as amount, measurement and the
        /// material, liner, cement, system, irrigation, top filling, colour, etch and bonding
        /// lookups.
        /// </summary>
        public void AdjustGridForSecondPage()
        {
            // The page-specific Hidden = false settings below come after these two calls, so they
            // are applied on top of whatever column state HideColumns and ShowDefault leave
            // behind.
            HideColumns();
            ShowDefault();

            // Hack and slash to get what we want to be shown
            _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].
              Columns["Amount"].Hidden = false;
            _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].
              Columns["Measurement_ID"].Hidden = false;
            _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns[
              "Material_GUID"].Hidden = false;
            _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns[
              "Liner_GUID"].Hidden = false;
            _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns[
              "Cement_GUID"].Hidden = false;
            _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[
              0].Columns["System_GUID"].Hidden = false;
            _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[
              0].Columns["Irrigation_GUID"].Hidden = false;
            _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[
              0].Columns["TopFilling_GUID"].Hidden = false;
            _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[
              0].Columns["TreatmentColour_ID"].Hidden = false;
            _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[
              0].Columns["Etch_GUID"].Hidden = false;
            _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[
              0].Columns["Bonding_GUID"].Hidden = false;

            // Text, InternalCode and PrintOutText stay in the grid but leave the Tab order, so
            // tabbing moves through the editable detail columns on this page.
            _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].
              Columns["Text"].TabStop = false;
            _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns[
              "InternalCode"].TabStop = false;
            _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns[
              "PrintOutText"].TabStop = false;

            // Adding a WinForms control to another parent's Controls takes it off its current
            // parent, so this moves OpusGrid onto the second tab page; the Contains check skips
            // the Add when it is already there.
            if (!_recTextForm.RecordTextTabControl.TabPages[1].Controls.Contains
              (_recTextForm.OpusGrid))
            {
                _recTextForm.RecordTextTabControl.TabPages[1].Controls.Add(
                  _recTextForm.OpusGrid);
            }

            // The ActiveRow is set even when _activeRow is null, so the check below reads the grid
            // back before it picks a cell.
            RecordTextGrid.UltraGrid.ActiveRow = _activeRow;

            if (_recTextForm.RecordTextGrid.UltraGrid.ActiveRow != null)
            {
                // Focus starts on Material_GUID, the first lookup column shown on this page.
                _recTextForm.RecordTextGrid.UltraGrid.ActiveCell =
                  _recTextForm.RecordTextGrid.UltraGrid.ActiveRow.Cells[
                    "Material_GUID"];
            }
        }

        /// <summary>
        /// Third-page layout: price code, rates, VAT and insurance columns, unless the category is
        /// FixedAssets or Goods. For those two categories no pricing column is unhidden and no
        /// active row or cell is set.
        /// </summary>
        public void AdjustGridForThirdPage(OPUS.Main.eTreatmentCodeType category)
        {
            OPUS.Global.OpusGlobal opus = OPUS.Global.OpusGlobal.Instance();
            HideColumns();
            ShowDefault();

            // Example: with category Goods this flag is true, both pricing blocks below are
            // skipped, and only the grid move to a tab page runs.
            bool hideTreatmentPricingColumns = category ==
              OPUS.Main.eTreatmentCodeType.FixedAssets ||
              category == OPUS.Main.eTreatmentCodeType.Goods;

            if (!hideTreatmentPricingColumns)
            {

                // Hack and slash to get what we want to be shown
                _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns[
                  "PriceCode"].Hidden = false;

                _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns[
                  "Rate1"].Hidden = false;
                _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns[
                  "Rate2"].Hidden = false;
                _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns[
                  "Rate3"].Hidden = false;
                _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns[
                  "Rate4"].Hidden = false;

                // VAT is the one column in this block that is not forced visible: it follows the
                // form's _showVAT flag, and it stays hidden when that flag is false.
                _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns
                  ["Vat_ID"].Hidden = !_recTextForm.RecTextUI._showVAT;

                _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns[
                  "IsPerHour"].Hidden = false;

                // InsuranceType is shown in every build except Malaga and Sevilla. Insurance_GUID
                // is shown in all builds, and only Malaga also gets Insurance2_GUID and
                // Insurance3_GUID.
                if (opus.App.Build != OPUS.Main.OpusBuild.Malaga &&
                  opus.App.Build != OPUS.Main.OpusBuild.Sevilla)
                {
                    _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns[
                      "InsuranceType"].Hidden = false;
                }
                _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns[
                  "Insurance_GUID"].Hidden = false;
                if (opus.App.Build == OPUS.Main.OpusBuild.Malaga)
                {
                    _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns[
                      "Insurance2_GUID"].Hidden = false;
                    _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns[
                      "Insurance3_GUID"].Hidden = false;
                }
            }

            // The tab index depends on how many pages the tab control has. With 3 tabs the grid
            // goes to TabPages[1], and with any other count it goes to TabPages[2], so that page
            // must exist.
            if (_recTextForm.RecordTextTabControl.TabCount == 3)
            {
                if (!_recTextForm.RecordTextTabControl.TabPages[1].Controls.Contains
                  (_recTextForm.OpusGrid))
                {
                    _recTextForm.RecordTextTabControl.TabPages[1].Controls.Add(
                      _recTextForm.OpusGrid);
                }
            }
            else
            {
                if (!_recTextForm.RecordTextTabControl.TabPages[2].Controls.Contains
                  (_recTextForm.OpusGrid))
                {
                    _recTextForm.RecordTextTabControl.TabPages[2].Controls.Add(
                      _recTextForm.OpusGrid);
                }
            }

            if (!hideTreatmentPricingColumns)
            {
                // A DBNull cell value gives "" from ToString, so a row whose TreatmentGUID is
                // empty counts as having no treatment, and the active row is left as it is.
                if (_activeRow == null || _activeRow.Cells["TreatmentGUID"].Value.
                  ToString().Equals(""))
                {
                    return;
                }

                // Here the active row is known to be non-null, so the ActiveRow.Cells lookup on
                // the next statement cannot run on a missing row.
                RecordTextGrid.UltraGrid.ActiveRow = _activeRow;
                RecordTextGrid.UltraGrid.ActiveCell = RecordTextGrid.UltraGrid.
                  ActiveRow.Cells["PriceCode"];
            }
        }

        /// <summary>
        /// Fourth-page layout: list name, events view, scheduler flag, name and duration columns.
        /// </summary>
        public void AdjustGridForFourthPage()
        {
            HideColumns();
            ShowDefault();

            // Hack and slash to get what we want to be shown
            _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].
                        Columns["ListName"].Hidden = false;
            _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns[
                        "EventsView"].Hidden = false;
            _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns[
                        "UseInSchedular"].Hidden = false;
            _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns[
              "Name"].Hidden = false;
            _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns[
              "Duration"].Hidden = false;

            // The grid goes to the last page the tab control has: 4 tabs put it on TabPages[3], 3
            // tabs on TabPages[2], and any other count on TabPages[1].
            if (_recTextForm.RecordTextTabControl.TabCount == 4)
            {
                if (!_recTextForm.RecordTextTabControl.TabPages[3].Controls.Contains
                  (_recTextForm.OpusGrid))
                {
                    _recTextForm.RecordTextTabControl.TabPages[3].Controls.Add(
                      _recTextForm.OpusGrid);
                }
            }
            else
            {
                if (_recTextForm.RecordTextTabControl.TabCount == 3)
                {
                    if (!_recTextForm.RecordTextTabControl.TabPages[2].Controls.Contains
                    (_recTextForm.OpusGrid))
                    {
                        _recTextForm.RecordTextTabControl.TabPages[2].Controls.Add(
                          _recTextForm.OpusGrid);
                    }
                }
                else
                {
                    if (!_recTextForm.RecordTextTabControl.TabPages[1].Controls.Contains
                    (_recTextForm.OpusGrid))
                    {
                        _recTextForm.RecordTextTabControl.TabPages[1].Controls.Add(
                          _recTextForm.OpusGrid);
                    }
                }
            }

            // The saved row is restored only when more than one row is visible. With zero or one
            // visible row, the active row and cell are left as the grid has them.
            if (RecordTextGrid.UltraGrid.Rows.VisibleRowCount > 1)
            {
                RecordTextGrid.UltraGrid.ActiveRow = _activeRow;
                if (RecordTextGrid.UltraGrid.ActiveRow != null)
                {
                    // Focus starts on EventsView, one of the columns this page unhides.
                    RecordTextGrid.UltraGrid.ActiveCell = RecordTextGrid.UltraGrid.
                      ActiveRow.Cells["EventsView"];
                }
            }
        }

        /// <summary>
        /// Binds the group dropdown to the TreatmentCode table and attaches it to the grid's
        /// TreatmentCode_ID column, so that column stores a TreatmentCodeID and shows that row's
        /// FullName.
        /// </summary>
        public void ConfigureGroups()
        {

            // DataSource is set before the column lookups below, because band 0's columns come
            // from the bound table.
            _recTextForm.GroupDropDown.DataSource =
              _recTextData.RecordTextTables.Tables["TreatmentCode"];
            _recTextForm.GroupDropDown.ValueMember = "TreatmentCodeID";
            _recTextForm.GroupDropDown.DisplayMember = "FullName";

            _recTextForm.GroupDropDown.DisplayLayout.Bands[0].Columns[
              "FullName"].Header.Caption =
              OPUS.UI.Main.Properties.Resources.
              frmRecordTextGroupDropdown_FullNameCol;
            // The ID and Type columns stay in the dropdown's data but are hidden, so the list
            // shows only the localized FullName column.
            _recTextForm.GroupDropDown.DisplayLayout.Bands[0].Columns[
              "TreatmentCodeID"].Hidden = true;
            _recTextForm.GroupDropDown.DisplayLayout.Bands[0].Columns[
              "Type"].Hidden = true;

            _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns[
              "TreatmentCode_ID"].ValueList = _recTextForm.GroupDropDown;
        }

        /// <summary>
        /// Filters every lookup dropdown to the active grid row's treatment code. The price
        /// dropdown is also filtered by the row's surface index. It reads ActiveRow directly, so
        /// the grid must have an active row when this is called.
        /// </summary>
        public void SetDropDownFilters()
        {
            // Both values are read as strings, so a DBNull cell becomes "" and is passed to the
            // filter conditions as that empty string.
            string treatmentCodeID = _recTextForm.RecordTextGrid.UltraGrid.ActiveRow.
              Cells["TreatmentCode_ID"].Value.ToString();
            string surfaceIndex = _recTextForm.RecordTextGrid.UltraGrid.ActiveRow.Cells[
              "SurfaceIndex"].Value.ToString();

            // FilterConditions.Add appends to a column's existing conditions. Clearing all nine
            // dropdowns first keeps the previous row's conditions from piling up with the new
            // ones.
            _recTextForm.MaterialDropDown.DisplayLayout.Bands[0].ColumnFilters.
                ClearAllFilters();
            _recTextForm.BondingDropDown.DisplayLayout.Bands[0].ColumnFilters.
                ClearAllFilters();
            _recTextForm.ForingDropDown.DisplayLayout.Bands[0].ColumnFilters.
                ClearAllFilters();
            _recTextForm.EtchDropDown.DisplayLayout.Bands[0].ColumnFilters.
                ClearAllFilters();
            _recTextForm.CementDropDown.DisplayLayout.Bands[0].ColumnFilters.
                ClearAllFilters();
            _recTextForm.SystemDropDown.DisplayLayout.Bands[0].ColumnFilters.
                ClearAllFilters();
            _recTextForm.IrrigationDropDown.DisplayLayout.Bands[0].ColumnFilters.
                ClearAllFilters();
            _recTextForm.TopFillingDropDown.DisplayLayout.Bands[0].ColumnFilters.
                ClearAllFilters();
            _recTextForm.PriceDropDown.DisplayLayout.Bands[0].ColumnFilters.
                ClearAllFilters();

            // Each dropdown's TreatmentCode_ID column is fetched so it can be handed to the
            // matching filter condition below.
            UltraGridColumn materialColumn = _recTextForm.MaterialDropDown.DisplayLayout.
              Bands[0].Columns["TreatmentCode_ID"];

            UltraGridColumn boundingColumn = _recTextForm.BondingDropDown.
              DisplayLayout.Bands[0].Columns["TreatmentCode_ID"];

            UltraGridColumn foringColumn = _recTextForm.ForingDropDown.DisplayLayout.
              Bands[0].Columns["TreatmentCode_ID"];

            UltraGridColumn etchColumn = _recTextForm.EtchDropDown.DisplayLayout.
              Bands[0].Columns["TreatmentCode_ID"];

            UltraGridColumn cementColumn = _recTextForm.CementDropDown.DisplayLayout.
              Bands[0].Columns["TreatmentCode_ID"];

            UltraGridColumn systemColumn = _recTextForm.SystemDropDown.DisplayLayout.
              Bands[0].Columns["TreatmentCode_ID"];

            UltraGridColumn irrigationColumn = _recTextForm.IrrigationDropDown.
              DisplayLayout.Bands[0].Columns["TreatmentCode_ID"];

            UltraGridColumn topFillingColumn = _recTextForm.TopFillingDropDown.
              DisplayLayout.Bands[0].Columns["TreatmentCode_ID"];

            UltraGridColumn priceColumn = _recTextForm.PriceDropDown.DisplayLayout.
              Bands[0].Columns["TreatmentCode_ID"];

            // TreatmentCodeFilterCondition is a custom condition type; each dropdown gets one
            // Equals condition on TreatmentCode_ID with the value read above.
            _recTextForm.MaterialDropDown.DisplayLayout.Bands[0].ColumnFilters[
                "TreatmentCode_ID"].FilterConditions.Add(new TreatmentCodeFilterCondition
                (materialColumn, FilterComparisionOperator.Equals, treatmentCodeID));

            _recTextForm.BondingDropDown.DisplayLayout.Bands[0].ColumnFilters[
                "TreatmentCode_ID"].FilterConditions.Add(new TreatmentCodeFilterCondition
                (boundingColumn, FilterComparisionOperator.Equals, treatmentCodeID));

            _recTextForm.ForingDropDown.DisplayLayout.Bands[0].ColumnFilters[
                "TreatmentCode_ID"].FilterConditions.Add(new TreatmentCodeFilterCondition
                (foringColumn, FilterComparisionOperator.Equals, treatmentCodeID));

            _recTextForm.EtchDropDown.DisplayLayout.Bands[0].ColumnFilters[
                "TreatmentCode_ID"].FilterConditions.Add(new TreatmentCodeFilterCondition
                (etchColumn, FilterComparisionOperator.Equals, treatmentCodeID));

            _recTextForm.CementDropDown.DisplayLayout.Bands[0].ColumnFilters[
                "TreatmentCode_ID"].FilterConditions.Add(new TreatmentCodeFilterCondition
                (cementColumn, FilterComparisionOperator.Equals, treatmentCodeID));

            _recTextForm.SystemDropDown.DisplayLayout.Bands[0].ColumnFilters[
                "TreatmentCode_ID"].FilterConditions.Add(new TreatmentCodeFilterCondition
                (systemColumn, FilterComparisionOperator.Equals, treatmentCodeID));

            _recTextForm.IrrigationDropDown.DisplayLayout.Bands[0].ColumnFilters[
                "TreatmentCode_ID"].FilterConditions.Add(new TreatmentCodeFilterCondition
                (irrigationColumn, FilterComparisionOperator.Equals, treatmentCodeID));

            _recTextForm.TopFillingDropDown.DisplayLayout.Bands[0].ColumnFilters[
                "TreatmentCode_ID"].FilterConditions.Add(new TreatmentCodeFilterCondition
                (topFillingColumn, FilterComparisionOperator.Equals, treatmentCodeID));

            _recTextForm.PriceDropDown.DisplayLayout.Bands[0].ColumnFilters[
                "TreatmentCode_ID"].FilterConditions.Add(new TreatmentCodeFilterCondition
                (priceColumn, FilterComparisionOperator.Equals, treatmentCodeID));

            // The price list is the only dropdown with a second filtered column: ValidSurfaces is
            // matched against the row's SurfaceIndex through SurfaceIndexFilterCondition.
            _recTextForm.PriceDropDown.DisplayLayout.Bands[0].ColumnFilters[
                "ValidSurfaces"].FilterConditions.Add(new SurfaceIndexFilterCondition
                (priceColumn, FilterComparisionOperator.Equals, surfaceIndex));
        }

        /// <summary>
        /// Binds the Material table to the material dropdown and attaches it to the grid's
        /// Material_GUID column. Unlike the liner, cement, system and irrigation dropdowns, it gets
        /// no DataView row filter here; its narrowing comes only from SetDropDownFilters.
        /// </summary>
        public void ConfigureMaterial()
        {
            // The table is bound only on the first call. Later calls keep the existing DataSource
            // and just reapply the members, hidden columns and widths.
            if (_recTextForm.MaterialDropDown.DataSource == null)
            {
                _recTextForm.MaterialDropDown.DataSource = _recTextData.RecordTextTables
                  .Tables["Material"];
            }

            _recTextForm.MaterialDropDown.ValueMember = "MaterialGUID";
            // The dropdown control itself is 100 wide while its MaterialName column is set to 200
            // below, so the column can be wider than the control.
            _recTextForm.MaterialDropDown.Width = 100;
            _recTextForm.MaterialDropDown.DisplayMember = "MaterialName";
            _recTextForm.MaterialDropDown.DisplayLayout.Bands[0].Columns["MaterialGUID"].
                        Hidden = true;
            _recTextForm.MaterialDropDown.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].
                        Hidden = true;

            _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns[
              "Material_GUID"].ValueList = _recTextForm.MaterialDropDown;

            _recTextForm.MaterialDropDown.DisplayLayout.Bands[0].Columns["MaterialName"].Header.
                        Caption = OPUS.UI.Main.Properties.Resources.frmRecordTexts_MaterialNameHeader;
            _recTextForm.MaterialDropDown.DisplayLayout.Bands[0].Columns["MaterialName"].Width =
                        200;
        }

        /// <summary>
        /// Rebinds the liner dropdown to a fresh DataView of the Liner table, which useLinerFilters
        /// may narrow to the active row's treatment code, and attaches it to the grid's Liner_GUID
        /// column.
        /// </summary>
        public void ConfigureForing()
        {
            // An empty RowFilter shows every row of the view, so with useLinerFilters off the
            // dropdown lists the whole table.
            string selectStr = "";
            if (!useLinerFilters)
            {
                selectStr = "";
            }
            else
            {
                // Example: a TreatmentCode_ID cell holding 7 gives the filter "TreatmentCode_ID =
                // 7". This branch reads ActiveRow, so it needs an active row.
                selectStr = "TreatmentCode_ID = " + _recTextForm.RecordTextGrid.
                  UltraGrid.ActiveRow.Cells["TreatmentCode_ID"].Value.ToString();
            }

            // A new view is built on every call, so the previous call's filter is dropped rather
            // than added to. The Liner table itself is not filtered.
            DataView newView = new DataView(_recTextData.RecordTextTables
              .Tables["Liner"]);
            newView.RowFilter = selectStr;

            _recTextForm.ForingDropDown.DataSource = newView;
            _recTextForm.ForingDropDown.ValueMember = "LinerGUID";
            _recTextForm.ForingDropDown.DisplayMember = "LinerName";

            // Key and treatment-code columns are hidden so the list shows only LinerName, at width
            // 200.
            _recTextForm.ForingDropDown.DisplayLayout.Bands[0].Columns["LinerGUID"].
              Hidden = true;
            _recTextForm.ForingDropDown.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].
              Hidden = true;

            _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns[
              "Liner_GUID"].ValueList = _recTextForm.ForingDropDown;

            _recTextForm.ForingDropDown.DisplayLayout.Bands[0].Columns["LinerName"].Header.
              Caption = OPUS.UI.Main.Properties.Resources.
              frmRecordTexts_LinerNameHeader;
            _recTextForm.ForingDropDown.DisplayLayout.Bands[0].Columns["LinerName"].Width = 200;
        }

        /// <summary>
        /// Same steps as ConfigureForing, applied to the Cement table and the grid's Cement_GUID
        /// column. The same useLinerFilters flag controls whether the list is narrowed to the
        /// active row's treatment code.
        /// </summary>
        public void ConfigureCement()
        {
            string selectStr = "";
            if (!useLinerFilters)
            {
                selectStr = "";
            }
            else
            {
                selectStr = "TreatmentCode_ID = " + _recTextForm.RecordTextGrid.
                  UltraGrid.ActiveRow.Cells["TreatmentCode_ID"].Value.ToString();
            }

            // A fresh view per call, so this call's row filter replaces the last one and leaves
            // the Cement table unfiltered.
            DataView newView = new DataView(_recTextData.RecordTextTables
              .Tables["Cement"]);
            newView.RowFilter = selectStr;

            _recTextForm.CementDropDown.DataSource = newView;
            _recTextForm.CementDropDown.ValueMember = "CementGUID";
            _recTextForm.CementDropDown.DisplayMember = "CementName";

            _recTextForm.CementDropDown.DisplayLayout.Bands[0].Columns["CementGUID"].
              Hidden = true;
            _recTextForm.CementDropDown.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].
              Hidden = true;

            _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns[
              "Cement_GUID"].ValueList = _recTextForm.CementDropDown;

            _recTextForm.CementDropDown.DisplayLayout.Bands[0].Columns["CementName"].Header.
              Caption = OPUS.UI.Main.Properties.Resources.
              frmRecordTexts_CementNameHeader;
            _recTextForm.CementDropDown.DisplayLayout.Bands[0].Columns["CementName"].Width = 200;
        }

        /// <summary>
        /// Same steps as ConfigureForing, applied to the System table and the grid's System_GUID
        /// column, with the same useLinerFilters flag deciding whether to filter.
        /// </summary>
        public void ConfigureSystem()
        {
            string selectStr = "";
            if (!useLinerFilters)
            {
                selectStr = "";
            }
            else
            {
                selectStr = "TreatmentCode_ID = " + _recTextForm.RecordTextGrid.
                  UltraGrid.ActiveRow.Cells["TreatmentCode_ID"].Value.ToString();
            }

            // A fresh view per call, so this call's row filter replaces the last one and leaves
            // the System table unfiltered.
            DataView newView = new DataView(_recTextData.RecordTextTables
              .Tables["System"]);
            newView.RowFilter = selectStr;

            _recTextForm.SystemDropDown.DataSource = newView;
            _recTextForm.SystemDropDown.ValueMember = "SystemGUID";
            _recTextForm.SystemDropDown.DisplayMember = "SystemName";

            _recTextForm.SystemDropDown.DisplayLayout.Bands[0].Columns["SystemGUID"].
              Hidden = true;
            _recTextForm.SystemDropDown.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].
              Hidden = true;

            _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns[
              "System_GUID"].ValueList = _recTextForm.SystemDropDown;

            _recTextForm.SystemDropDown.DisplayLayout.Bands[0].Columns["SystemName"].Header.
              Caption = OPUS.UI.Main.Properties.Resources.
              frmRecordTexts_SystemNameHeader;
            _recTextForm.SystemDropDown.DisplayLayout.Bands[0].Columns["SystemName"].Width = 200;
        }

        /// <summary>
        /// Same steps as ConfigureForing, applied to the Irrigation table and the grid's
        /// Irrigation_GUID column, with the same useLinerFilters flag deciding whether to filter.
        /// </summary>
        public void ConfigureIrrigation()
        {
            string selectStr = "";
            if (!useLinerFilters)
            {
                selectStr = "";
            }
            else
            {
                selectStr = "TreatmentCode_ID = " + _recTextForm.RecordTextGrid.
                  UltraGrid.ActiveRow.Cells["TreatmentCode_ID"].Value.ToString();
            }

            // A fresh view per call, so this call's row filter replaces the last one and leaves
            // the Irrigation table unfiltered.
            DataView newView = new DataView(_recTextData.RecordTextTables
              .Tables["Irrigation"]);
            newView.RowFilter = selectStr;

            _recTextForm.IrrigationDropDown.DataSource = newView;
            _recTextForm.IrrigationDropDown.ValueMember = "IrrigationGUID";
            _recTextForm.IrrigationDropDown.DisplayMember = "IrrigationName";

            _recTextForm.IrrigationDropDown.DisplayLayout.Bands[0].Columns[
              "IrrigationGUID"].Hidden = true;
            _recTextForm.IrrigationDropDown.DisplayLayout.Bands[0].Columns[
              "TreatmentCode_ID"].Hidden = true;

            // Once attached, an Irrigation_GUID cell stores an IrrigationGUID and shows the
            // matching IrrigationName, as long as that row passes the current filter.
            _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns[
              "Irrigation_GUID"].ValueList = _recTextForm.IrrigationDropDown;

            _recTextForm.IrrigationDropDown.DisplayLayout.Bands[0].Columns[
              "IrrigationName"].Header.Caption = OPUS.UI.Main.Properties.Resources.
              frmRecordTexts_IrrigationNameHeader;

            _recTextForm.IrrigationDropDown.DisplayLayout.Bands[0].Columns[
              "IrrigationName"].Width = 200;
        }
    }
}
