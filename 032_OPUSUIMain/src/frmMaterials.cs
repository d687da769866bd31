/*
 * Edits the material register in one grid that is shared by eight tabs, where each tab filters
 * rows by OpusArticleType. The constructor loads a single DataSet from the main web service, binds
 * it to the grid, and fills a shared frmGroups dialog with treatment codes. The grid's read-only
 * "TreatmentCodeView" column shows each material's linked treatment codes, built from the
 * lnkMaterialTreatmentCode table. When the user checks or unchecks codes in that dialog,
 * ListBox_ItemCheck edits both the cell's ArrayList tag and the link table. SaveData sends all
 * pending DataSet changes back to the service, and deleting a material also deletes its link rows
 * and can reset related treatment materials.
 */
#region

using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

using Infragistics.Win.UltraWinGrid;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.UI.Main.Properties;
using DataColumn=System.Data.DataColumn;
using DataRow=System.Data.DataRow;
using DataSet=System.Data.DataSet;

using System.Data.SqlClient;
using Infragistics.Win.UltraWinTabControl;
#endregion

namespace OPUS.UI.Main
{
    public partial class frmMaterials : frmBase
    {
        #region Declarations

        /// <summary>
        /// Treatment code ID as text. When it is not null, FetchData filters both the grid and the
        /// treatment drop-down to that one code.
        /// </summary>
        private string filter;
        /// <summary>
        /// Holds the MaterialRegister, TreatmentCode and lnkMaterialTreatmentCode tables. Every
        /// edit, addition and deletion stays pending here until SaveData sends GetChanges() to the
        /// service.
        /// </summary>
        private DataSet materialDS;
        /// <summary>
        /// One dialog instance is created in the constructor and reused for every group edit. Its
        /// list boxes are filled once by InsertfrmGroupValues.
        /// </summary>
        private frmGroups _frmGroups;
        /// <summary>
        /// Gate for ListBox_ItemCheck. It is false while HandleTreatmentCodeClick pre-checks items
        /// and after the dialog closes, so only checks the user makes while the dialog is open
        /// change data.
        /// </summary>
        private bool _canFireCheckedEvent;
        /// <summary>
        /// Set by new, delete and every cell activation, and cleared only when SaveData finishes
        /// without an exception. FormClosing and the delete path read it to decide on saving and
        /// resetting.
        /// </summary>
        private bool bDirty;

        //ref #74480
        public bool IsStartedFromElderix;

        #endregion

        #region Constructors

        /// <summary>
        /// The order of these calls matters. Handlers are attached before the data is bound, and
        /// everything that reads materialDS or grid columns runs after FetchData.
        /// </summary>
        public frmMaterials()
        {
            this.InitializeComponent();
            // Overwrites the designer's tab captions with resource texts, by tab position.
            this.Translate();
            this.CancelButton = this.buttonPanel1.Cancel_Button;
            this.AcceptButton = this.buttonPanel1.OK_Button;

            this.buttonPanel1.ToolButtonVisible = true;
            this._frmGroups = new frmGroups();

            // Attaching InitializeLayout and InitializeRow first means that setting the grid's
            // DataSource in FetchData already adds the TreatmentCodeView column and fills its text
            // and tag for every row.
            this.InitEvents();            
            // selectedTab is still -1 here, because the field initializer runs before the
            // constructor body, so FetchData does not select a tab at this point.
            this.FetchData();
            // Fills the two list boxes from the TreatmentCode table, which FetchData has just
            // loaded.
            _frmGroups.setMaterialLayout(true);
            InsertfrmGroupValues();           
            // Attached only after the lists are filled, so adding items cannot raise ItemCheck
            // into this form.
            _frmGroups.SurfaceRelatedListBox.ItemCheck += ListBox_ItemCheck;
            _frmGroups.OrthoCategoryListBox.ItemCheck += ListBox_ItemCheck;
            // Needs the bound band's columns, so it must follow FetchData and the InitializeLayout
            // handler.
            this.ConfigureGrid();
            this.ConfigureTreatmentGroups();

            this.SetPermissions();
        }

        /// <summary>
        /// -1 means no tab has been chosen yet. Otherwise it holds the tab index 0..7, and
        /// OpusArticleType for that tab is selectedTab + 1.
        /// </summary>
        private int selectedTab = -1;

        #endregion
        
        #region Methods

        /// <summary>
        /// Registers each panel button with the permission provider by entity and permission, then
        /// turns the grid's add, update and delete on or off from the current user's access to
        /// Materials.
        /// </summary>
        private void SetPermissions()
        {
            try
            {
                this.PermissionProvider.SetState(this.buttonPanel1.ToolBox_Button, true);
                // The toolbox button is governed by DentSelections Update rather than by a
                // Materials permission.
                this.PermissionProvider.SetEntity(this.buttonPanel1.ToolBox_Button, OPUS.Main.Entity.DentSelections);
                this.PermissionProvider.SetPermission(this.buttonPanel1.ToolBox_Button, OPUS.Main.Permission.Update);
                this.PermissionProvider.SetState(this.buttonPanel1.New_Button, true);
                this.PermissionProvider.SetEntity(this.buttonPanel1.New_Button, OPUS.Main.Entity.Materials);
                this.PermissionProvider.SetPermission(this.buttonPanel1.New_Button, OPUS.Main.Permission.Create);
                this.PermissionProvider.SetState(this.buttonPanel1.Delete_Button, true);
                this.PermissionProvider.SetEntity(this.buttonPanel1.Delete_Button, OPUS.Main.Entity.Materials);
                this.PermissionProvider.SetPermission(this.buttonPanel1.Delete_Button, OPUS.Main.Permission.Delete);
                this.PermissionProvider.SetState(this.buttonPanel1.Save_Button, true);
                this.PermissionProvider.SetEntity(this.buttonPanel1.Save_Button, OPUS.Main.Entity.Materials);
                // Saving is tied to the Create permission on Materials.
                this.PermissionProvider.SetPermission(this.buttonPanel1.Save_Button, OPUS.Main.Permission.Create);

                // AllowAddNew controls the grid's own template add row. The New button is governed
                // separately by the permission provider above.
                if (OpusGlobal.Instance().Permission.HasAccess(OPUS.Main.Entity.Materials, OPUS.Main.Permission.Create))
                {
                    this.grdMaterial.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.Yes;
                }
                else
                {
                    this.grdMaterial.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No;
                }

                if (OpusGlobal.Instance().Permission.HasAccess(OPUS.Main.Entity.Materials, OPUS.Main.Permission.Update))
                {
                    this.grdMaterial.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.True;
                }
                else
                {
                    this.grdMaterial.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False;
                }

                if (OpusGlobal.Instance().Permission.HasAccess(OPUS.Main.Entity.Materials, OPUS.Main.Permission.Delete))
                {
                    this.grdMaterial.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.True;
                }
                else
                {
                    this.grdMaterial.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False;
                }

            }
            catch (Exception ex)
            {
                // Any failure while setting permissions is reported through the base form's
                // handler and leaves the rest of the grid settings as they were.
                base.HandleError(ex);
                return;
            }
        }

        /// <summary>
        /// Adds a pending link row in memory only, without checking for an existing link of the
        /// same material and code. It reaches the database on the next SaveData.
        /// </summary>
        public void InsertTreatmentCodeItem(string materialGUID, int treatmentCodeItem)
        {
            DataRow dr = this.materialDS.Tables["lnkMaterialTreatmentCode"].NewRow();
            dr["MaterialRegister_GUID"] = materialGUID;
            dr["TreatmentCode_ID"] = treatmentCodeItem;
            this.materialDS.Tables["lnkMaterialTreatmentCode"].Rows.Add(dr);
        }

        /// <summary>
        /// Deletes only the first link row that matches both the material GUID and the code. If
        /// that row was added and never saved, Delete removes it from the table outright instead of
        /// marking it deleted.
        /// </summary>
        public void RemoveTreatmentCodeItem(string materialGUID, int treatmentCodeItem)
        {
            // Example: GUID "abc" and code 12 give the filter MaterialRegister_GUID = 'abc' AND
            // TreatmentCode_ID = 12.
            string selectQuery = "MaterialRegister_GUID = '" + materialGUID + "' AND TreatmentCode_ID = " + treatmentCodeItem.ToString();
            DataRow[] drArr = this.materialDS.Tables["lnkMaterialTreatmentCode"].Select(selectQuery);
            if (drArr != null && drArr.Length > 0)
            {
                drArr[0].Delete();
            }
        }

        /// <summary>
        /// Must run after materialDS is loaded. All four list boxes are cleared, but only the ortho
        /// and surface-related lists are refilled.
        /// </summary>
        public void InsertfrmGroupValues()
        {
            _frmGroups.SurfaceRelatedListBox.Items.Clear();
            _frmGroups.NonSurfaceRelatedListBox.Items.Clear();
            _frmGroups.OtherCategoryListBox.Items.Clear();
            _frmGroups.OrthoCategoryListBox.Items.Clear();
            
            TreatmentCodeItem tre = null;
            int intType;
            

            for (int i = 0; i < materialDS.Tables["TreatmentCode"].Rows.Count; i++)
            {
                tre = new TreatmentCodeItem();

                tre.treatmentCodeID = (int)materialDS.Tables["TreatmentCode"].Rows[i]["TreatmentCodeID"];
                tre.itemName = materialDS.Tables["TreatmentCode"].Rows[i]["FullName"].ToString();
                // Type is read through ToString and Int32.Parse, so a DBNull or non-numeric value
                // throws here.
                intType = Int32.Parse(materialDS.Tables["TreatmentCode"].Rows[i]["Type"].ToString());

                // Types 4 and 5 go to the ortho list, and every other type value goes to the
                // surface-related list.
                if ( intType == 4 || intType == 5)
                {
                    //ortho category
                    _frmGroups.OrthoCategoryListBox.Items.Add(tre);
                }
                else
                {
                    //surface related category
                    _frmGroups.SurfaceRelatedListBox.Items.Add(tre);
                }
            }
        }

        /// <summary>
        /// Precondition: the active cell is a TreatmentCodeView cell whose Tag holds the ArrayList
        /// set by grdMaterial_InitializeRow. The dialog reflects that list, and the user's checks
        /// edit it through ListBox_ItemCheck.
        /// </summary>
        public void HandleTreatmentCodeClick()
        {
             // Turns off the ItemCheck gate so the checks set below only mirror the existing
             // links, rather than adding each code to the list and link table a second time.
             _canFireCheckedEvent = false;

            ArrayList currentList;

            currentList = (ArrayList)this.grdMaterial.ActiveCell.Tag;
            UltraGridCell tmpCell = this.grdMaterial.ActiveCell;
            Infragistics.Win.UIElement textBoxElement = tmpCell.GetUIElement();

            TreatmentCodeItem _treatmentCodeItem = null;

            _frmGroups.ClearChecksInSurfaceCategoryListBox();
            _frmGroups.ClearChecksInOrthoCategoryListBox();

            // For each linked code, checks the first matching entry in each list box. A code found
            // in neither list is silently skipped.
            foreach (TreatmentCodeItem tre in currentList)
            {
                for (int i = 0; i < _frmGroups.SurfaceRelatedListBox.Items.Count; i++)
                {
                    _treatmentCodeItem = (TreatmentCodeItem)this._frmGroups.SurfaceRelatedListBox.Items[i];

                    if (tre.treatmentCodeID == _treatmentCodeItem.treatmentCodeID)
                    {
                        _frmGroups.SurfaceRelatedListBox.SetItemChecked(i, true);
                        break;
                    }

                    
                }

                for (int i = 0; i < _frmGroups.OrthoCategoryListBox.Items.Count; i++)
                {
                    _treatmentCodeItem = (TreatmentCodeItem)this._frmGroups.OrthoCategoryListBox.Items[i];

                    if (tre.treatmentCodeID == _treatmentCodeItem.treatmentCodeID)
                    {
                        _frmGroups.OrthoCategoryListBox.SetItemChecked(i, true);
                        break;
                    }
                }
            }

            // The gate reopens just before the modal dialog, so from here on each user check or
            // uncheck goes to ListBox_ItemCheck and updates the data. _frmGroups_FormClosing
            // closes the gate again.
            _canFireCheckedEvent = true;
            _frmGroups.ShowDialog(this);
            //Return focus back to grid after frmGroup completes
            this.grdMaterial.Focus();
            //Put us into edit mode
            this.grdMaterial.PerformAction(UltraGridAction.EnterEditMode);
        }

        /// <summary>
        /// Binds the hidden treatment drop-down to the TreatmentCode table, showing FullName and
        /// using TreatmentCodeID as the value.
        /// </summary>
        public void ConfigureTreatmentGroups()
        {
            this.treatmentDropDown.DataSource = this.materialDS;
            this.treatmentDropDown.DataMember = "TreatmentCode";
            this.treatmentDropDown.DisplayMember = "FullName";
            this.treatmentDropDown.ValueMember = "TreatmentCodeID";
            this.treatmentDropDown.DisplayLayout.Bands[0].Columns["TreatmentCodeID"].Hidden = true;
            this.treatmentDropDown.DisplayLayout.Bands[0].Columns["TreatmentCodeID"].Style = Infragistics.Win.UltraWinGrid.ColumnStyle.Button;
            // The drop-down can show as many items as there are treatment codes, so the whole list
            // fits without scrolling.
            this.treatmentDropDown.MaxDropDownItems = this.materialDS.Tables["TreatmentCode"].Rows.Count;
        }

        /// <summary>
        /// Always hides the GUID, timestamp and PrintOutText columns. It then hides each optional
        /// column whose bit is clear in the field display setting, and it never unhides a column.
        /// </summary>
        private void ConfigureGrid()
        {
            this.grdMaterial.DisplayLayout.Bands[0].Columns["MaterialRegisterGUID"].Hidden = true;
            this.grdMaterial.DisplayLayout.Bands[0].Columns["TS_Material"].Hidden = true;//This is timestamp field
            this.grdMaterial.DisplayLayout.Bands[0].Columns["PrintOutText"].Hidden = true;
            
            //get field display setting
            object oRegSetting = OpusGlobal.Instance().MainWebService.GetRegSetting( OpusGlobal.Instance().ActiveBusiness.ActorID, 216, OPUS.Main.SettingType.FieldDisplayControl);

            // Example: with no stored setting, 8+4+2+128 = 142. Bits 2, 4, 8 and 128 are set, so
            // ArticleNumber, ArticleName, OpusRegDate and Manufacturer stay visible, while
            // ArticleID (1), ManufacturingDate (16), ExpireDate (32) and BatchID (64) are hidden.
            int settingInt = 0;
            if (oRegSetting == null)
            {
                //allow Article number, name, reg date and manufacturer
                settingInt = 8+4+2+128;
            }
            else
            {
                // A stored value that is not an integer makes int.Parse throw. Nothing here
                // catches it, so the exception reaches the caller, which is the constructor or the
                // toolbox handler.
                settingInt = int.Parse(oRegSetting.ToString());
            }
            
            //Check each bits
            if ((settingInt & 1)==0)
            {
                this.grdMaterial.DisplayLayout.Bands[0].Columns["ArticleID"].Hidden = true;
            }
            if ((settingInt & 2)==0)
            {
                this.grdMaterial.DisplayLayout.Bands[0].Columns["ArticleNumber"].Hidden = true;
            }
            if ((settingInt & 4) == 0)
            {
                this.grdMaterial.DisplayLayout.Bands[0].Columns["ArticleName"].Hidden = true;
            }
            if ((settingInt & 8) == 0)
            {
                this.grdMaterial.DisplayLayout.Bands[0].Columns["OpusRegDate"].Hidden = true;
            }
            if ((settingInt & 16) == 0)
            {
                this.grdMaterial.DisplayLayout.Bands[0].Columns["ManufacturingDate"].Hidden = true;
            }
            if ((settingInt & 32) == 0)
            {
                this.grdMaterial.DisplayLayout.Bands[0].Columns["ExpireDate"].Hidden = true;
            }
            if ((settingInt & 64) == 0)
            {
                this.grdMaterial.DisplayLayout.Bands[0].Columns["BatchID"].Hidden = true;
            }
            if ((settingInt & 128) == 0)
            {
                this.grdMaterial.DisplayLayout.Bands[0].Columns["Manufacturer"].Hidden = true;
            }
        }

        /// <summary>
        /// Replaces materialDS with a fresh DataSet and rebinds the grid. Binding fires
        /// InitializeLayout and InitializeRow for the new data.
        /// </summary>
        private void FetchData()
        {
            // Fetch materials
            this.materialDS = OpusGlobal.Instance().MainWebService.GetMaterials();
            this.grdMaterial.DataSource = this.materialDS;
                        
            // Reset selected tab if set from outside
            if (selectedTab != -1)
            {
                // SetSelectedTab re-applies the tab's article-type filter to the newly bound rows.
                this.SetSelectedTab(selectedTab);
            }
            

            // The grid's TreatmentCode_ID column is filtered by the code's FullName, while the
            // drop-down is filtered by the numeric ID itself. The [0] lookup throws if no
            // TreatmentCode row has this ID.
            if (filter != null)
            {
                this.materialDS.Tables["TreatmentCode"].Select("TreatmentCodeID = " + filter.ToString());
                string treatmentNavn = this.materialDS.Tables["TreatmentCode"].Select("TreatmentCodeID = " + filter)[0]["FullName"].ToString();
                this.grdMaterial.DisplayLayout.Bands[0].ColumnFilters["TreatmentCode_ID"].FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, treatmentNavn);
                this.treatmentDropDown.DisplayLayout.Bands[0].ColumnFilters["TreatmentCodeID"].FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, filter);
            }
        }

        /// <summary>
        /// Sends only the changed rows to the service and then accepts them locally. If the service
        /// call throws, the message is shown, the changes stay pending and bDirty keeps its value.
        /// </summary>
        private void SaveData()
        {
            try
            {                
                DataSet changedDataSet = this.materialDS.GetChanges();

                // GetChanges returns null when nothing is pending. In that case no service call is
                // made, but bDirty is still cleared.
                if (changedDataSet != null)
                {
                    OpusGlobal.Instance().MainWebService.SaveMaterialsDynamic(changedDataSet);                    
                    this.materialDS.AcceptChanges();
                }

                bDirty = false;
            }
            catch (Exception ex)
            {
                UserMessage.ShowInformation(ex.Message);
            }
        }

        /// <summary>
        /// Connects the panel buttons, the grid's layout, row and cell-button events, and the
        /// closing of the groups dialog to this form's handlers.
        /// </summary>
        private void InitEvents()
        {
            this.buttonPanel1.NewButton_Click += this.buttonPanel1_NewButton_Click;
            this.buttonPanel1.SaveButton_Click += this.buttonPanel1_SaveButton_Click;
            this.buttonPanel1.OKButton_Click += this.buttonPanel1_OKButton_Click;
            this.buttonPanel1.CancelButton_Click += this.buttonPanel1_CancelButton_Click;
            this.buttonPanel1.DeleteButton_Click += this.buttonPanel1_DeleteButton_Click;
            this.buttonPanel1.ToolBoxButton_Click += this.buttonPanel1_ToolBoxButton_Click;
            this.grdMaterial.InitializeLayout += this.grdMaterial_InitializeLayout;
            this.grdMaterial.ClickCellButton += this.grdMaterial_ClickCellButton;
            this.grdMaterial.InitializeRow += this.grdMaterial_InitializeRow;
            this._frmGroups.FormClosing += this._frmGroups_FormClosing;
        }

        /// <summary>
        /// Appends one TreatmentCodeItem for each link row of the material, then sorts the list
        /// with its default comparer. Any failure, such as a link to a code that is missing from
        /// TreatmentCode, is shown as an error and leaves the list partly filled.
        /// </summary>
        public void SetValuesForViewColumn(ref ArrayList itemsList, string materialGUID)
        {
            try
            {
                // This sets the RowFilter on the link table's shared DefaultView, and the filter
                // stays in place after the method returns. Rows that are marked deleted are not
                // part of the view, so removed links do not appear.
                this.ApplylnkTreatmentCodeRowFilter("MaterialRegister_GUID = '" + materialGUID + "'");

                foreach (System.Data.DataRowView drv in this.materialDS.Tables["lnkMaterialTreatmentCode"].DefaultView)
                {
                    TreatmentCodeItem _treatmentCodeItem = new TreatmentCodeItem();

                    _treatmentCodeItem.treatmentCodeID = (int)drv["TreatmentCode_ID"];
                    _treatmentCodeItem.priceGUID = materialGUID;
                    _treatmentCodeItem.itemName = this.materialDS.Tables["TreatmentCode"].Select("TreatmentCodeID = " + drv["TreatmentCode_ID"].ToString())[0]["FullName"].ToString();

                    itemsList.Add(_treatmentCodeItem);
                }

                itemsList.Sort();
            }
            catch (Exception ex)
            {
                UserMessage.ShowError(ex.Message);
            }
        }

        /// <summary>
        /// Sets the RowFilter on the DefaultView that every user of the lnkMaterialTreatmentCode
        /// table shares.
        /// </summary>
        public void ApplylnkTreatmentCodeRowFilter(string filter)
        {
            this.materialDS.Tables["lnkMaterialTreatmentCode"].DefaultView.RowFilter = filter;
        }

        /// <summary>
        /// Joins the item names with " , " and then trims trailing commas and spaces. Example: "A"
        /// and "B" give "A , B , ", which becomes "A , B". An empty list gives "".
        /// </summary>
        public string GetTextForCell(ref ArrayList list)
        {
            System.Text.StringBuilder sb = new System.Text.StringBuilder();

            foreach (TreatmentCodeItem _treatmentCodeItem in list)
            {
                sb.Append(_treatmentCodeItem.itemName);
                sb.Append(" , ");
            }

            if (sb.Length > 0)
            {
                // Replaces the whole built text with its trimmed form. Trailing commas or spaces
                // that belong to the last name are trimmed as well.
                sb.Replace(sb.ToString(), sb.ToString().TrimEnd(new char[] { ',', ' ' }));
            }

            return sb.ToString();
        }

        #endregion

        #region EventHandlings

        /// <summary>
        /// Places the form at the top left. When it has a parent it fills the parent's client area.
        /// Otherwise it opens as an 800x600 normal window instead of the designer's maximized
        /// state.
        /// </summary>
        private void frmMaterials_Load(object sender, EventArgs e)
        {
            this.Location = new Point(0, 0);

            if (this.Parent != null)
            {
                this.Width = this.Parent.ClientRectangle.Width;
                this.Height = this.Parent.ClientRectangle.Height;
            }
            else
            {
                this.Width = 800;
                this.Height = 600;
                this.WindowState = FormWindowState.Normal;
            }
        }

        /// <summary>
        /// ItemCheck fires before the check state changes, so e.NewValue is the state the item is
        /// about to have. Each change updates the active cell's tag list, the link table and the
        /// cell text together.
        /// </summary>
        private void ListBox_ItemCheck(object sender, ItemCheckEventArgs e)
        {
            try
            {
                if (this.grdMaterial.ActiveCell != null && _canFireCheckedEvent)
                {
                    // The dialog list holds shared template items, so a new item is built for the
                    // cell's list and the material GUID is stored in it as priceGUID.
                    TreatmentCodeItem _treatmentCodeItem = (TreatmentCodeItem)((OpusCheckedListBox)sender).Items[e.Index];
                    ArrayList _listOfItems = (ArrayList)this.grdMaterial.ActiveCell.Tag;
                    if (e.NewValue == CheckState.Checked)
                    {
                        TreatmentCodeItem _treatmentCodeItem_tmp = new TreatmentCodeItem();
                        _treatmentCodeItem_tmp.treatmentCodeID = _treatmentCodeItem.treatmentCodeID;

                        _treatmentCodeItem_tmp.priceGUID = this.grdMaterial.ActiveCell.Row.Cells["MaterialRegisterGUID"].Value.ToString();
                        _treatmentCodeItem_tmp.itemName = _treatmentCodeItem.itemName;
                        _listOfItems.Add(_treatmentCodeItem_tmp);
                        _listOfItems.Sort();

                        // Update changes are made in lnkMaterialTreatmentCode table on live
                        this.InsertTreatmentCodeItem(_treatmentCodeItem_tmp.priceGUID, _treatmentCodeItem_tmp.treatmentCodeID);                        
                    }
                    else
                    {
                        // -9 marks "not found". An item that is missing from the list, or one
                        // without a priceGUID, leaves the list and the table unchanged.
                        string priceGUID = "";
                        int inx = -9;
                        for (int i = 0; i < _listOfItems.Count; i++)
                        {
                            TreatmentCodeItem _treatmentCodeItem_tmp = (TreatmentCodeItem)_listOfItems[i];

                            if (_treatmentCodeItem_tmp.treatmentCodeID == _treatmentCodeItem.treatmentCodeID)
                            {
                                inx = i;
                                priceGUID = _treatmentCodeItem_tmp.priceGUID;
                                break;
                            }
                        }

                        if (inx != -9 && priceGUID != "")
                        {
                            _listOfItems.RemoveAt(inx);

                            // Update changes are made in lnkMaterialTreatmentCode table on live
                            this.RemoveTreatmentCodeItem(priceGUID, _treatmentCodeItem.treatmentCodeID);
                        }
                    }

                    // Rebuilds the visible text from the updated list and stores the same list
                    // back in the tag.
                    this.grdMaterial.ActiveCell.Value = GetTextForCell(ref _listOfItems);
                    this.grdMaterial.ActiveCell.Tag = _listOfItems;
                }
            }
            catch (Exception ex)
            {
                base.HandleError(ex);
            }

        }

        /// <summary>
        /// Closes the gate before the list boxes are touched again, and clears their selection
        /// highlight. Check marks are left alone and are reset on the next
        /// HandleTreatmentCodeClick.
        /// </summary>
        private void _frmGroups_FormClosing(object sender, FormClosingEventArgs e)
        {
            _canFireCheckedEvent = false;

            this._frmGroups.SurfaceRelatedListBox.ClearSelected();
            this._frmGroups.OrthoCategoryListBox.ClearSelected();
        }

        /// <summary>
        /// Runs for each row the grid initializes. It rebuilds the row's linked-code list from the
        /// link table and stores it as the TreatmentCodeView cell's Tag, which
        /// HandleTreatmentCodeClick and ListBox_ItemCheck rely on.
        /// </summary>
        private void grdMaterial_InitializeRow(object sender, InitializeRowEventArgs e)
        {
            string materialGUID = "";
            ArrayList itemsList = new ArrayList();

            materialGUID = e.Row.Cells["MaterialRegisterGUID"].Value.ToString();

            this.SetValuesForViewColumn(ref itemsList, materialGUID);

            e.Row.Cells["TreatmentCodeView"].Value = GetTextForCell(ref itemsList);
            e.Row.Cells["TreatmentCodeView"].Tag = itemsList;
        }

        /// <summary>
        /// TreatmentCodeView is the grid column styled as an edit button, and clicking its button
        /// opens the groups dialog for that cell.
        /// </summary>
        private void grdMaterial_ClickCellButton(object sender, CellEventArgs e)
        {
            this.HandleTreatmentCodeClick();
        }

        /// <summary>
        /// Adds the unbound TreatmentCodeView column as the first visible column. It has an edit
        /// button and cannot be typed into, so it changes only through the groups dialog.
        /// </summary>
        private void grdMaterial_InitializeLayout(object sender, InitializeLayoutEventArgs e)
        {
            e.Layout.Bands[0].Columns.Add("TreatmentCodeView", "Groups");
            e.Layout.Bands[0].Columns["TreatmentCodeView"].Width = 200;
            e.Layout.Bands[0].Columns["TreatmentCodeView"].DataType = typeof(string);
            e.Layout.Bands[0].Columns["TreatmentCodeView"].Style = Infragistics.Win.UltraWinGrid.ColumnStyle.EditButton;
            e.Layout.Bands[0].Columns["TreatmentCodeView"].CellActivation = Activation.NoEdit;
            e.Layout.Bands[0].Columns["TreatmentCodeView"].Header.VisiblePosition = 0;
            e.Layout.Bands[0].Columns["OpusArticleType"].Hidden = true;
            e.Layout.Bands[0].Columns["TreatmentCodeView"].Header.Caption = Resources.frmMaterialGroupsHeader;
            e.Layout.Bands[0].Columns["ArticleID"].Header.Caption = Resources.frmMaterialArticleIDHeader;
            e.Layout.Bands[0].Columns["ArticleNumber"].Header.Caption = Resources.frmMaterialArticleNumberHeader;
            e.Layout.Bands[0].Columns["ArticleName"].Header.Caption = Resources.frmMaterialArticleNameHeader;
            e.Layout.Bands[0].Columns["PrintOutText"].Header.Caption = Resources.frmMaterialPrintOutText;
            e.Layout.Bands[0].Columns["OpusRegDate"].Header.Caption = Resources.frmMaterialOpusRegDateHeader;
            e.Layout.Bands[0].Columns["ManufacturingDate"].Header.Caption = Resources.frmMaterialManufacturingDateHeader;
            e.Layout.Bands[0].Columns["ExpireDate"].Header.Caption = Resources.frmMaterialExpireDateHeader;
            e.Layout.Bands[0].Columns["BatchID"].Header.Caption = Resources.frmMaterialBatchIDHeader;
            e.Layout.Bands[0].Columns["Manufacturer"].Header.Caption = Resources.frmMaterialManufacturerHeader;
            e.Layout.Bands[0].Columns["InUse"].Header.Caption = Resources.frmMaterialInUseHeader;
            this.grdMaterial.DisplayLayout.Override.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.True;
            this.grdMaterial.DisplayLayout.Override.FilterUIType = Infragistics.Win.UltraWinGrid.FilterUIType.FilterRow;
            this.grdMaterial.DisplayLayout.Override.FilterClearButtonLocation = Infragistics.Win.UltraWinGrid.FilterClearButtonLocation.RowAndCell;
            
            // Passing false sorts the rows ascending by their group text rather than descending.
            this.grdMaterial.DisplayLayout.Bands[0].SortedColumns.Add("TreatmentCodeView", false);
        }

        /// <summary>
        /// Adds a material row with defaults for the current tab, makes its group cell active, and
        /// opens the groups dialog so codes can be assigned at once.
        /// </summary>
        private void buttonPanel1_NewButton_Click(object sender, EventArgs e)
        {
            try
            {
                DataRow newMaterial = this.materialDS.Tables["MaterialRegister"].NewRow();
                bDirty = true;
                newMaterial["MaterialRegisterGUID"] = Guid.NewGuid();
                newMaterial["InUse"] = 1;

                // Matches the tab filter, so the new row stays visible. Example: on the Bonding
                // tab selectedTab is 2 and the type is 3. While selectedTab is still -1 the type
                // is 0.
                newMaterial["OpusArticleType"] = this.selectedTab + 1;
                newMaterial["ArticleNumber"] = "";
                newMaterial["ArticleName"] = "";
                newMaterial["PrintOutText"] = "";
                newMaterial["OpusRegDate"] = DateTime.Now.ToShortDateString();

                this.materialDS.Tables["MaterialRegister"].Rows.Add(newMaterial);
                // Picks the last row of the grid's row collection as the new one and activates its
                // group cell, which HandleTreatmentCodeClick needs.
                this.grdMaterial.ActiveCell = this.grdMaterial.Rows[this.grdMaterial.Rows.Count - 1].Cells["TreatmentCodeView"];
            }
            catch (SqlException ex)
            {
                throw ex;
            }

            this.HandleTreatmentCodeClick();
        }

        private void buttonPanel1_CancelButton_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        private void buttonPanel1_OKButton_Click(object sender, EventArgs e)
        {
            this.SaveData();
            this.Close();
        }

        private void buttonPanel1_SaveButton_Click(object sender, EventArgs e)
        {            
            this.SaveData();
        }

        /// <summary>
        /// Opens the toolbox modally. It then unhides every optional column and re-runs
        /// ConfigureGrid, so the setting as it stands after the dialog decides visibility again,
        /// since ConfigureGrid can only hide columns.
        /// </summary>
        private void buttonPanel1_ToolBoxButton_Click(object sender, EventArgs e)
        {
            frmMaterialToolbox _frmToolBox = new frmMaterialToolbox();
            _frmToolBox.ShowDialog(this);
            this.grdMaterial.DisplayLayout.Bands[0].Columns["ArticleID"].Hidden = false;
            this.grdMaterial.DisplayLayout.Bands[0].Columns["ArticleNumber"].Hidden = false;
            this.grdMaterial.DisplayLayout.Bands[0].Columns["ArticleName"].Hidden = false;
            this.grdMaterial.DisplayLayout.Bands[0].Columns["OpusRegDate"].Hidden = false;
            this.grdMaterial.DisplayLayout.Bands[0].Columns["ManufacturingDate"].Hidden = false;
            this.grdMaterial.DisplayLayout.Bands[0].Columns["ExpireDate"].Hidden = false;
            this.grdMaterial.DisplayLayout.Bands[0].Columns["BatchID"].Hidden = false;
            this.grdMaterial.DisplayLayout.Bands[0].Columns["Manufacturer"].Hidden = false;
            this.ConfigureGrid();
        }

        /// <summary>
        /// Deletes the selected materials, and their link rows, after confirmation. It saves right
        /// away, or rejects all pending changes when the user declines to remove links.
        /// </summary>
        private void buttonPanel1_DeleteButton_Click(object sender, EventArgs e)
        {
            try
            {
                bool bShouldSave = false;

                 // Exit cell edit mode
                this.grdMaterial.PerformAction(UltraGridAction.ExitEditMode);

                List<System.Guid> materialGuids = new List<Guid>();
                // With no rows selected, bShouldSave stays false and nothing is saved or rejected.
                if (this.grdMaterial.Selected.Rows.Count != 0)
                    {
                        if (UserMessage.ShowWarningQuestion(this, String.Format(Resources.frmMaterial_ConfirmDelete, this.grdMaterial.Selected.Rows.Count.ToString())) == DialogResult.Yes)
                        {
                            this.bDirty = true;
                            // false keeps the grid from showing its own delete prompt, because
                            // confirmation was already asked above.
                            this.grdMaterial.DeleteSelectedRows(false);

                            // Determine the removed items
                            foreach (DataRow drRow in this.materialDS.GetChanges().Tables["MaterialRegister"].Rows)
                            {
                                if (drRow.RowState != System.Data.DataRowState.Deleted)
                                {
                                    continue;
                                }

                                Guid id = (Guid)drRow["MaterialRegisterGUID", System.Data.DataRowVersion.Original];
                                if (!materialGuids.Contains(id))
                                {
                                    materialGuids.Add(id);
                                }
                            }

                            // Delete related records on lnkMaterialTreatmentCode with removed items
                            int noOfUsedMaterial = 0;
                            // Select() with no filter returns every row in the table regardless of
                            // the DefaultView RowFilter. The count therefore covers all link rows
                            // of the removed materials.
                            foreach (DataRow drRow in this.materialDS.Tables["lnkMaterialTreatmentCode"].Select())
                            {
                                Guid materialGuid = (Guid)drRow["MaterialRegister_GUID"];
                                if (materialGuids.Contains(materialGuid))
                                {
                                    drRow.Delete();
                                    noOfUsedMaterial++;
                                }
                            }
                            if (noOfUsedMaterial > 0)
                            {
                                // Declining leaves bShouldSave false, and the rejection below then
                                // undoes both the material and the link deletions.
                                if(UserMessage.ShowWarningQuestionOKCancel(this, String.Format(Resources.frmMaterial_ResetMaterialLinkedTreatment, noOfUsedMaterial)) == DialogResult.OK)
                                {
                                    bShouldSave = true;
                                    // When user presses OK -> all treatmentprice changes would be resetted after save operation.
                                }
                                else
                                {
                                    bShouldSave = false;
                                }
                            }
                            else
                            {
                                bShouldSave = true;
                            }

                        }
                        else
                        {
                            this.grdMaterial.Selected.Rows.Clear();
                        }
                    }

                // Persist changes when delete operation is OK
                if (bShouldSave)
                {
                    this.SaveData();

                    // bDirty is false only if SaveData finished without an exception, so the
                    // service reset runs only after the deletions were stored.
                    if (!this.bDirty)
                    {
                        ResetTreatmentMaterials(materialGuids);
                    }
                }
                else if (materialGuids.Count > 0)
                {
                    // RejectChanges reverts every pending change in the DataSet, not only these
                    // deletions. Edits made since the last save are therefore lost as well.
                    this.materialDS.RejectChanges();
                }
                
            }
            catch (Exception ex)
            {
                base.HandleError(ex);
                return;
            }
        }

        /// <summary>
        /// Loads the full treatment price list and passes it to the service together with the
        /// deleted material GUIDs.
        /// </summary>
        private static void ResetTreatmentMaterials(List<Guid> materialGuids)
        {
            DataSet treatmentPriceList = OpusGlobal.Instance().MainWebService.GetAllTreaments();
            OpusGlobal.Instance().MainWebService.ResetTreatmentMaterials(materialGuids, treatmentPriceList);
        }

        /// <summary>
        /// Writes the checked item's ID into the active row's TreatmentCode_ID cell. Unchecking
        /// does nothing.
        /// </summary>
        private void CheckedListBox_ItemCheck(object sender, ItemCheckEventArgs e)
        {
            try
            {
                 int itemCode;                 
                TreatmentCodeItem _treatmentCodeItem = (TreatmentCodeItem)((OpusCheckedListBox)sender).Items[e.Index];                
                if (e.NewValue == CheckState.Checked)
                {
                    //set the item by the item code                  
                    itemCode = _treatmentCodeItem.treatmentCodeID;

                    this.grdMaterial.ActiveRow.Cells["TreatmentCode_ID"].Value = itemCode;
                }                
            }
            catch (Exception ex)
            {
                base.HandleError(ex);
            }
        }

        /// <summary>
        /// Maps each tab Tag to its index and replaces the OpusArticleType filter with index + 1.
        /// Example: "Cement" gives selectedTab 4 and shows only type 5. A Tag that is not listed
        /// changes nothing.
        /// </summary>
        private void ultraTabStripControl1_SelectedTabChanged(object sender, SelectedTabChangedEventArgs e)
        {
            //Material
            if (e.Tab.Tag.Equals("Materials"))
            {
                selectedTab = 0;
                this.grdMaterial.Rows.ColumnFilters["OpusArticleType"].ClearFilterConditions();
                this.grdMaterial.Rows.ColumnFilters["OpusArticleType"].FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, 1);
                this.Text = Resources.frmMaterial_Text_AddMaterial;
            }
            //Liner
            else if (e.Tab.Tag.Equals("Liner"))
            {
                selectedTab = 1;
                this.grdMaterial.Rows.ColumnFilters["OpusArticleType"].ClearFilterConditions();
                this.grdMaterial.Rows.ColumnFilters["OpusArticleType"].FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, 2);
                this.Text = Resources.frmMaterial_Text_AddLiner;
            }
            //Bonding
            else if (e.Tab.Tag.Equals("Bonding"))
            {
                selectedTab = 2;
                this.grdMaterial.Rows.ColumnFilters["OpusArticleType"].ClearFilterConditions();
                this.grdMaterial.Rows.ColumnFilters["OpusArticleType"].FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, 3);
                this.Text = Resources.frmMaterial_Text_AddBonding;
            }
            //Etch
            else if (e.Tab.Tag.Equals("Etch"))
            {
                selectedTab = 3;
                this.grdMaterial.Rows.ColumnFilters["OpusArticleType"].ClearFilterConditions();
                this.grdMaterial.Rows.ColumnFilters["OpusArticleType"].FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, 4);
                this.Text = Resources.frmMaterial_Text_AddEtch;
            }
            //Cement
            else if (e.Tab.Tag.Equals("Cement"))
            {
                selectedTab = 4;
                this.grdMaterial.Rows.ColumnFilters["OpusArticleType"].ClearFilterConditions();
                this.grdMaterial.Rows.ColumnFilters["OpusArticleType"].FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, 5);
                this.Text = Resources.frmMaterial_Text_AddCement;
            }
            //System
            else if (e.Tab.Tag.Equals("System"))
            {
                selectedTab = 5;
                this.grdMaterial.Rows.ColumnFilters["OpusArticleType"].ClearFilterConditions();
                this.grdMaterial.Rows.ColumnFilters["OpusArticleType"].FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, 6);
                this.Text = Resources.frmMaterial_Text_AddSystem;
            }
            //Irrigation
            else if (e.Tab.Tag.Equals("Irrigation"))
            {
                selectedTab = 6;
                this.grdMaterial.Rows.ColumnFilters["OpusArticleType"].ClearFilterConditions();
                this.grdMaterial.Rows.ColumnFilters["OpusArticleType"].FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, 7);
                this.Text = Resources.frmMaterial_Text_AddIrrigation;
            }
            else if (e.Tab.Tag.Equals("TopFilling"))
            {
                selectedTab = 7;
                this.grdMaterial.Rows.ColumnFilters["OpusArticleType"].ClearFilterConditions();
                this.grdMaterial.Rows.ColumnFilters["OpusArticleType"].FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, 8);
                this.Text = Resources.frmMaterial_Text_AddTopFilling;
            }
        }

        /// <summary>
        /// Marks the form dirty as soon as any cell is activated, even if nothing is edited later.
        /// DBNull.ToString() is also "", so a DBNull registration date gets today's date as well as
        /// an empty one.
        /// </summary>
        private void grdMaterial_BeforeCellActivate(object sender, CancelableCellEventArgs e)
        {
            bDirty = true;
            //if OpusRegDate is empty then fill today's date
            if (e.Cell.Column.Key == "OpusRegDate" && e.Cell.Value != null && e.Cell.Value.ToString() == "")
            {
                e.Cell.Value = DateTime.Today;
            }
        }

        /// <summary>
        /// Leaves only the chosen tab visible. When the selection changes, SelectedTabChanged
        /// updates selectedTab and the grid filter again. An index outside 0..7 throws.
        /// </summary>
        public void SetSelectedTab(int index)
        {
            this.HideTabs();
            selectedTab = index;
            this.ultraTabStripControl1.SelectedTab = this.ultraTabStripControl1.Tabs[index];
            this.ultraTabStripControl1.Tabs[index].Visible = true;
        }

        private void HideTabs()
        {
            foreach (UltraTab tmp in this.ultraTabStripControl1.Tabs)
            {                
                tmp.Visible = false;
            }

        }

        /// <summary>
        /// The indexes follow the designer's tab order: Materials, Liner, Bonding, Etch, Cement,
        /// System, Irrigation and Top filling.
        /// </summary>
        public override void Translate()
        {
            this.ultraTabStripControl1.Tabs[0].Text = Resources.frmMaterials_Tab_Material;
            this.ultraTabStripControl1.Tabs[1].Text = Resources.frmMaterials_Tab_Liner;
            this.ultraTabStripControl1.Tabs[2].Text = Resources.frmMaterial_Tab_Bonding;
            this.ultraTabStripControl1.Tabs[3].Text = Resources.frmMaterial_Tab_Etch;
            this.ultraTabStripControl1.Tabs[4].Text = Resources.frmMaterials_Tab_Cement;
            this.ultraTabStripControl1.Tabs[5].Text = Resources.frmMaterials_Tab_System;
            this.ultraTabStripControl1.Tabs[6].Text = Resources.frmMaterials_Tab_Irrigation;            
            this.ultraTabStripControl1.Tabs[7].Text = Resources.frmMaterials_Tab_TopFilling;
        }

        /// <summary>
        /// Asks to save only when something is marked dirty and the user has Update access on
        /// Materials. Answering no closes the form without saving.
        /// </summary>
        private void frmMaterials_FormClosing(object sender, FormClosingEventArgs e)
        {
            if (bDirty && OpusGlobal.Instance().Permission.HasAccess(OPUS.Main.Entity.Materials, OPUS.Main.Permission.Update))
            {
                if (UserMessage.ShowQuestion(Resources.ResText_SaveChangesQuestion) ==  DialogResult.Yes)
                {
                    SaveData();
                }
            }
            
        }

        /// <summary>
        /// Passes IsStartedFromElderix to the global helper after the form has closed.
        /// </summary>
        private void frmMaterials_FormClosed(object sender, FormClosedEventArgs e)
        {
            // Minimize Opus in taskbar after closing if started from Elderix
            OpusGlobal.Instance().ElderixMinimizeOpusToTaskBar(IsStartedFromElderix);
        }

        #endregion
    }
}
