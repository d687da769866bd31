/*
 * Sets up band 0 of the record text grid when its layout is initialized, and tells whether the
 * active row is linked to the row below it by a shared Parent_GUID. HandleInitializeLayout first
 * adds unbound columns (Macro, EventsView, DenTool, EventsValue, ValidSurfacesView), then sets
 * captions from the form's COL_ strings, screen order, editing rules, styles, alignment and widths
 * for the bound columns. Finding EventsView or DenTool already in the band marks this setup as
 * done and stops a second pass. IsRowBelowConnected returns its answer and also sets the
 * lastConnectedRow field as a side effect, and the two can differ.
 */
using System;
using System.Drawing;
using Infragistics.Win.UltraWinGrid;
using Infragistics.Win;

using OPUS.UI.Components;

namespace OPUS.UI.Main
{
    public partial class GridHandler
    {
        // Usage: handle's MouseMove events of a combobox/celllist that displays at dropdown
        // If this procedure returns true row below row have same Parent_GUID (from where
        // dropdown is working for) and is linked with connections. in this situation
        // buttondisplayer must not be enabled
        public bool IsRowBelowConnected()
        {
            // Reset first so that every return path leaves the flag false unless a branch below
            // sets it. The flag ends up true only when the active row has a non-empty Parent_GUID
            // and the row below does not carry the same one.
            lastConnectedRow = false;
            string thisParentGuid = null;
            try
            {
                // If this read throws (no active row, or a null value whose ToString fails), the
                // catch runs while thisParentGuid is still null, so the flag stays false. A DBNull
                // value becomes an empty string and is handled by the next line.
                thisParentGuid = ((RecordTextGrid.UltraGrid).ActiveRow.Cells["Parent_GUID"].Value).ToString(); 
                // A row with no parent is never treated as linked, so both the result and the flag
                // stay false.
                if (thisParentGuid.Equals("")) return false;
                // Index + 1 is the next row in the grid's root Rows collection. If this lookup or
                // the ToString throws, for instance when there is no row below, the catch below
                // decides the flag.
                string belowParentGuid = ((RecordTextGrid.UltraGrid).Rows[(RecordTextGrid.UltraGrid).ActiveRow.Index + 1].Cells["Parent_GUID"].Value).ToString();
                // Example: the active row and the row below both hold "A", so they are linked.
                // True is returned and lastConnectedRow stays false.
                if (thisParentGuid.Equals(belowParentGuid)) return true;
                // Reached when the row below has a different parent, e.g. "A" above "B". The
                // active row is then the last of its linked group: the flag records this while the
                // method still returns false.
                lastConnectedRow = true;
            }
            catch (Exception)
            {
                // The active row's GUID was read but the row below could not be. This is treated
                // like the differing-GUID case, so the active row counts as the last of its group.
                if (!string.IsNullOrEmpty(thisParentGuid)) lastConnectedRow = true; 
                return false;
            }
            return false;
        }

        /// <summary>
        /// Configures band 0 of the layout passed in the event. Columns are looked up by key, so
        /// every bound column named below has to be present in the band's data.
        /// </summary>
        public void HandleInitializeLayout(InitializeLayoutEventArgs e)
        {
            // EventsView and DenTool are added further down by this method itself. Finding either
            // one means the layout was already set up, and returning here keeps the columns and
            // named appearances from being added a second time.
            if (e.Layout.Bands[0].Columns.Exists("EventsView"))
            {
                return;
            }
            else if (e.Layout.Bands[0].Columns.Exists("DenTool"))
            {
                return;
            }

            // Unbound button column pinned at position 0, 20 wide with caption M. Its button is
            // drawn in every cell, not only the active one.
            e.Layout.Bands[0].Columns.Add("Macro");
            e.Layout.Bands[0].Columns["Macro"].Style = ColumnStyle.Button;
            e.Layout.Bands[0].Columns["Macro"].ButtonDisplayStyle = ButtonDisplayStyle.Always;
            e.Layout.Bands[0].Columns["Macro"].Header.VisiblePosition = 0;
            e.Layout.Bands[0].Columns["Macro"].Width = 20;
            e.Layout.Bands[0].Columns["Macro"].Header.Caption = "M";
            // filter
            e.Layout.Bands[0].Columns["Macro"].FilterClearButtonVisible = DefaultableBoolean.False;
            e.Layout.Bands[0].Columns["Macro"].FilterOperatorDropDownItems = FilterOperatorDropDownItems.Default;
            // With AllowRowFiltering off, the Macro column takes no part in row filtering, which
            // is why its filter clear button is hidden above.
            e.Layout.Bands[0].Columns["Macro"].AllowRowFiltering = DefaultableBoolean.False;
            // The second argument of Add is the header caption. These three unbound columns get
            // their positions and visibility further down, and EventsView and DenTool also act as
            // the marker checked at the top.
            e.Layout.Bands[0].Columns.Add("EventsView", "Events");
            e.Layout.Bands[0].Columns.Add("DenTool", "DenTool");
            e.Layout.Bands[0].Columns.Add("EventsValue", "Templates");

            // Users cannot drag or swap columns, so the VisiblePosition values set below fix the
            // order on screen.
            e.Layout.Bands[0].Layout.Override.AllowColSwapping = AllowColSwapping.NotAllowed;
            e.Layout.Bands[0].Layout.Override.AllowColMoving = AllowColMoving.NotAllowed;

            // Rate, VAT and per-hour cells can be activated but not edited here.
            e.Layout.Bands[0].Columns["Rate1"].CellActivation = Activation.NoEdit;
            e.Layout.Bands[0].Columns["Rate2"].CellActivation = Activation.NoEdit;
            e.Layout.Bands[0].Columns["Rate3"].CellActivation = Activation.NoEdit;
            e.Layout.Bands[0].Columns["Rate4"].CellActivation = Activation.NoEdit;
            e.Layout.Bands[0].Columns["Vat_ID"].CellActivation = Activation.NoEdit;
            e.Layout.Bands[0].Columns["IsPerHour"].CellActivation = Activation.NoEdit;
            // Keeps cell text black where cells are drawn in their disabled state, instead of the
            // greyed default.
            e.Layout.Bands[0].Override.CellAppearance.ForeColorDisabled = Color.Black;

            // Tab skips the group column; ValidSurfacesView gets the same TabStop setting further
            // down.
            e.Layout.Bands[0].Columns["TreatmentCode_ID"].TabStop = false;

            // add appearences
            e.Layout.Appearances.Add("GreyAppearance");
            // Named appearances are stored in the layout's Appearances collection and fetched by
            // key. In this method only GreyAppearance is applied to a column.
            e.Layout.Appearances["GreyAppearance"].BackColor = Color.LightGray;
            Infragistics.Win.Appearance app5 = e.Layout.Appearances["GreyAppearance"];

            e.Layout.Appearances.Add("CyanAppearance");
            e.Layout.Appearances["CyanAppearance"].BackColor = Color.Cyan;
            Infragistics.Win.Appearance app6 = e.Layout.Appearances["CyanAppearance"];

            e.Layout.Appearances.Add("AquaAppearance");
            e.Layout.Appearances["AquaAppearance"].BackColor = Color.MediumAquamarine;
            Infragistics.Win.Appearance app7 = e.Layout.Appearances["AquaAppearance"];

            e.Layout.Appearances.Add("KhakiAppearance");
            e.Layout.Appearances["KhakiAppearance"].BackColor = Color.Khaki;
            Infragistics.Win.Appearance app8 = e.Layout.Appearances["KhakiAppearance"];

            e.Layout.Appearances.Add("SalmonAppearance");
            e.Layout.Appearances["SalmonAppearance"].BackColor = Color.Salmon;
            Infragistics.Win.Appearance app9 = e.Layout.Appearances["SalmonAppearance"];


            // The group column is read-only, sits second from the left, and takes its caption from
            // the form.
            e.Layout.Bands[0].Columns["TreatmentCode_ID"].CellActivation = Activation.NoEdit;
            e.Layout.Bands[0].Columns["TreatmentCode_ID"].Header.VisiblePosition = 1;
            e.Layout.Bands[0].Columns["TreatmentCode_ID"].Header.Caption = _recTextForm.COL_Group;
            // Both BackColor and BackColorDisabled are set, so the group cells stay light grey
            // whether or not they are drawn as disabled.
            if (useColor)
            {
                e.Layout.Bands[0].Columns["TreatmentCode_ID"].CellAppearance.BackColor = Color.LightGray;
                e.Layout.Bands[0].Columns["TreatmentCode_ID"].CellAppearance.BackColorDisabled = Color.LightGray;
            }

            e.Layout.Bands[0].Columns["ICD10CODE"].Header.VisiblePosition = 2;
            e.Layout.Bands[0].Columns["ICD10CODE"].Width = 40;
            e.Layout.Bands[0].Columns["ICD10CODE"].Header.Caption = "ICD10";
            // Activation.ActivateOnly combined with the EditButton style shows the code but keeps it
            // from being typed into, so any change to it has to come through the button.
            e.Layout.Bands[0].Columns["ICD10CODE"].CellActivation = Activation.ActivateOnly;
            // ICD10CODE uses the EditButton style, so every change to it goes through the button.
            e.Layout.Bands[0].Columns["ICD10CODE"].Style = ColumnStyle.EditButton;
            e.Layout.Bands[0].Columns["Text"].Header.VisiblePosition = 3;
            if (useColor)
                e.Layout.Bands[0].Columns["Text"].CellAppearance = e.Layout.Appearances["GreyAppearance"];
            e.Layout.Bands[0].Columns["Text"].Width = 200;
            // Text cells wrap onto several lines, and their editor may grow while the user types,
            // with a scrollbar at the side. Auto-sizing measures only the rows currently visible,
            // and text that still does not fit ends in an ellipsis.
            e.Layout.Bands[0].Columns["Text"].AutoSizeEdit = DefaultableBoolean.True;
            e.Layout.Bands[0].Columns["Text"].CellMultiLine = DefaultableBoolean.True;
            e.Layout.Bands[0].Columns["Text"].VertScrollBar = true;//scrollbar next to textbox below
            e.Layout.Bands[0].Columns["Text"].AutoSizeMode = ColumnAutoSizeMode.VisibleRows;
            e.Layout.Bands[0].Columns["Text"].CellAppearance.TextTrimming = TextTrimming.EllipsisCharacter;

            e.Layout.Bands[0].Columns["InternalCode"].Header.VisiblePosition = 4;
            e.Layout.Bands[0].Columns["InternalCode"].Header.Caption = _recTextForm.COL_ProductID;
            if (useColor)
                e.Layout.Bands[0].Columns["InternalCode"].CellAppearance.BackColor = Color.LightGray;

            // SurfaceIndex is hidden. ValidSurfacesView is then added as an unbound string column
            // at position 5, 70 wide.
            e.Layout.Bands[0].Columns["SurfaceIndex"].Hidden = true;
            e.Layout.Bands[0].Columns.Add("ValidSurfacesView", _recTextForm.COL_Surfaces);
            e.Layout.Bands[0].Columns["ValidSurfacesView"].DataType = typeof(string);
            e.Layout.Bands[0].Columns["ValidSurfacesView"].Header.VisiblePosition = 5;
            e.Layout.Bands[0].Columns["ValidSurfacesView"].Width = 70;
            e.Layout.Bands[0].Columns["ValidSurfacesView"].Hidden = false;

            e.Layout.Bands[0].Columns["ValidSurfacesView"].TabStop = false;
            

            // These three settings go through the form's grid DisplayLayout rather than e.Layout.
            // They give ValidSurfacesView an edit button shown on every cell, with centred text.
            _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["ValidSurfacesView"].Style = ColumnStyle.EditButton;
            _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["ValidSurfacesView"].ButtonDisplayStyle = ButtonDisplayStyle.Always;
            _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["ValidSurfacesView"].CellAppearance.TextHAlign = HAlign.Center;
            // Unlike the other grey columns, this tint does not depend on useColor.
            e.Layout.Bands[0].Columns["ValidSurfacesView"].CellAppearance.BackColor = Color.LightGray;
            e.Layout.Bands[0].Columns["Bonding_GUID"].Header.Caption = _recTextForm.COL_Bonding;
            e.Layout.Bands[0].Columns["Etch_GUID"].Header.Caption = _recTextForm.COL_Etch;
            e.Layout.Bands[0].Columns["Cement_GUID"].Header.Caption = _recTextForm.COL_Cement;
            e.Layout.Bands[0].Columns["System_GUID"].Header.Caption = _recTextForm.COL_System;
            e.Layout.Bands[0].Columns["Irrigation_GUID"].Header.Caption = _recTextForm.COL_Irrigation;
            e.Layout.Bands[0].Columns["TopFilling_GUID"].Header.Caption = _recTextForm.COL_TopFilling;

            // Positions from 6 to 17 leave 9, 11 and 13 unused in this method.
            e.Layout.Bands[0].Columns["PrintOutText"].Header.VisiblePosition = 6;
            e.Layout.Bands[0].Columns["PrintOutText"].Header.Caption = _recTextForm.COL_Printouttext;
            e.Layout.Bands[0].Columns["Material_GUID"].Header.VisiblePosition = 7;
            e.Layout.Bands[0].Columns["Bonding_GUID"].Header.VisiblePosition = 8;
            e.Layout.Bands[0].Columns["Etch_GUID"].Header.VisiblePosition = 10;
            e.Layout.Bands[0].Columns["Liner_GUID"].Header.VisiblePosition = 12;
            e.Layout.Bands[0].Columns["Cement_GUID"].Header.VisiblePosition = 14;
            e.Layout.Bands[0].Columns["System_GUID"].Header.VisiblePosition = 15;
            e.Layout.Bands[0].Columns["Irrigation_GUID"].Header.VisiblePosition = 16;
            e.Layout.Bands[0].Columns["TopFilling_GUID"].Header.VisiblePosition = 17;
            e.Layout.Bands[0].Columns["Material_GUID"].Header.Caption = _recTextForm.COL_Material;
            

            // DropDownList cells accept only a value picked from the column's list, not typed
            // text.
            e.Layout.Bands[0].Columns["Material_GUID"].Style = ColumnStyle.DropDownList;
            e.Layout.Bands[0].Columns["Liner_GUID"].Style = ColumnStyle.DropDownList;
            e.Layout.Bands[0].Columns["Bonding_GUID"].Style = ColumnStyle.DropDownList;
            e.Layout.Bands[0].Columns["Etch_GUID"].Style = ColumnStyle.DropDownList;
            e.Layout.Bands[0].Columns["Cement_GUID"].Style = ColumnStyle.DropDownList;
            e.Layout.Bands[0].Columns["System_GUID"].Style = ColumnStyle.DropDownList;
            e.Layout.Bands[0].Columns["Irrigation_GUID"].Style = ColumnStyle.DropDownList;
            e.Layout.Bands[0].Columns["TopFilling_GUID"].Style = ColumnStyle.DropDownList;

            // Always draws the dropdown button in every cell of these columns, not just in the
            // active or hovered one.
            e.Layout.Bands[0].Columns["Bonding_GUID"].ButtonDisplayStyle = ButtonDisplayStyle.Always;
            e.Layout.Bands[0].Columns["Etch_GUID"].ButtonDisplayStyle = ButtonDisplayStyle.Always;
            e.Layout.Bands[0].Columns["Material_GUID"].ButtonDisplayStyle = ButtonDisplayStyle.Always;
            e.Layout.Bands[0].Columns["Liner_GUID"].ButtonDisplayStyle = ButtonDisplayStyle.Always;
            e.Layout.Bands[0].Columns["Cement_GUID"].ButtonDisplayStyle = ButtonDisplayStyle.Always;
            e.Layout.Bands[0].Columns["System_GUID"].ButtonDisplayStyle = ButtonDisplayStyle.Always;
            e.Layout.Bands[0].Columns["Irrigation_GUID"].ButtonDisplayStyle = ButtonDisplayStyle.Always;
            e.Layout.Bands[0].Columns["TopFilling_GUID"].ButtonDisplayStyle = ButtonDisplayStyle.Always;
            e.Layout.Bands[0].Columns["Liner_GUID"].Style = ColumnStyle.DropDownList;
            // Measurement_ID gets the same always-visible dropdown button and list-only style as
            // the material columns.
            e.Layout.Bands[0].Columns["Measurement_ID"].ButtonDisplayStyle = ButtonDisplayStyle.Always;
            e.Layout.Bands[0].Columns["Measurement_ID"].Style = ColumnStyle.DropDownList;
            e.Layout.Bands[0].Columns["Liner_GUID"].Header.Caption = _recTextForm.COL_Liner;
            e.Layout.Bands[0].Columns["TreatmentColour_ID"].Header.VisiblePosition = 18;
            e.Layout.Bands[0].Columns["TreatmentColour_ID"].Header.Caption = _recTextForm.COL_Color;

            e.Layout.Bands[0].Columns["TreatmentColour_ID"].Style = ColumnStyle.DropDownList;

            e.Layout.Bands[0].Columns["Amount"].Header.VisiblePosition = 19;
            e.Layout.Bands[0].Columns["Amount"].Header.Caption = _recTextForm.COL_Amount;
            e.Layout.Bands[0].Columns["Measurement_ID"].Header.VisiblePosition = 20;
            e.Layout.Bands[0].Columns["Measurement_ID"].Header.Caption = _recTextForm.COL_Measurement;
            e.Layout.Bands[0].Columns["Name"].Header.Caption = _recTextForm.COL_AppbookText;
            // 199 is far above every other position set here (the highest is 34), so the Name
            // column comes last.
            e.Layout.Bands[0].Columns["Name"].Header.VisiblePosition = 199;
            e.Layout.Bands[0].Columns["PriceCode"].Header.VisiblePosition = 21;
            e.Layout.Bands[0].Columns["PriceCode"].Header.Caption = _recTextForm.COL_Pricecode;
            e.Layout.Bands[0].Columns["PriceCode"].Style = ColumnStyle.DropDownList;
            e.Layout.Bands[0].Columns["PriceCode"].CellAppearance.TextHAlign = HAlign.Left;
      
            // The four rate columns, already read-only above, take positions 22 to 25 with centred
            // text and captions for low, medium, high and own.
            e.Layout.Bands[0].Columns["Rate1"].Header.VisiblePosition= 22;
            e.Layout.Bands[0].Columns["Rate1"].Header.Caption = _recTextForm.COL_Low;
            e.Layout.Bands[0].Columns["Rate1"].CellAppearance.TextHAlign = HAlign.Center;
           
            e.Layout.Bands[0].Columns["Rate2"].Header.VisiblePosition= 23;
            e.Layout.Bands[0].Columns["Rate2"].Header.Caption = _recTextForm.COL_Medium;
            e.Layout.Bands[0].Columns["Rate2"].CellAppearance.TextHAlign = HAlign.Center;

            e.Layout.Bands[0].Columns["Rate3"].Header.VisiblePosition = 24;
            e.Layout.Bands[0].Columns["Rate3"].Header.Caption =_recTextForm.COL_High;
            e.Layout.Bands[0].Columns["Rate3"].CellAppearance.TextHAlign = HAlign.Center;

            e.Layout.Bands[0].Columns["Rate4"].Header.VisiblePosition = 25;
            e.Layout.Bands[0].Columns["Rate4"].Header.Caption = _recTextForm.COL_Own;
            e.Layout.Bands[0].Columns["Rate4"].CellAppearance.TextHAlign = HAlign.Center;

            e.Layout.Bands[0].Columns["VAT_ID"].Header.VisiblePosition = 26;
            e.Layout.Bands[0].Columns["VAT_ID"].Header.Caption = _recTextForm.COL_Vat;

            e.Layout.Bands[0].Columns["IsPerHour"].Header.VisiblePosition = 27;
            e.Layout.Bands[0].Columns["IsPerHour"].Header.Caption = _recTextForm.COL_Isperhour;
            // New rows start with IsPerHour set to false rather than empty.
            e.Layout.Bands[0].Columns["IsPerHour"].DefaultCellValue = false;
            
            // EventsView gets an edit button at 28 and ListName one at 29. DenTool, also given 29,
            // is hidden and takes no visible slot.
            e.Layout.Bands[0].Columns["EventsView"].Header.VisiblePosition = 28;
            e.Layout.Bands[0].Columns["EventsView"].Header.Caption = _recTextForm.COL_Events;
            e.Layout.Bands[0].Columns["EventsView"].Style = ColumnStyle.EditButton;
            e.Layout.Bands[0].Columns["ListName"].Header.VisiblePosition = 29;            
            e.Layout.Bands[0].Columns["ListName"].Width = 50;
            e.Layout.Bands[0].Columns["ListName"].Header.Caption = _recTextForm.COL_TreartmentLists;
            e.Layout.Bands[0].Columns["ListName"].Style = ColumnStyle.EditButton;
            e.Layout.Bands[0].Columns["DenTool"].Header.VisiblePosition = 29;
            e.Layout.Bands[0].Columns["DenTool"].Hidden = true;
            e.Layout.Bands[0].Columns["InternalCode"].CellAppearance.TextHAlign = HAlign.Center;

            e.Layout.Bands[0].Columns["Insurance_GUID"].CellAppearance.TextHAlign = HAlign.Center;
            e.Layout.Bands[0].Columns["Insurance2_GUID"].CellAppearance.TextHAlign = HAlign.Center;
            e.Layout.Bands[0].Columns["Insurance3_GUID"].CellAppearance.TextHAlign = HAlign.Center;

            e.Layout.Bands[0].Columns["DiagnosisCode"].CellAppearance.TextHAlign = HAlign.Center;
    
            e.Layout.Bands[0].Columns["InsuranceType"].CellAppearance.TextHAlign = HAlign.Right;
            
            // EventsValue, captioned Templates below, and Employee_ID stay in the band but are
            // hidden.
            e.Layout.Bands[0].Columns["EventsValue"].Header.VisiblePosition = 30;
            e.Layout.Bands[0].Columns["EventsValue"].Hidden = true;

            e.Layout.Bands[0].Columns["Employee_ID"].Hidden = true;

            e.Layout.Bands[0].Columns["Duration"].Header.VisiblePosition = 31;
            e.Layout.Bands[0].Columns["Duration"].Header.Caption = _recTextForm.COL_Duration;

            e.Layout.Bands[0].Columns["Text"].Header.Caption = _recTextForm.COL_Text;

            // Insurance_GUID gets a caption and list style but no VisiblePosition in this method,
            // unlike Insurance2_GUID and Insurance3_GUID at 32 and 34.
            e.Layout.Bands[0].Columns["Insurance_GUID"].Header.Caption = _recTextForm.COL_Insuranceid;
            e.Layout.Bands[0].Columns["Insurance_GUID"].Style = ColumnStyle.DropDownList;

            e.Layout.Bands[0].Columns["Insurance2_GUID"].Style = ColumnStyle.DropDownList;
            e.Layout.Bands[0].Columns["Insurance2_GUID"].Header.Caption = _recTextForm.COL_Insuranceid2;
            e.Layout.Bands[0].Columns["Insurance2_GUID"].Header.VisiblePosition = 32;
            e.Layout.Bands[0].Columns["DiagnosisCode"].Style = ColumnStyle.DropDownList;
            e.Layout.Bands[0].Columns["DiagnosisCode"].Header.VisiblePosition = 33;
            e.Layout.Bands[0].Columns["Insurance3_GUID"].Style = ColumnStyle.DropDownList;
            e.Layout.Bands[0].Columns["Insurance3_GUID"].Header.Caption = _recTextForm.COL_Insuranceid3;
            e.Layout.Bands[0].Columns["Insurance3_GUID"].Header.VisiblePosition = 34;
            e.Layout.Bands[0].Columns["InsuranceType"].Header.Caption = _recTextForm.COL_Insurancetype;
            e.Layout.Bands[0].Columns["InsuranceType"].Style = ColumnStyle.DropDownList;

            e.Layout.Bands[0].Columns["EventsValue"].Header.Caption = _recTextForm.COL_Templates;

            e.Layout.Bands[0].Columns["UseInSchedular"].Header.Caption = _recTextForm.COL_Useinschedular;

            e.Layout.Bands[0].Columns["DiagnosisCode"].Header.Caption = _recTextForm.COL_DiagnosisCode;


            // Only in the Electron build are the three insurance columns and the diagnosis code
            // column set to width 80; other builds keep their widths.
            if (OPUS.Global.OpusGlobal.Instance().App.Build == OPUS.Main.OpusBuild.Electron)
            {
                e.Layout.Bands[0].Columns["Insurance_GUID"].Width = 80;
                e.Layout.Bands[0].Columns["Insurance2_GUID"].Width = 80;
                e.Layout.Bands[0].Columns["Insurance3_GUID"].Width = 80;

                e.Layout.Bands[0].Columns["DiagnosisCode"].Width = 80;
            }

            // Differentiate settings between UserControl and standalone form
            _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].MaxWidth = groupWidth;
            _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["InternalCode"].MaxWidth = internalCodeWidth;
            _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["ValidSurfacesView"].MaxWidth = surfacesWidth;

            // Setting MinWidth equal to MaxWidth holds each of these three columns to a single
            // width the user cannot resize. With surfacesWidth at 50, for example,
            // ValidSurfacesView is held to 50 even though Width 70 was set above.
            _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].MinWidth = groupWidth;
            _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["InternalCode"].MinWidth = internalCodeWidth;
            _recTextForm.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["ValidSurfacesView"].MinWidth = surfacesWidth;
        }
    }
}
