/*
 * Drives the events checklist form and the RecordText grid's cell rules, and defines two custom
 * grid filter conditions. Checking or unchecking an event writes the change to _recTextData under
 * the active row's TreatmentGUID, and InsertEvents then refreshes that row. The form is reset
 * through HandleEventsForm while _canFireCheckedEvent is false, so the reset itself stores
 * nothing. Activating a grid row enables or disables its dependent dropdown and amount cells from
 * the row's treatment code, then applies the dropdown filters. Surface flags can be turned into
 * display text, and the filter conditions compare values either as lowercase text or as bit masks.
 */
#region

using System;
using System.Linq;
using System.Runtime.Serialization;
using System.Windows.Forms;
using Infragistics.Win;
using Infragistics.Win.UltraWinGrid;
using OPUS.Main;
using OPUS.Global;
using OPUS.UI.Components;
using OPUS.UI.General;

#endregion

namespace OPUS.UI.Main
{
    public partial class GridHandler
    {
        /// <summary>
        /// Both id and name are passed by ref, so a handler can hand a chosen pair back to the
        /// caller through them.
        /// </summary>
        public delegate void VelgDiagnoseActionDelegate(ref string id, ref string name, bool showDialog);

        /// <summary>
        /// Unchecks every item, clears the selection and hides the form. _canFireCheckedEvent is
        /// cleared first so that the unchecking does not reach EventsList_ItemCheck and remove the
        /// stored events of the active row; it is restored only after the list is cleared.
        /// </summary>
        public void HandleEventsForm()
        {
            _canFireCheckedEvent = false;
            foreach (int index in _frmEvents.EventsList.CheckedIndices)
            {
                _frmEvents.EventsList.SetItemChecked(index, false);
            }

            _frmEvents.EventsList.ClearSelected();
            _frmEvents.Hide();
            _canFireCheckedEvent = true;
        }

        /// <summary>
        /// A click is routed through the same path as a row selection, using the dropdown's active
        /// row as the selected row.
        /// </summary>
        private void PriceDropDown_Click(object sender, EventArgs e)
        {
            RowSelectedEventArgs newE = new RowSelectedEventArgs(_recTextForm.PriceDropDown, _recTextForm.PriceDropDown.ActiveRow);
            PriceDropDown_RowSelected(sender, newE);
        }

        /// <summary>
        /// This only acts while the dropdown is open. It stores the grid's current active row in
        /// _activeRow before HandleRowSelect runs.
        /// </summary>
        private void PriceDropDown_RowSelected(object sender, RowSelectedEventArgs e)
        {
            if (_recTextForm.PriceDropDown.IsDroppedDown)
            {
                _activeRow = _recTextForm.RecordTextGrid.UltraGrid.ActiveRow;
                HandleRowSelect(e, false, "");
            }
        }

        /// <summary>
        /// ItemCheck fires before the check state changes, so CheckedItems still holds the old
        /// state. Checking inserts the event for the row's TreatmentGUID. Unchecking when fewer
        /// than two items are checked means the last one is going, so all events are removed; for
        /// example, with one item checked the count is 1. With two checked the count is 2, so only
        /// this event is removed, and an Indeterminate value takes that branch as well. Nothing is
        /// stored when there is no active row or during a reset.
        /// </summary>
        private void EventsList_ItemCheck(object sender, ItemCheckEventArgs e)
        {
            if (_activeRow != null && _canFireCheckedEvent)
            {
                TreatmentEvent tempEvent = (TreatmentEvent)_frmEvents.EventsList.Items[e.Index];
                string treatmentGUID = _activeRow.Cells["TreatmentGUID"].Value.ToString();
                if (e.NewValue == CheckState.Checked)
                {
                    _recTextData.InsertEvent(treatmentGUID, tempEvent.EventID);
                }
                else if (e.NewValue == CheckState.Unchecked && _frmEvents.EventsList.CheckedItems.Count < 2)
                {
                    _recTextData.RemoveAllEvents(treatmentGUID);
                }
                else
                {
                    _recTextData.RemoveEvent(treatmentGUID, tempEvent.EventID);
                }

                InsertEvents(_activeRow);
            }
        }

        private void CmdOk_Click(object sender, EventArgs e)
        {
            try
            {
                HandleEventsForm();
                _frmEvents.Hide();
            }
            catch (Exception exp)
            {
                throw exp;
            }
        }

        /// <summary>
        /// Unlike OK, Cancel only hides the form and leaves the checks in place.
        /// </summary>
        private void CmdCancel_Click(object sender, EventArgs e)
        {
            _frmEvents.Hide();
        }

        /// <summary>
        /// Closing is cancelled so the form instance stays alive and can be shown again. It is
        /// reset and hidden instead.
        /// </summary>
        private void _frmEvents_Closing(object sender, System.ComponentModel.CancelEventArgs e)
        {
            e.Cancel = true;
            HandleEventsForm();
        }

        /// <summary>
        /// Gathers the rows that are not filtered out, in their order after the sort, into an array
        /// sized from the grid's visible row count.
        /// </summary>
        private void RecordTextGrid_AfterSortChange(object sender, BandEventArgs e)
        {
            UltraGridRow[] rows = new UltraGridRow[RecordTextGrid.UltraGrid.Rows.VisibleRowCount];
            int position = 0;
            foreach (UltraGridRow r in RecordTextGrid.UltraGrid.Rows)
            {
                if (!r.IsFilteredOut)
                {
                    rows[position++] = r;
                }
            }
        }

        /// <summary>
        /// This method sets up cell follow on RecordText Grid. It also restricts the material, liner, etch, bonding,
        /// and treatment color drop downs to only activate for the treatement codes inwhich they have a relationship.
        /// </summary>
        private void RecordTextGrid_AfterRowActivate(object sender, EventArgs e)
        {
            // Rows that are not data rows, and rows whose TreatmentCode_ID is empty, are left as
            // they are. This also keeps the int casts below from running on an empty value.
            if (!RecordTextGrid.UltraGrid.ActiveRow.IsDataRow)
            {
                return;
            }

            if (RecordTextGrid.UltraGrid.ActiveRow.Cells["TreatmentCode_ID"].Value.ToString().Equals(""))
            {
                return;
            }

            // ValidSurfacesView can be activated but not edited directly, and only for
            // surface-related treatment codes.
            if (!_recTextData.IsSurfaceRelated((int)RecordTextGrid.UltraGrid.ActiveRow.Cells["TreatmentCode_ID"].Value))
            {
                RecordTextGrid.UltraGrid.ActiveRow.Cells["ValidSurfacesView"].Activation = Activation.Disabled;
            }
            else
            {
                RecordTextGrid.UltraGrid.ActiveRow.Cells["ValidSurfacesView"].Activation = Activation.ActivateOnly;
            }

            // Amount and Measurement_ID are disabled for every code except 24200. They are enabled
            // again for 24200 further down, so their state is set on every activation.
            if ((int)RecordTextGrid.UltraGrid.ActiveRow.Cells["TreatmentCode_ID"].Value != 24200)
            {
                RecordTextGrid.UltraGrid.ActiveRow.Cells["Amount"].Activation = Activation.Disabled;
                RecordTextGrid.UltraGrid.ActiveRow.Cells["Measurement_ID"].Activation = Activation.Disabled;
            }

            // All five dependent cells start disabled and out of the tab order. Each is turned
            // back on below only when its relation check passes, so a row whose code changed does
            // not keep an earlier state.
            RecordTextGrid.UltraGrid.ActiveRow.Cells["Material_GUID"].TabStop = DefaultableBoolean.False;
            RecordTextGrid.UltraGrid.ActiveRow.Cells["Liner_GUID"].TabStop = DefaultableBoolean.False;
            RecordTextGrid.UltraGrid.ActiveRow.Cells["Etch_GUID"].TabStop = DefaultableBoolean.False;
            RecordTextGrid.UltraGrid.ActiveRow.Cells["Bonding_GUID"].TabStop = DefaultableBoolean.False;
            RecordTextGrid.UltraGrid.ActiveRow.Cells["TreatmentColour_ID"].TabStop = DefaultableBoolean.False;

            RecordTextGrid.UltraGrid.ActiveRow.Cells["Material_GUID"].Activation = Activation.Disabled;
            RecordTextGrid.UltraGrid.ActiveRow.Cells["Liner_GUID"].Activation = Activation.Disabled;
            RecordTextGrid.UltraGrid.ActiveRow.Cells["Etch_GUID"].Activation = Activation.Disabled;
            RecordTextGrid.UltraGrid.ActiveRow.Cells["Bonding_GUID"].Activation = Activation.Disabled;
            RecordTextGrid.UltraGrid.ActiveRow.Cells["TreatmentColour_ID"].Activation = Activation.Disabled;
            // Any exception from the relation checks is swallowed. Cells not yet reached keep the
            // disabled state set above, and SetDropDownFilters still runs.
            try
            {
                if (IsMaterialRelated((int)RecordTextGrid.UltraGrid.ActiveRow.Cells["TreatmentCode_ID"].Value))
                {
                    RecordTextGrid.UltraGrid.ActiveRow.Cells["Material_GUID"].TabStop = DefaultableBoolean.True;
                    RecordTextGrid.UltraGrid.ActiveRow.Cells["Material_GUID"].Activation = Activation.AllowEdit;
                }

                if (IsLinerRelated((int)RecordTextGrid.UltraGrid.ActiveRow.Cells["TreatmentCode_ID"].Value))
                {
                    RecordTextGrid.UltraGrid.ActiveRow.Cells["Liner_GUID"].TabStop = DefaultableBoolean.True;
                    RecordTextGrid.UltraGrid.ActiveRow.Cells["Liner_GUID"].Activation = Activation.AllowEdit;
                }

                if (IsEtchRelated((int)RecordTextGrid.UltraGrid.ActiveRow.Cells["TreatmentCode_ID"].Value))
                {
                    RecordTextGrid.UltraGrid.ActiveRow.Cells["Etch_GUID"].TabStop = DefaultableBoolean.True;
                    RecordTextGrid.UltraGrid.ActiveRow.Cells["Etch_GUID"].Activation = Activation.AllowEdit;
                }

                if (IsBondingRelated((int)RecordTextGrid.UltraGrid.ActiveRow.Cells["TreatmentCode_ID"].Value))
                {
                    RecordTextGrid.UltraGrid.ActiveRow.Cells["Bonding_GUID"].TabStop = DefaultableBoolean.True;
                    RecordTextGrid.UltraGrid.ActiveRow.Cells["Bonding_GUID"].Activation = Activation.AllowEdit;
                }

                if (IsColorRelated((int)RecordTextGrid.UltraGrid.ActiveRow.Cells["TreatmentCode_ID"].Value))
                {
                    RecordTextGrid.UltraGrid.ActiveRow.Cells["TreatmentColour_ID"].TabStop = DefaultableBoolean.True;
                    RecordTextGrid.UltraGrid.ActiveRow.Cells["TreatmentColour_ID"].Activation = Activation.AllowEdit;
                }

                // Code 24200 enables Material_GUID whatever IsMaterialRelated returned, together
                // with Amount and Measurement_ID.
                if ((int)RecordTextGrid.UltraGrid.ActiveRow.Cells["TreatmentCode_ID"].Value == 24200)
                {
                    RecordTextGrid.UltraGrid.ActiveRow.Cells["Material_GUID"].Activation = Activation.AllowEdit;
                    RecordTextGrid.UltraGrid.ActiveRow.Cells["Amount"].Activation = Activation.AllowEdit;
                    RecordTextGrid.UltraGrid.ActiveRow.Cells["Measurement_ID"].Activation = Activation.AllowEdit;

                    RecordTextGrid.UltraGrid.ActiveRow.Cells["Material_GUID"].TabStop = DefaultableBoolean.True;
                    RecordTextGrid.UltraGrid.ActiveRow.Cells["Amount"].TabStop = DefaultableBoolean.True;
                    RecordTextGrid.UltraGrid.ActiveRow.Cells["Measurement_ID"].TabStop = DefaultableBoolean.True;
                }
            }
            catch
            {
                // do nothing...
            }

            // Set itemfilters for dropdowns.
            SetDropDownFilters();
        }

        /// <summary>
        /// Lists the set flags in a fixed order with separators. For One|Three the text "1, 3, " is
        /// trimmed to "1, 3", and for One|Four "1, 4+ " becomes "1, 4+". No flags gives an empty
        /// string, and spt is not changed here.
        /// </summary>
        public string GetNewSurfaceViewValue(ref SurfacePickerTypes spt)
        {
            System.Text.StringBuilder sb = new System.Text.StringBuilder();
            if ((spt & SurfacePickerTypes.One) != 0)
            {
                sb.Append("1, ");
            }

            if ((spt & SurfacePickerTypes.Two) != 0)
            {
                sb.Append("2, ");
            }

            if ((spt & SurfacePickerTypes.Three) != 0)
            {
                sb.Append("3, ");
            }

            if ((spt & SurfacePickerTypes.Four) != 0)
            {
                sb.Append("4+ ");
            }

            // The whole buffer is replaced by a copy with its trailing commas and spaces trimmed.
            // The guard skips this step for an empty buffer.
            if (sb.ToString() != string.Empty)
            {
                sb.Replace(sb.ToString(), sb.ToString().TrimEnd(new char[] { ',', ' ' }));
            }

            return sb.ToString();
        }

        /// <summary>
        /// TreatmentCodeFilterCondition
        /// </summary>
        private class TreatmentCodeFilterCondition : FilterCondition
        {
            /// <summary>
            /// Serialization constructor, passed straight to the base class so the condition can be
            /// restored from serialized data.
            /// </summary>
            public TreatmentCodeFilterCondition(SerializationInfo info, StreamingContext context)
                : base(info, context) { }

            public TreatmentCodeFilterCondition(UltraGridColumn column,
                FilterComparisionOperator comparisionOperator, object compareValue)
                : base(column, comparisionOperator, compareValue) { }

            /// <summary>
            /// The comparison operator is ignored. A row matches only when the cell text equals the
            /// compare value's text after both are lowercased, so "ABC" matches "abc".
            /// </summary>
            public override bool MeetsCriteria(UltraGridRow row)
            {
                bool meetsCriteria = false;
                string compare = row.Cells[Column.Key].Value.ToString().ToLower();
                if (compare.Equals(CompareValue.ToString().ToLower()))
                {
                    meetsCriteria = true;
                }

                return meetsCriteria;
            }
        }

        /// <summary>
        /// SurfaceIndexFilterCondition.
        /// </summary>
        private class SurfaceIndexFilterCondition : FilterCondition
        {
            public SurfaceIndexFilterCondition(SerializationInfo info, StreamingContext context)
                : base(info, context) { }

            public SurfaceIndexFilterCondition(UltraGridColumn column,
                FilterComparisionOperator comparisionOperator, object compareValue)
                : base(column, comparisionOperator, compareValue) { }

            /// <summary>
            /// The cell value must parse as an int, while the compare value falls back to 0 if it
            /// does not parse. Both values at 0 match. Otherwise the row matches when the two share
            /// any bit: a compare value of 5 matches a row value of 4 (5&amp;4=4) but not 2
            /// (5&amp;2=0), and a compare value of 0 never matches a nonzero row.
            /// </summary>
            public override bool MeetsCriteria(UltraGridRow row)
            {
                int rowIndex = int.Parse(row.Cells[Column.Key].Value.ToString().ToLower());
                int compareIndex = 0;
                int.TryParse(CompareValue.ToString(), out compareIndex);

                if (rowIndex == 0 && compareIndex == 0)
                {
                    return true;
                }

                if ((compareIndex & rowIndex) != 0)
                {
                    return true;
                }

                return false;
            }
        }
    }
}
