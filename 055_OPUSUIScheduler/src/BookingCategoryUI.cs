/*
 * Runs a modal editor for booking categories. The form's button, list and field events are wired
 * to handlers that edit rows of the scheduler's shared non-customer booking category DataSet
 * through a BindingManagerBase, and only changed rows are sent to the scheduler web service. Each
 * rebind clears the list and bindings, refills the owner-drawn list from the table rows, takes a
 * fresh binding manager and replays Position_Changed. While data is pushed into controls,
 * _loadingData keeps the colour, active and name handlers from writing back into the row. Any edit
 * disables the list until a save re-enables it, and New, Delete and Close first go through
 * OKToContinue.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.Global;
using System.Drawing;
using System.Data;


namespace OPUS.UI.Scheduler
{
    public class BookingCategoryUI : BaseUI
    {
        /// <summary>
        /// Holds dsNonCustomerBookingCategory and the list loaders that are rerun after a save.
        /// </summary>
        private UIScheduler _objUI;
        /// <summary>
        /// Replaced on every rebind and null until the first one, which is why the list and field
        /// handlers check it for null.
        /// </summary>
        private BindingManagerBase _bmCategory;
        private string _bookingCategoryGUID;
        /// <summary>
        /// True while controls are being filled from the current row, so change handlers do not
        /// treat that as a user edit.
        /// </summary>
        private bool _loadingData;

        protected BookingCategoryUI() { }
        public BookingCategoryUI(UIScheduler objUI)
        {
            // The form must exist before InitializeComponent subscribes to its events and before
            // GetBookingCategoryList binds controls on it.
            this._objUI = objUI;
            this.frmBookingCategory = new frmBookingCategory();
            InitializeComponent();
            GetBookingCategoryList();
        }

        #region Properties

        protected internal UIScheduler objUI
        {
            get { return this._objUI; }
            set { this._objUI = value; }
        }

        protected internal frmBookingCategory frmBookingCategory
        {
            // The form lives in the base class's frm field, and this cast requires it to be a
            // frmBookingCategory.
            get { return (frmBookingCategory)base.frm; }
            set { base.frm = value; }
        }

        protected internal BindingManagerBase bmCategory
        {
            get { return this._bmCategory; }
            set { this._bmCategory = value; }
        }

        protected internal string bookingCategoryGUID
        {
            get { return this._bookingCategoryGUID; }
            set { this._bookingCategoryGUID = value; }
        }

        #endregion

        #region DisplayControl Methods

        public void Display(Form owner)
        {
            this.frmBookingCategory.ShowDialog(owner);
        }

        public void Dispose()
        {
            this.frmBookingCategory.Dispose();
        }

        private void InitializeComponent()
        {

            this.frmBookingCategory.Save_Click += new EventHandler(this.cmdSave_Click);
            this.frmBookingCategory.Close_Click += new EventHandler(this.cmdClose_Click);
            this.frmBookingCategory.Delete_Click += new EventHandler(this.cmdDelete_Click);
            this.frmBookingCategory.New_Click += new EventHandler(this.cmdNew_Click);
            this.frmBookingCategory.Colour_SelectedIndexChanged += new EventHandler(this.cboColour_SelectedIndexChanged);
            this.frmBookingCategory.Active_CheckedChanged += new EventHandler(this.chkActive_CheckedChanged);
            this.frmBookingCategory.BookingCategory_SelectedIndexChanged += new EventHandler(this.lstBookingCategory_SelectedIndexChanged);
            this.frmBookingCategory.BookingCategory_DrawItem += new DrawItemEventHandler(this.lstBookingCategory_DrawItem);
            this.frmBookingCategory.BookingCategoryName_TextChanged += new EventHandler(this.txtBookingCategoryName_TextChanged);
        }
        #endregion

        #region Save

        public void cmdSave_Click(System.Object sender, System.EventArgs e)
        {
            SaveBookingCategory();
        }

        private void SaveBookingCategory()
        {
            try
            {
                Cursor.Current = Cursors.WaitCursor;
                // Commits any edit in progress on the bound row so GetChanges sees it, and gives a
                // new row its GUID first.
                EndCurrentUpdate();
                // GetChanges returns null when nothing changed, so the save is skipped, but the
                // rebind below still runs.
                DataSet dsChanges = objUI.dsNonCustomerBookingCategory.GetChanges();
                if (dsChanges != null)
                {
                    this.frmBookingCategory.Validate();
                    // The save goes ahead only when ErrorProvider.Validate() returns true;
                    // otherwise the changes stay pending.
                    if (this.frmBookingCategory.ErrorProvider.Validate())
                    {
                        dsChanges = OpusGlobal.Instance().SchedulerWebService.SaveBookingCategoryDynamic(dsChanges);
                        DataTable dtBookingCategory = objUI.dsNonCustomerBookingCategory.Tables["BookingCategory"];
                        // Rows still in the Added state are dropped so that, after the merge, only
                        // the copies returned by the service remain. Select returns an array, so
                        // removing rows inside this loop does not disturb the enumeration.
                        foreach (DataRow drAdded in dtBookingCategory.Select("", "", DataViewRowState.Added))
                        {
                            dtBookingCategory.Rows.Remove(drAdded);
                        }
                        // Passing false lets the returned values overwrite local ones, and
                        // AcceptChanges then marks every row unchanged, so HasChanges becomes
                        // false.
                        if (dsChanges != null) objUI.dsNonCustomerBookingCategory.Merge(dsChanges, false);
                        objUI.dsNonCustomerBookingCategory.AcceptChanges();
                        //On Saving reget Lists
                        objUI.GetBookingCategoryList();
                        objUI.GetNonCustomerBookingCategoryList();
                    }
                }

                RebindDataSets();

                Cursor.Current = Cursors.Default;
                // Undoes the disabling done by the edit handlers, so the user can pick another
                // category again.
                this.frmBookingCategory.lstBookingCategory.Enabled = true;

            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        public bool OKToContinue()
        {
            if (Changed())
            {
                DialogResult result = UserMessage.ShowWarningQuestionCancel(this.frmBookingCategory, OPUS.UI.General.Properties.Resources.ResText_SaveChanges);
                // Yes saves first and returns true only if nothing is left unsaved; No throws the
                // edits away and returns true so the caller goes ahead. Cancel returns false.
                if (result == DialogResult.Yes) //True - Save First
                {
                    SaveBookingCategory();
                    // If validation stopped the save, the changes are still there, so this returns
                    // false and the caller stops.
                    return !Changed();
                }
                else if (result == DialogResult.No) //False
                {
                    // RejectChanges restores edited rows and removes rows that were only added.
                    // AcceptChanges then clears any remaining row state.
                    objUI.dsNonCustomerBookingCategory.RejectChanges();
                    objUI.dsNonCustomerBookingCategory.AcceptChanges();
                    return true;
                }
                else if (result == DialogResult.Cancel)
                    return false; //Cancel
            }

            // With nothing pending, the caller continues without a prompt.
            return true;
        }

        private bool Changed()
        {
            // Ending the edit first means a change still being typed counts as a change.
            EndCurrentUpdate();
            return objUI.dsNonCustomerBookingCategory.HasChanges();
        }

        protected virtual void EndCurrentUpdate()
        {
            // Position is -1 when the table has no rows, and then there is nothing to commit.
            // bmCategory must already be bound.
            if (bmCategory.Position >= 0)
            {
                DataRowView drv = (DataRowView)bmCategory.Current;
                // Rows created by AddNew have no GUID, so one is assigned before the row is
                // committed and saved.
                if (drv.Row["BookingCategoryGUID"] == System.DBNull.Value)
                    drv.Row["BookingCategoryGUID"] = Guid.NewGuid();
                if (drv.IsEdit) bmCategory.EndCurrentEdit();
            }
        }

        public void cmdDelete_Click(System.Object sender, System.EventArgs e)
        {
            try
            {
                // When the user chooses Cancel, nothing is removed.
                if (!OKToContinue()) return;
                // The current row is marked deleted, and the save right after sends the deletion
                // to the service.
                bmCategory.RemoveAt(bmCategory.Position);
                SaveBookingCategory();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        public void cmdClose_Click(System.Object sender, System.EventArgs e)
        {
            if (OKToContinue()) this.frmBookingCategory.Close();
        }

        public void cmdNew_Click(System.Object sender, System.EventArgs e)
        {
            if (OKToContinue())
            {
                // AddNew moves the position to the new row, which fires Position_Changed; that
                // sets Active to true because the new row has no value yet.
                bmCategory.AddNew();
                this.frmBookingCategory.chkActive.Checked = true;
                // Because _loadingData is false, setting the text fires TextChanged, which writes
                // the name into the new row and disables the list.
                this.frmBookingCategory.txtBookingCategoryName.Text = GetNextCategoryName();
                bool Break = false;
                // Picks the first colour item whose ARGB equals Blue; its SelectedIndexChanged
                // handler writes that colour into the row. If no item matches, Colour stays empty.
                for (int cnt = 0; !Break && cnt < this.frmBookingCategory.cboColour.Items.Count; cnt++)
                {
                    if (((CboColourItemOpus)this.frmBookingCategory.cboColour.Items[cnt]).ArgbColour == System.Drawing.Color.Blue.ToArgb())
                    {
                        this.frmBookingCategory.cboColour.SelectedIndex = cnt;
                        Break = true;
                    }
                }
                this.frmBookingCategory.txtBookingCategoryName.Focus();
            }
        }

        private string GetNextCategoryName()
        {
            string Result = "# ";
            // Tries 1 to 49 and returns the first number not found as "#n " in any list item's
            // name. For example, with "#1 - Red" and "#2 - Tennis" listed, it returns "#3 - ". The
            // trailing space keeps "#1 " from matching "#12 - x". If all 49 are taken, "# " is
            // returned.
            for (int Counter = 1; Counter < 50; Counter++)
            {
                bool Exists = false;
                foreach (Object item in this.frmBookingCategory.lstBookingCategory.Items)
                {
                    CboColourItemOpus cboItem = item as CboColourItemOpus;
                    if ((cboItem != null) && cboItem.DisplayedName.Contains("#" + Counter.ToString() + " ")) Exists = true;
                }

                if (!Exists)
                {
                    return "#" + Counter.ToString() + " - ";
                }

            }

            return Result;
        }

        #endregion

        #region Binding

        protected internal virtual void GetBookingCategoryList()
        {

            // Reloads the shared DataSet through objUI, then rebuilds the list and bindings from
            // it.
            objUI.GetNonCustomerBookingCategoryList();
            RebindDataSets();
        }

        protected virtual void ClearControls()
        {

            this.frmBookingCategory.txtBookingCategoryName.Text = "";
            this.frmBookingCategory.cboColour.Text = "";
            // Clearing the items can fire the list's SelectedIndexChanged handler while bmCategory
            // still points at the old binding.
            this.frmBookingCategory.lstBookingCategory.Items.Clear();

        }

        protected virtual void SetDataBoundControls()
        {

            // The "BookingCategory." prefix in the data member ties this binding to the same
            // currency manager that is fetched on the BindingContext below.
            this.frmBookingCategory.txtBookingCategoryName.DataBindings.Add(
                "Text", this.objUI.dsNonCustomerBookingCategory, "BookingCategory.BookingCategoryName");

            this._loadingData = true;
            foreach (DataRow dr in this.objUI.dsNonCustomerBookingCategory.Tables["BookingCategory"].Rows)
            {
                string cName = "";
                // Only rows whose Colour maps to a known colour name are added to the list, so in
                // that case list indexes may not line up with table rows. The SelectedIndexChanged
                // handler finds the row by its GUID.
                if (dr["Colour"] != System.DBNull.Value && OPUSConvert.GetKnownColor((int)dr["Colour"], out cName))
                {
                    Color MyColor = new Color();
                    MyColor = Color.FromName(cName);
                    this.frmBookingCategory.lstBookingCategory.Items.Add(new CboColourItemOpus(dr["BookingCategoryGUID"].ToString(), dr["BookingCategoryName"].ToString(), MyColor.Name, MyColor.ToArgb()));
                }
            }

            this.frmBookingCategory.lstBookingCategory.DisplayMember = "DisplayedName";
            this.frmBookingCategory.lstBookingCategory.ValueMember = "ID";
            // Starts with no item selected; the current row is then set from the binding manager's
            // own position.
            this.frmBookingCategory.lstBookingCategory.SelectedIndex = -1;

            this._loadingData = false;
        }

        protected virtual void RebindDataSets()
        {
            ClearControls();
            ClearDataBoundControls(this.frmBookingCategory.Controls);
            SetDataBoundControls();

            this.bmCategory = frmBookingCategory.BindingContext[this.objUI.dsNonCustomerBookingCategory, "BookingCategory"];
            this.bmCategory.PositionChanged += new EventHandler(this.Position_Changed);
            // Called directly so the check box and colour combo show the current row as soon as
            // the binding is made.
            this.Position_Changed(this.bmCategory, new System.EventArgs());

        }

        protected void Position_Changed(object sender, System.EventArgs e)
        {
            // Guards the check box and combo updates below from being written back as edits.
            this._loadingData = true;
            if (this.bmCategory.Position >= 0)
            {
                DataRowView drv = (DataRowView)this.bmCategory.Current;
                this.frmBookingCategory.chkActive.Checked = true;
                // A row with no Active value gets true, which also makes it a pending change.
                if (drv.Row["Active"] != System.DBNull.Value)
                    this.frmBookingCategory.chkActive.Checked = (bool)drv.Row["Active"];
                else
                    drv.Row["Active"] = true;
                
                if (drv.Row["Colour"] == System.DBNull.Value)
                {
                    this.frmBookingCategory.cboColour.SelectedIndex = -1;
                    this.frmBookingCategory.cboColour.SelectedIndex = -1;
                }
                else
                {
                    bool Break = false;
                    // Selects the first combo item whose ARGB equals the row's Colour; if none
                    // matches, the previous selection is left as it was.
                    for (int cnt = 0; !Break && cnt < this.frmBookingCategory.cboColour.Items.Count; cnt++)
                    {
                        if (((CboColourItemOpus)this.frmBookingCategory.cboColour.Items[cnt]).ArgbColour == (int)drv.Row["Colour"])
                        {
                            this.frmBookingCategory.cboColour.SelectedIndex = cnt;
                            Break = true;
                        }
                    }
                }
            }
        this._loadingData = false;
        }

        #endregion

        #region Data Entry events

        public void lstBookingCategory_DrawItem(object sender, DrawItemEventArgs e)
        {
            int index = e.Index;

            e.DrawBackground();

            if (index > -1) // some testing showed that the Index can be -1
            {
                CboColourItemOpus item = (CboColourItemOpus)this.frmBookingCategory.lstBookingCategory.Items[index];
                // KnownColourName must be a KnownColor member name, or Enum.Parse below throws.
                string itemText = item.KnownColourName.ToString();
                // Determine the forecolor based on whether or not the item is selected
                Rectangle colorBounds = e.Bounds;
                // Swatch rectangle: inset 2 pixels, 16 wide, 4 shorter. For bounds (0,0,200,18) it
                // is (2,2,16,14), and the text is drawn from X 20 with width 180.
                Rectangle colorBoundss = e.Bounds;
                colorBoundss.X += 2;
                colorBoundss.Y += 2;
                colorBoundss.Width = 16;
                colorBoundss.Height -= 4;
                SolidBrush cbrush = new SolidBrush(Color.FromKnownColor((KnownColor)Enum.Parse(typeof(KnownColor), itemText)));
                e.Graphics.FillRectangle(cbrush, colorBoundss);
                cbrush.Dispose();
                e.Graphics.DrawRectangle(System.Drawing.SystemPens.ControlDarkDark, colorBoundss);
                colorBounds.X += 20;
                colorBounds.Width -= 20;
                Brush brush;
                if ((e.State & DrawItemState.Selected) == DrawItemState.Selected)
                {
                    brush = SystemBrushes.HighlightText;
                }
                else
                {

                    brush = SystemBrushes.ControlText;

                }

                e.Graphics.DrawString(item.DisplayedName, e.Font, brush, colorBounds);
            }

            // draw the focus rectangle
            if ((e.State & DrawItemState.Selected) == DrawItemState.Selected)
            {
                // The focus rectangle is drawn only for the selected item, even when the index is
                // -1.
                e.DrawFocusRectangle();
            }
            
        }

        private void lstBookingCategory_SelectedIndexChanged(object sender, EventArgs e)
        {
            // The binding position is found by matching the selected item's GUID to the row GUID.
            if (this.bmCategory != null)
            {
                // Falls back to the list index when nothing is selected or no row has the item's
                // GUID.
                int index = this.frmBookingCategory.lstBookingCategory.SelectedIndex;
                CboColourItemOpus item = this.frmBookingCategory.lstBookingCategory.SelectedItem as CboColourItemOpus;
                if (item != null)
                {
                    System.Collections.IList rows = ((CurrencyManager)this.bmCategory).List;
                    for (int i = 0; i < rows.Count; i++)
                    {
                        if (((DataRowView)rows[i]).Row["BookingCategoryGUID"].ToString() == item.GUID) { index = i; break; }
                    }
                }
                this.bmCategory.Position = index;
            }
        }

        private void cboColour_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Nothing is written while controls are being loaded, before binding, or when there is
            // no current row.
            if (!this._loadingData && (this.bmCategory != null) && (this.bmCategory.Position >= 0))
            {
                if (this.frmBookingCategory.cboColour.SelectedIndex != -1)
                {
                    CboColourItemOpus cboItem = (CboColourItemOpus)this.frmBookingCategory.cboColour.SelectedItem;
                    DataRowView drv = (DataRowView)this.bmCategory.Current;
                    if (drv.Row["Colour"] != System.DBNull.Value)
                    {
                        // Writes only when the value differs, so reselecting the same colour
                        // neither marks the row changed nor locks the list.
                        if ((int)drv.Row["Colour"] != cboItem.ArgbColour)
                        {
                            drv.Row["Colour"] = cboItem.ArgbColour;
                            // Disabling the list keeps the user on this row until a save
                            // re-enables it.
                            this.frmBookingCategory.lstBookingCategory.Enabled = false;
                        }

                    }
                    else
                    {
                        drv.Row["Colour"] = cboItem.ArgbColour;
                        this.frmBookingCategory.lstBookingCategory.Enabled = false;
                    }

                }
                else
                {
                    // With no colour selected, the row's Colour is cleared to DBNull if it had
                    // one.
                    DataRowView drv = (DataRowView)this.bmCategory.Current;

                    if (drv.Row["Colour"] != System.DBNull.Value)
                    {
                        drv.Row["Colour"] = System.DBNull.Value;
                        this.frmBookingCategory.lstBookingCategory.Enabled = false;
                    }
                }
            }

        }

        private void chkActive_CheckedChanged(object sender, EventArgs e)
        {
            if (!this._loadingData && (this.bmCategory != null) && (this.bmCategory.Position >= 0))
            {
                DataRowView drv = (DataRowView)this.bmCategory.Current;

                // The cast requires Active to be non-null; Position_Changed fills a null Active
                // with true before this can run.
                if ((bool)drv.Row["Active"] != this.frmBookingCategory.chkActive.Checked)
                {
                    drv.Row["Active"] = this.frmBookingCategory.chkActive.Checked;
                    this.frmBookingCategory.lstBookingCategory.Enabled = false;
                }
            }
        }

        private void txtBookingCategoryName_TextChanged(object sender, EventArgs e)
        {
            if (!this._loadingData && (this.bmCategory != null) && (this.bmCategory.Position >= 0))
            {
                DataRowView drv = (DataRowView)this.bmCategory.Current;

                if (drv.Row["BookingCategoryName"].ToString() != this.frmBookingCategory.txtBookingCategoryName.Text)
                {
                    // The typed text is copied straight into the row, so the row counts as changed
                    // even before the binding commits it.
                    drv.Row["BookingCategoryName"] = this.frmBookingCategory.txtBookingCategoryName.Text;
                    this.frmBookingCategory.lstBookingCategory.Enabled = false;
                }

            }

        }


        #endregion

    }


}
