/*
 * Binds the ID and GUID columns of the record text grid to Infragistics drop-downs, so the grid
 * stores keys but shows readable names. Each Configure method does the same steps: it sets a
 * drop-down's DataSource from a table in _recTextData.RecordTextTables, sets its value and display
 * members, hides its key columns, and sets it as the ValueList of the matching grid column. Top
 * filling, bonding and etch can be narrowed to the active row's TreatmentCode_ID when
 * useLinerFilters is set. The price drop-down also gets a SurfaceView column, which
 * PriceDropDown_InitializeRow fills row by row. The column lookups by name depend on the
 * DataSource set earlier in the same method, so that order must stay.
 */
namespace OPUS.UI.Main
{
    using System;
    using System.Data;
    using System.Windows.Forms;

    using Infragistics.Win;
    using Infragistics.Win.UltraWinEditors;
    using Infragistics.Win.UltraWinGrid;

    using OPUS.BusinessLogic;

    using OPUS.UI.Components;
    using OPUS.UI.General;

    /// <summary>
    /// The grid handler
    /// </summary>
    public partial class GridHandler
    {
        /// <summary>
        /// This function configures the drop down list for the Top Filling
        /// </summary>
        /// <remarks> </remarks>
        public void ConfigureTopFilling()
        {
            // An empty filter leaves the DataView unfiltered, so every top filling row is offered.
            string filter = "";

            // With liner filters on, there must be an active row in the record text grid. Its
            // TreatmentCode_ID is joined straight into the filter text, so a value of 5 gives
            // "TreatmentCode_ID = 5".
            if (this.useLinerFilters)
            {
                filter = "TreatmentCode_ID = " + this._recTextForm.RecordTextGrid.UltraGrid.ActiveRow.Cells["TreatmentCode_ID"].Value;
            }
            else
            {
                filter = "";
            }

            // A new DataView is built on each call, so this filter only narrows this drop-down and
            // leaves the shared TopFilling table and its default view alone.
            DataView dataView = new DataView(this._recTextData.RecordTextTables.Tables["TopFilling"]);
            dataView.RowFilter = filter;

            this._recTextForm.TopFillingDropDown.DataSource = dataView;
            this._recTextForm.TopFillingDropDown.ValueMember = "TopFillingGUID";
            this._recTextForm.TopFillingDropDown.DisplayMember = "TopFillingName";
            
            // The key columns are hidden after binding because the band's columns come from the
            // bound table's schema; a column name the table lacks makes this lookup throw.
            this._recTextForm.TopFillingDropDown.DisplayLayout.Bands[0].Columns["TopFillingGUID"].Hidden = true;
            this._recTextForm.TopFillingDropDown.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].Hidden = true;
            
            // Once this ValueList is set, each TopFilling_GUID cell in the grid is shown as the
            // TopFillingName of the drop-down row whose TopFillingGUID matches.
            this._recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["TopFilling_GUID"].ValueList = this._recTextForm.TopFillingDropDown;
            _recTextForm.TopFillingDropDown.DisplayLayout.Bands[0].Columns["TopFillingName"].Header.Caption = OPUS.UI.Main.Properties.Resources.frmRecordTexts_TopFillingNameHeader;
            // Widens the visible name column to 200 so longer names are not cut off in the list.
            this._recTextForm.TopFillingDropDown.DisplayLayout.Bands[0].Columns["TopFillingName"].Width = 200;
        }

        /// <summary>
        /// This function configures the drop down list for the Bonding
        /// </summary>
        /// <remarks> </remarks>
        public void ConfigureBonding()
        {
            // Follows the same steps as ConfigureTopFilling, using the Bonding table and the
            // grid's Bonding_GUID column.
            string filter = "";

            // Needs an active grid row when liner filters are on; its TreatmentCode_ID limits the
            // offered bonding rows to that treatment code.
            if (this.useLinerFilters)
            {
                filter = "TreatmentCode_ID = " + this._recTextForm.RecordTextGrid.UltraGrid.ActiveRow.Cells["TreatmentCode_ID"].Value;
            }
            else
            {
                filter = "";
            }

            // A fresh DataView per call keeps the filter private to the bonding drop-down.
            DataView dataView = new DataView(this._recTextData.RecordTextTables.Tables["Bonding"]);
            dataView.RowFilter = filter;

            this._recTextForm.BondingDropDown.DataSource = dataView;
            
            this._recTextForm.BondingDropDown.ValueMember = "BondingGUID";
            this._recTextForm.BondingDropDown.DisplayMember = "BondingName";

            this._recTextForm.BondingDropDown.DisplayLayout.Bands[0].Columns["BondingGUID"].Hidden = true;
            this._recTextForm.BondingDropDown.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].Hidden = true;

            // Grid cells in Bonding_GUID now show BondingName and store BondingGUID through this
            // drop-down.
            this._recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["Bonding_GUID"].ValueList = this._recTextForm.BondingDropDown;
            _recTextForm.BondingDropDown.DisplayLayout.Bands[0].Columns["BondingName"].Header.Caption = OPUS.UI.Main.Properties.Resources.frmRecordTexts_BondingNameHeader;
            this._recTextForm.BondingDropDown.DisplayLayout.Bands[0].Columns["BondingName"].Width = 200;
        }

        /// <summary>
        /// This function configures the drop down list for the etch
        /// </summary>
        /// <remarks> </remarks>
        public void ConfigureEtch()
        {
            // Follows the same steps as the other filtered drop-downs, using the Etch table and
            // the grid's Etch_GUID column.
            string filter = "";

            // As above, an active grid row is required when useLinerFilters is true, and its
            // TreatmentCode_ID becomes the filter value.
            if (this.useLinerFilters)
            {
                filter = "TreatmentCode_ID = " + this._recTextForm.RecordTextGrid.UltraGrid.ActiveRow.Cells["TreatmentCode_ID"].Value;
            }
            else
            {
                filter = "";
            }

            // Each call makes its own DataView, so the etch filter never changes what other views
            // of the Etch table show.
            DataView dataView = new DataView(this._recTextData.RecordTextTables.Tables["Etch"]);
            dataView.RowFilter = filter;

            this._recTextForm.EtchDropDown.DataSource = dataView;

            this._recTextForm.EtchDropDown.ValueMember = "EtchGUID";
            this._recTextForm.EtchDropDown.DisplayMember = "EtchName";

            this._recTextForm.EtchDropDown.DisplayLayout.Bands[0].Columns["EtchGUID"].Hidden = true;
            this._recTextForm.EtchDropDown.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].Hidden = true;

            // Binds the grid's Etch_GUID column, so stored etch GUIDs show as EtchName.
            this._recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["Etch_GUID"].ValueList = this._recTextForm.EtchDropDown;
            _recTextForm.EtchDropDown.DisplayLayout.Bands[0].Columns["EtchName"].Header.Caption = OPUS.UI.Main.Properties.Resources.frmRecordTexts_EtchlNameHeader;
            this._recTextForm.EtchDropDown.DisplayLayout.Bands[0].Columns["EtchName"].Width = 200;
        }

        /// <summary>
        /// This function configures the drop down list for the colors
        /// </summary>
        /// <remarks> </remarks>
        public void ConfigureColor()
        {

            // The table is bound directly, with no DataView or filter, so every treatment colour
            // is offered whatever the active row is.
            this._recTextForm.ColorDropDown.DataSource = this._recTextData.RecordTextTables.Tables["TreatmentColour"];
            this._recTextForm.ColorDropDown.ValueMember = "TreatmentColourID";
            this._recTextForm.ColorDropDown.DisplayMember = "ColourName";
            this._recTextForm.ColorDropDown.DisplayLayout.Bands[0].Columns["TreatmentColourID"].Hidden = true;

            // TreatmentColour_ID cells in the grid now show ColourName; no header caption or width
            // is set for this drop-down.
            this._recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["TreatmentColour_ID"].ValueList = this._recTextForm.ColorDropDown;


        }

        /// <summary>
        /// This function configures the drop down list for the measurements
        /// </summary>
        /// <remarks> </remarks>
        public void ConfigureMeasurement()
        {
            // Bound directly to the Measurement table with no filter, so every measurement is
            // listed.
            this._recTextForm.MeasurementDropDown.DataSource = this._recTextData.RecordTextTables.Tables["Measurement"];
            this._recTextForm.MeasurementDropDown.ValueMember = "MeasurementID";
            this._recTextForm.MeasurementDropDown.DisplayMember = "MeasurementName";
            this._recTextForm.MeasurementDropDown.DisplayLayout.Bands[0].Columns["MeasurementID"].Hidden = true;

            // Maps the grid's Measurement_ID values to MeasurementName via this drop-down before
            // its header and width are set.
            this._recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["Measurement_ID"].ValueList = this._recTextForm.MeasurementDropDown;
            _recTextForm.MeasurementDropDown.DisplayLayout.Bands[0].Columns["MeasurementName"].Header.Caption = OPUS.UI.Main.Properties.Resources.frmRecordTexts_MeasurementNameHeader;
            this._recTextForm.MeasurementDropDown.DisplayLayout.Bands[0].Columns["MeasurementName"].Width = 200;
        }

        /// <summary>
        /// This function configures the drop down list for the treatment list
        /// </summary>
        /// <remarks> </remarks>
        public bool ConfigureTreatmentList(bool refresh)
        {
            // Returns true on success and false after any exception, so callers learn of failure
            // only through the return value, not an exception.
            try
            {
                // With refresh set, only the record text tables are reloaded; the list's data
                // source and members are not touched on this path.
                if (refresh)
                {
                    this._recTextData.RefreshRecordTextTables();
                }
                else
                {
                    // The data source is set only when none is bound yet, so repeated calls with
                    // refresh false keep the existing binding.
                    if (this._recTextForm.TreatmentList.DataSource == null)
                    {
                        this._recTextForm.TreatmentList.DataSource = this._recTextData.RecordTextTables.Tables[""];
                    }

                    // The members are set again on every non-refresh call, whether the source was
                    // just bound or was already there.
                    this._recTextForm.TreatmentList.ValueMember = "TreatmentListGUID";
                    this._recTextForm.TreatmentList.DisplayMember = "ListName";
                }

                return true;
            }
            catch (Exception ex)
            {
                // Any exception is reported to the user with its message and turned into a false
                // result.
                UserMessage.ShowWarning("Exception: " + ex.Message);
                return false;
            }
        }

        /// <summary>
        /// Configures the price code.
        /// </summary>
        /// <param name="refresh">if set to <c>true</c> [refresh].</param>
        /// <returns><c>true</c> if the price code drop down was configured.</returns>
        public bool ConfigurePriceCode(bool refresh)
        { 
            // Unlike ConfigureTreatmentList, this method never returns false: it returns true or
            // rethrows after warning the user.
            try
            {
                // When refresh is false, the SurfaceView column is added and the row handler is
                // attached, so that path runs as the first setup; the source is then bound only if
                // none is set.
                if (!refresh)
                {
                    this._recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns.Add("SurfaceView");
                    this._recTextForm.PriceDropDown.InitializeRow += PriceDropDown_InitializeRow;

                    if (this._recTextForm.PriceDropDown.DataSource == null)
                    {
                        this._recTextForm.PriceDropDown.DataSource = this._recTextData.RecordTextTables.Tables["Price"]; 
                    }
                }
                else
                {
                     // When refresh is true, the Price table is bound again every time, replacing
                     // any current source.
                     this._recTextForm.PriceDropDown.DataSource = this._recTextData.RecordTextTables.Tables["Price"]; 
                }
                
                // Value and display member are both PriceCode, so a grid cell shows the same code
                // it stores.
                this._recTextForm.PriceDropDown.ValueMember = "PriceCode";
                this._recTextForm.PriceDropDown.DisplayMember = "PriceCode";

                // Hides the keys and the fields not meant for display; ValidSurfaces stays in the
                // data because the InitializeRow handler reads it to fill SurfaceView.
                this._recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["PriceGUID"].Hidden = true;
                this._recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["TS_Price"].Hidden = true;
                this._recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["Business_ID"].Hidden = true;
                this._recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["Enterprise_ID"].Hidden = true;
                this._recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["PriceGroup_ID"].Hidden = true;
                this._recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["ValidQuantities"].Hidden = true;
                this._recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].Hidden = true;
                this._recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["PriceName"].Hidden = true;
                this._recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["VAT_ID"].Hidden = true;
                this._recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["ValidSurfaces"].Hidden = true;

                ((Infragistics.Win.UltraWinGrid.HeaderBase)(this._recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["PriceCode"].Header)).VisiblePosition = 1;
                ((Infragistics.Win.UltraWinGrid.HeaderBase)(this._recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["Description"].Header)).VisiblePosition = 2;
                ((Infragistics.Win.UltraWinGrid.HeaderBase)(this._recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["Rate1"].Header)).VisiblePosition = 3;
                ((Infragistics.Win.UltraWinGrid.HeaderBase)(this._recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["Rate2"].Header)).VisiblePosition = 4;
                ((Infragistics.Win.UltraWinGrid.HeaderBase)(this._recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["Rate3"].Header)).VisiblePosition = 5;
                ((Infragistics.Win.UltraWinGrid.HeaderBase)(this._recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["Rate4"].Header)).VisiblePosition = 6;
                ((Infragistics.Win.UltraWinGrid.HeaderBase)(this._recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["VatName"].Header)).VisiblePosition = 7;
                ((Infragistics.Win.UltraWinGrid.HeaderBase)(this._recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["SurfaceView"].Header)).VisiblePosition = 8;
                ((Infragistics.Win.UltraWinGrid.HeaderBase)(this._recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["IsPerHour"].Header)).VisiblePosition = 9;

                // Column widths are in pixels: narrow for the four rates, VAT and the surface
                // view, and wide for the description.
                this._recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["Rate1"].Width = 60;
                this._recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["Rate2"].Width = 60;
                this._recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["Rate3"].Width = 60;
                this._recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["Rate4"].Width = 60;
                this._recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["VatName"].Width = 60;
                this._recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["PriceCode"].Width = 50;
                this._recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["Description"].Width = 200;
                this._recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["SurfaceView"].Width = 40;

                // Captions for the code, description and rate columns come from text held by the
                // form, while the others come from resources.
                _recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["Description"].Header.Caption = this._recTextForm.COL_Description;
                _recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["PriceCode"].Header.Caption = this._recTextForm.COL_Pricecode;
                _recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["Rate1"].Header.Caption = this._recTextForm.COL_Low;
                // Each rate column is right-aligned so its numbers line up in the list.
                this._recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["Rate1"].CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right;
                _recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["Rate2"].Header.Caption = this._recTextForm.COL_Medium;
                this._recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["Rate2"].CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right;
                _recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["Rate3"].Header.Caption = this._recTextForm.COL_High;
                this._recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["Rate3"].CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right;
                _recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["Rate4"].Header.Caption = this._recTextForm.COL_Own;
                this._recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["Rate4"].CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right;
                _recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["IsPerHour"].Header.Caption = OPUS.UI.Main.Properties.Resources.frmRecordTexts_Col_Isperhour;
                _recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["SurfaceView"].Header.Caption = OPUS.UI.Main.Properties.Resources.frmRecordTexts_Col_Surfaces;
                _recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["VatName"].Header.Caption = OPUS.UI.Main.Properties.Resources.frmRecordTexts_Col_Vat;

                // PriceCode sorts with NumericTextComparer and not with the default comparer.
                this._recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["PriceCode"].SortComparer = new NumericTextComparer();
                // Links the grid's PriceCode column to this drop-down for choosing and showing
                // codes.
                this._recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["PriceCode"].ValueList = this._recTextForm.PriceDropDown;
                // The false argument sorts PriceCode ascending, so the list opens in code order.
                this._recTextForm.PriceDropDown.DisplayLayout.Bands[0].SortedColumns.Add(this._recTextForm.PriceDropDown.DisplayLayout.Bands[0].Columns["PriceCode"], false);
                return true;
            }
            catch (Exception e  )
            {
                // On failure the user sees the no-price warning, and the data source is cleared
                // and the control refreshed so no rows from a partial setup stay visible before
                // the exception is rethrown.
                UserMessage.ShowWarning(OPUS.UI.Main.Properties.Resources.frmRecordTexts_NoPrice);
                this._recTextForm.PriceDropDown.DataSource = null;
                this._recTextForm.PriceDropDown.Refresh();
                throw e;
            }
        }

        /// <summary>
        /// Handles the InitializeRow event of the PriceDropDown control.
        /// </summary>
        /// <param name="sender">The source of the event.</param>
        /// <param name="e">The <see cref="Infragistics.Win.UltraWinGrid.InitializeRowEventArgs"/> instance containing the event data.</param>
        void PriceDropDown_InitializeRow(object sender, Infragistics.Win.UltraWinGrid.InitializeRowEventArgs e)
        {
            // Runs as each price row is initialized. ValidSurfaces must hold an integer, because
            // its text is parsed with Int32.Parse and cast to SurfacePickerTypes; a null or
            // non-numeric value makes this throw.
            SurfacePickerTypes selectedSurface = (SurfacePickerTypes)Int32.Parse(e.Row.Cells["ValidSurfaces"].Value.ToString());

            // The surface value goes by ref to GetNewSurfaceViewValue, and its result becomes the
            // text of the SurfaceView column for this row.
            e.Row.Cells["SurfaceView"].Value = GetNewSurfaceViewValue(ref selectedSurface);
        }

        /// <summary>
        /// This function configures the treatment providers drop down list.
        /// </summary>
        public void ConfigureProvider()
        {
            // No drop-down is bound here; the provider column Employee_ID is only hidden in the
            // grid.
            this._recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["Employee_ID"].Hidden = true;
        }

        /// <summary>
        /// This function configures the drop down list for the codes
        /// </summary>
        /// <remarks> </remarks>
        public void ConfigureCode()
        {

            // Bound directly to the Code table, so every code is offered with no filter.
            this._recTextForm.CodeDropDown.DataSource = this._recTextData.RecordTextTables.Tables["Code"];
            this._recTextForm.CodeDropDown.ValueMember = "CodeID";
            this._recTextForm.CodeDropDown.DisplayMember = "CodeName";

            // Here the ValueList is set before CodeID is hidden; the two steps do not depend on
            // each other, so their order does not matter.
            this._recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["Code_ID"].ValueList = this._recTextForm.CodeDropDown;
            this._recTextForm.CodeDropDown.DisplayLayout.Bands[0].Columns["CodeID"].Hidden = true;
        }

        /// <summary>
        /// This function configures the drop down list for the VAT
        /// </summary>
        /// <remarks> </remarks>
        public void ConfigureVat()
        {
            // The VAT table is bound directly, and each VatID maps to its VatName.
            this._recTextForm.VatDropDown.DataSource = this._recTextData.RecordTextTables.Tables["VAT"];
            this._recTextForm.VatDropDown.ValueMember = "VatID";
            this._recTextForm.VatDropDown.DisplayMember = "VatName";

            this._recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["Vat_ID"].ValueList = this._recTextForm.VatDropDown;
            // The Vat_ID column is shown only when the UI's _showVAT flag is true; the ValueList
            // is still set, so VAT values keep their names if the column is shown later.
            this._recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["Vat_ID"].Hidden = !this._recTextForm.RecTextUI._showVAT;
        }
    }
}
