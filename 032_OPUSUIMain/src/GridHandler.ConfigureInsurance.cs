/*
 * Sets up the drop-down lists that the record-text grid uses for picking insurances and diagnosis
 * codes. Each method binds a drop-down to a table from the shared RecordTextTables data set,
 * chooses the value and display columns, hides bookkeeping columns, and sizes and captions the
 * rest. It then applies extra layout only for the builds that OpusGlobal's App.Build names in its
 * branches. Next it attaches the drop-down as the ValueList of a column in the record-text grid
 * and sorts the list by its code column. ConfigureInsurance also finds the insurance system of the
 * selected insurance list and passes it to ConfigureInsuranceTypeDropDown, so the selected list
 * GUID must be set before it is called.
 */
#region Namespace Level Using Directives

using System;
using System.Data;
using System.Data.SqlClient;
using System.Windows.Forms;

using Infragistics.Win;
using Infragistics.Win.UltraWinGrid;
using Infragistics.Win.UltraWinEditors;

using OPUS.UI.Components;

using System.Data.SqlTypes;

#endregion

namespace OPUS.UI.Main
{
    public partial class GridHandler
    {
        #region Insurance

        /// <summary>
        /// The refresh flag only controls the final sort step: on a refresh the method reapplies
        /// layout and the insurance-type drop-down but returns before adding the InsuranceCode sort
        /// again.
        /// </summary>
        public void ConfigureInsurance(bool refresh)
        {
            // The data source has to be assigned first, because the band's columns addressed below
            // come from the Insurance table's schema.
            this._recTextForm.InsuranceDropDown.DataSource = this._recTextData.RecordTextTables.Tables["Insurance"];
            // The grid cell stores the InsuranceGUID of the chosen row, while the user sees its
            // InsuranceCode.
            this._recTextForm.InsuranceDropDown.ValueMember = "InsuranceGUID";
            this._recTextForm.InsuranceDropDown.DisplayMember = "InsuranceCode";

            // Key, timestamp and active-flag columns are hidden so the list shows only the code,
            // the description and the columns each build adds.
            this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["InsuranceGUID"].Hidden = true;
            this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["TS_Insurance"].Hidden = true;
            this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["InsuranceGUID"].Hidden = true;
            this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["Active"].Hidden = true;

            this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["InsuranceCode"].Width = 50;
            this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["InsuranceCode"].Header.VisiblePosition = 0;
            this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["InsuranceCode"].CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center;
            // The NumericTextComparer set here is what the ascending InsuranceCode sort added at
            // the end of the method uses to order the rows.
            this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["InsuranceCode"].SortComparer = new NumericTextComparer();

            this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["Description"].Header.Caption = OPUS.UI.Main.Properties.Resources.frmRecordTexts_InsuranceDescriptionHeader;
            this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["InsuranceCode"].Header.Caption = OPUS.UI.Main.Properties.Resources.frmRecordTexts_InsuranceCodeHeader;
            // The build branches are exclusive, and a build that matches none of them keeps only
            // the common layout above. Every column named in a branch must exist in that build's
            // Insurance table.
            if (OPUS.Global.OpusGlobal.Instance().App.Build == OPUS.Main.OpusBuild.DORRIDOR)
            {
                this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["Description"].Width = 350;

                this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["RateLow"].Width = 60;
                this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["RateLow"].CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center;
                this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["Rate"].Width = 60;
                this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["Rate"].CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center;
                this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["RateHigh"].Width = 60;
                this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["RateHigh"].CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center;
                this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["RateHour"].Width = 60;
                this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["RateHour"].CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center;

                this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["Amount"].Width = 60;
                this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["Amount"].CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center;

                // The code column keeps position 0. Description goes to 1 and the rate and amount
                // columns follow at 3 to 7, with no position 2 assigned here.
                this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["Description"].Header.VisiblePosition = 1;
                this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["RateHour"].Header.VisiblePosition = 3;
                this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["RateLow"].Header.VisiblePosition = 4;
                this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["Rate"].Header.VisiblePosition = 5;
                this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["RateHigh"].Header.VisiblePosition = 6;
                this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["Amount"].Header.VisiblePosition = 7;

                this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["RateHour"].Header.Caption = OPUS.UI.Main.Properties.Resources.frmRecordTexts_colRateHour;
                this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["RateLow"].Header.Caption = OPUS.UI.Main.Properties.Resources.frmRecordTexts_colRateLow;
                this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["Rate"].Header.Caption = OPUS.UI.Main.Properties.Resources.frmRecordTexts_colRate;
                this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["RateHigh"].Header.Caption = OPUS.UI.Main.Properties.Resources.frmRecordTexts_colRateHigh;
                this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["Amount"].Header.Caption = OPUS.UI.Main.Properties.Resources.frmRecordTexts_colAmount;
                
                // For this build the InsuranceType column is hidden in the drop-down itself. The
                // QUADERA branch instead hides InsuranceType on the record-text grid.
                this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["InsuranceType"].Hidden = true;
            }
            else if (OPUS.Global.OpusGlobal.Instance().App.Build == OPUS.Main.OpusBuild.QUADERA)
            {
                // QUADERA shows InsuranceName under the description caption in place of the
                // Description column, which is hidden.
                this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["Description"].Hidden = true;
                this._recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["InsuranceType"].Hidden = true;

                this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["InsuranceName"].Width = 400;
                this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["InsuranceCode"].Width = 100;
                this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["Insurancename"].Header.Caption = OPUS.UI.Main.Properties.Resources.frmRecordTexts_InsuranceDescriptionHeader;
            }else if (OPUS.Global.OpusGlobal.Instance().App.Build == OPUS.Main.OpusBuild.GALLEMEX)
            {
                // GALLEMEX keeps both InsuranceName and Description visible and splits the width
                // between them as 170 and 260.
                this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["InsuranceName"].Width = 170;
                this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["Description"].Width = 260;
                this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["InsuranceName"].Header.Caption = OPUS.UI.Main.Properties.Resources.frmRecordTexts_InsuranceNameHeader;
            }
            else if (OPUS.Global.OpusGlobal.Instance().App.Build == OPUS.Main.OpusBuild.PELTATO)
            {
                this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["InsuranceName"].Width = 400;
                this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["InsuranceName"].Header.Caption = OPUS.UI.Main.Properties.Resources.frmRecordTexts_InsuranceNameHeader;
            }

            // Linking the drop-down as the ValueList makes the grid's Insurance_GUID cells edit
            // through this list, storing GUIDs and displaying codes.
            this._recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["Insurance_GUID"].ValueList = this._recTextForm.InsuranceDropDown;

            #region Insurance type

            // The insurance system stays 0 when the InsuranceList table is absent or when no row
            // matches the selected list.
            int insuranceSystem = 0;
            if (this._recTextData.RecordTextTables.Tables.Contains("InsuranceList"))
            {
                for (int i = 0; i < this._recTextData.RecordTextTables.Tables["InsuranceList"].Rows.Count; i++)
                {
                    // Rows are matched by comparing the string form of PriceListGUID with the
                    // selected list GUID. The break means the first matching row wins: if rows 0
                    // and 2 both match, row 0's InsuranceSystem is used.
                    if (this._recTextData.RecordTextTables.Tables["InsuranceList"].Rows[i]["PriceListGUID"].ToString() == this._recTextForm.RecTextUI._selectedInsuranceListGUID)
                    {

                        insuranceSystem = OPUS.General.Functions.NotDBNullInt(this._recTextData.RecordTextTables.Tables["InsuranceList"].Rows[i]["InsuranceSystem"]);
                        break;
                    }
                }
            }

            // This runs on refresh calls too, so the insurance-type drop-down always follows the
            // currently selected insurance list.
            ConfigureInsuranceTypeDropDown(insuranceSystem);

            #endregion
            if (refresh)
                return;

            // The second argument is the descending flag, so false sorts InsuranceCode ascending.
            this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].SortedColumns.Add(this._recTextForm.InsuranceDropDown.DisplayLayout.Bands[0].Columns["InsuranceCode"], false);
        }
        /// <summary>
        /// ConfigureInsurance2 follows the same binding pattern against the Insurance2 table but
        /// takes no refresh flag, so it adds the InsuranceCode sort on every call.
        /// </summary>
        public void ConfigureInsurance2()
        {
            // The data source is assigned before any column lookups, because those columns come
            // from the Insurance2 table.
            this._recTextForm.Insurance2DropDown.DataSource = this._recTextData.RecordTextTables.Tables["Insurance2"];
            this._recTextForm.Insurance2DropDown.ValueMember = "InsuranceGUID";
            this._recTextForm.Insurance2DropDown.DisplayMember = "InsuranceCode";

            this._recTextForm.Insurance2DropDown.DisplayLayout.Bands[0].Columns["InsuranceGUID"].Hidden = true;
            this._recTextForm.Insurance2DropDown.DisplayLayout.Bands[0].Columns["TS_Insurance"].Hidden = true;
            this._recTextForm.Insurance2DropDown.DisplayLayout.Bands[0].Columns["InsuranceGUID"].Hidden = true;
            this._recTextForm.Insurance2DropDown.DisplayLayout.Bands[0].Columns["Active"].Hidden = true;

            this._recTextForm.Insurance2DropDown.DisplayLayout.Bands[0].Columns["InsuranceCode"].Width = 50;
            this._recTextForm.Insurance2DropDown.DisplayLayout.Bands[0].Columns["InsuranceCode"].Header.VisiblePosition = 0;
            this._recTextForm.Insurance2DropDown.DisplayLayout.Bands[0].Columns["InsuranceCode"].CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center;
            this._recTextForm.Insurance2DropDown.DisplayLayout.Bands[0].Columns["InsuranceCode"].SortComparer = new NumericTextComparer();

            this._recTextForm.Insurance2DropDown.DisplayLayout.Bands[0].Columns["Description"].Header.Caption = OPUS.UI.Main.Properties.Resources.frmRecordTexts_InsuranceDescriptionHeader;
            this._recTextForm.Insurance2DropDown.DisplayLayout.Bands[0].Columns["InsuranceCode"].Header.Caption = OPUS.UI.Main.Properties.Resources.frmRecordTexts_InsuranceCodeHeader;

            // Only QUADERA changes this layout: it hides Description, shows InsuranceName in its
            // place, and relabels Rate1 and Rate2 with the reference-price captions.
            if (OPUS.Global.OpusGlobal.Instance().App.Build == OPUS.Main.OpusBuild.QUADERA)
            {
                this._recTextForm.Insurance2DropDown.DisplayLayout.Bands[0].Columns["Description"].Hidden = true;
                this._recTextForm.Insurance2DropDown.DisplayLayout.Bands[0].Columns["InsuranceName"].Width = 400;
                this._recTextForm.Insurance2DropDown.DisplayLayout.Bands[0].Columns["InsuranceCode"].Width = 100;
                this._recTextForm.Insurance2DropDown.DisplayLayout.Bands[0].Columns["Insurancename"].Header.Caption = OPUS.UI.Main.Properties.Resources.frmRecordTexts_InsuranceDescriptionHeader;
                this._recTextForm.Insurance2DropDown.DisplayLayout.Bands[0].Columns["Rate1"].Header.Caption = OPUS.UI.Main.Properties.Resources.frmRecordTexts_Col_RefPrice;
                this._recTextForm.Insurance2DropDown.DisplayLayout.Bands[0].Columns["Rate2"].Header.Caption = OPUS.UI.Main.Properties.Resources.frmRecordTexts_Col_RefPriceSpecialist;
            }

            // The grid's Insurance2_GUID column edits through this drop-down, storing
            // InsuranceGUID values and showing InsuranceCode.
            this._recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["Insurance2_GUID"].ValueList = this._recTextForm.Insurance2DropDown;

            // Adds an ascending sort on InsuranceCode, ordered by the NumericTextComparer assigned
            // above.
            this._recTextForm.Insurance2DropDown.DisplayLayout.Bands[0].SortedColumns.Add(this._recTextForm.Insurance2DropDown.DisplayLayout.Bands[0].Columns["InsuranceCode"], false);
        }
        /// <summary>
        /// ConfigureInsurance3 binds to the same Insurance2 table as ConfigureInsurance2, so both
        /// drop-downs list the same rows. For QUADERA it differs only by hiding Rate2 instead of
        /// captioning it.
        /// </summary>
        public void ConfigureInsurance3()
        {
            // The data source must be set first so that the Insurance2 columns exist for the
            // layout settings below.
            this._recTextForm.Insurance3DropDown.DataSource = this._recTextData.RecordTextTables.Tables["Insurance2"];
            this._recTextForm.Insurance3DropDown.ValueMember = "InsuranceGUID";
            this._recTextForm.Insurance3DropDown.DisplayMember = "InsuranceCode";

            this._recTextForm.Insurance3DropDown.DisplayLayout.Bands[0].Columns["InsuranceGUID"].Hidden = true;
            this._recTextForm.Insurance3DropDown.DisplayLayout.Bands[0].Columns["TS_Insurance"].Hidden = true;
            this._recTextForm.Insurance3DropDown.DisplayLayout.Bands[0].Columns["InsuranceGUID"].Hidden = true;
            this._recTextForm.Insurance3DropDown.DisplayLayout.Bands[0].Columns["Active"].Hidden = true;

            this._recTextForm.Insurance3DropDown.DisplayLayout.Bands[0].Columns["InsuranceCode"].Width = 50;
            this._recTextForm.Insurance3DropDown.DisplayLayout.Bands[0].Columns["InsuranceCode"].Header.VisiblePosition = 0;
            this._recTextForm.Insurance3DropDown.DisplayLayout.Bands[0].Columns["InsuranceCode"].CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center;
            this._recTextForm.Insurance3DropDown.DisplayLayout.Bands[0].Columns["InsuranceCode"].SortComparer = new NumericTextComparer();

            this._recTextForm.Insurance3DropDown.DisplayLayout.Bands[0].Columns["Description"].Header.Caption = OPUS.UI.Main.Properties.Resources.frmRecordTexts_InsuranceDescriptionHeader;
            this._recTextForm.Insurance3DropDown.DisplayLayout.Bands[0].Columns["InsuranceCode"].Header.Caption = OPUS.UI.Main.Properties.Resources.frmRecordTexts_InsuranceCodeHeader;

            // Apart from this QUADERA branch, the layout is the same as in ConfigureInsurance2.
            if (OPUS.Global.OpusGlobal.Instance().App.Build == OPUS.Main.OpusBuild.QUADERA)
            {
                this._recTextForm.Insurance3DropDown.DisplayLayout.Bands[0].Columns["Description"].Hidden = true;
                this._recTextForm.Insurance3DropDown.DisplayLayout.Bands[0].Columns["InsuranceName"].Width = 400;
                this._recTextForm.Insurance3DropDown.DisplayLayout.Bands[0].Columns["InsuranceCode"].Width = 100;
                this._recTextForm.Insurance3DropDown.DisplayLayout.Bands[0].Columns["Insurancename"].Header.Caption = OPUS.UI.Main.Properties.Resources.frmRecordTexts_InsuranceDescriptionHeader;
                this._recTextForm.Insurance3DropDown.DisplayLayout.Bands[0].Columns["Rate1"].Header.Caption = OPUS.UI.Main.Properties.Resources.frmRecordTexts_Col_RefPrice;
                this._recTextForm.Insurance3DropDown.DisplayLayout.Bands[0].Columns["Rate2"].Hidden = true;
            }

            // The grid's Insurance3_GUID column edits through this drop-down, storing
            // InsuranceGUID values and showing InsuranceCode.
            this._recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["Insurance3_GUID"].ValueList = this._recTextForm.Insurance3DropDown;

            // Adds an ascending sort on InsuranceCode. Like ConfigureInsurance2, this method has
            // no refresh guard around the sort.
            this._recTextForm.Insurance3DropDown.DisplayLayout.Bands[0].SortedColumns.Add(this._recTextForm.Insurance3DropDown.DisplayLayout.Bands[0].Columns["InsuranceCode"], false);
        }
        #endregion

        #region Diagnosis
        /// <summary>
        /// ConfigureDiagnosis feeds the diagnosis drop-down through a DataView over the
        /// SeReferencePriceList table rather than the table itself, so rows can be filtered without
        /// changing the table.
        /// </summary>
        public void ConfigureDiagnosis()
        {
            DataView dataView = new DataView(this._recTextData.RecordTextTables.Tables["SeReferencePriceList"]);
            // The starting filter lists only rows whose DiagnosisCode equals -1. The underlying
            // table keeps all its rows, and any other filter set later on this view changes which
            // rows the list offers.
            dataView.RowFilter = "DiagnosisCode = -1";
            this._recTextForm.DiagnosisCodeDropDown.DataSource = dataView;
            this._recTextForm.DiagnosisCodeDropDown.ValueMember = "DiagnosisCode";
            // Value and display member are both DiagnosisCode, so the grid cell both stores and
            // shows the code itself rather than a GUID.
            this._recTextForm.DiagnosisCodeDropDown.DisplayMember = "DiagnosisCode";
            // The key, treatment and price-list link columns are hidden, leaving the code and name
            // visible for every build.
            this._recTextForm.DiagnosisCodeDropDown.DisplayLayout.Bands[0].Columns["SeReferencePriceListGUID"].Hidden = true;
            this._recTextForm.DiagnosisCodeDropDown.DisplayLayout.Bands[0].Columns["TreatmentCode"].Hidden = true;
            this._recTextForm.DiagnosisCodeDropDown.DisplayLayout.Bands[0].Columns["PriceList_GUID"].Hidden = true;
            this._recTextForm.DiagnosisCodeDropDown.DisplayLayout.Bands[0].Columns["DiagnosisCode"].Width = 80;
            this._recTextForm.DiagnosisCodeDropDown.DisplayLayout.Bands[0].Columns["DiagnosisCode"].Header.VisiblePosition = 0;
            this._recTextForm.DiagnosisCodeDropDown.DisplayLayout.Bands[0].Columns["DiagnosisCode"].CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center;
            // The code column gets a NumericTextComparer, which the ascending sort added at the
            // end of the method uses.
            this._recTextForm.DiagnosisCodeDropDown.DisplayLayout.Bands[0].Columns["DiagnosisCode"].SortComparer = new NumericTextComparer();
            this._recTextForm.DiagnosisCodeDropDown.DisplayLayout.Bands[0].Columns["DiagnosisName"].Width = 400;
            this._recTextForm.DiagnosisCodeDropDown.DisplayLayout.Bands[0].Columns["DiagnosisName"].Header.VisiblePosition = 1;
            this._recTextForm.DiagnosisCodeDropDown.DisplayLayout.Bands[0].Columns["DiagnosisCode"].Header.Caption = OPUS.UI.Main.Properties.Resources.frmRecordTexts_Col_DiagnosisCode;
            this._recTextForm.DiagnosisCodeDropDown.DisplayLayout.Bands[0].Columns["DiagnosisName"].Header.Caption = OPUS.UI.Main.Properties.Resources.frmRecordTexts_InsuranceDescriptionHeader;

            // The QUADERA build only relabels the AlternateTreatment column. Every other build
            // leaves that column with its default header.
            if (OPUS.Global.OpusGlobal.Instance().App.Build == OPUS.Main.OpusBuild.QUADERA)
            {

                this._recTextForm.DiagnosisCodeDropDown.DisplayLayout.Bands[0].Columns["AlternateTreatment"].Header.Caption = OPUS.UI.Main.Properties.Resources.frmRecordTexts_Col_Insuranceid3;
            }

            // The grid's DiagnosisCode column edits through this drop-down, restricted to the rows
            // the view's filter currently lets through.
            this._recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["DiagnosisCode"].ValueList = this._recTextForm.DiagnosisCodeDropDown;
            // Adds an ascending sort on DiagnosisCode. This method also adds the sort on every
            // call, with no refresh guard.
            this._recTextForm.DiagnosisCodeDropDown.DisplayLayout.Bands[0].SortedColumns.Add(this._recTextForm.DiagnosisCodeDropDown.DisplayLayout.Bands[0].Columns["DiagnosisCode"], false);
        }
        #endregion
    }
}
