/*
 * Loads one planner note by ID from the scheduler web service into a DataSet and shows it in a
 * modal frmPlannerNote dialog where it can be viewed, created, edited or deleted. The constructor
 * fetches and binds the data, and adds a blank note when none was returned. All buttons work
 * through one BindingManagerBase over the "PlannerNote" table. Saving first commits the pending
 * edit, then sends only the changed rows to the service, merges the result back and rebinds the
 * form. DisableControls switches the buttons depending on whether a current row exists.
 */
using System;
using System.Collections.Generic;

using System.Windows.Forms;
using System.Data;
using OPUS.UI.General;
using OPUS.Data.Main;
using OPUS.Global;

namespace OPUS.UI.Scheduler
 


{
    class PlannerNoteUI : BaseUI
    {

        private UIScheduler _objUI;

        private bool _loadingData;
        private BindingManagerBase _bmPlannerNote;
        private bool _dirty;
        private Int32 _plannerNoteID;
        private DataSet _dsPlannerNote;
        private DateTime _plannerDate;
        private Resource _plannerResource;

        protected internal UIScheduler objUI
        {
            get
            {
                return _objUI;
            }
            set
            {
                _objUI = value;
            }

        }


        protected internal frmPlannerNote frmPlannerNote
        {
            get
            {
                return (frmPlannerNote)frm;
            }
            set
            {
                frm = value;
            }
        }

        protected PlannerNoteUI()
        {
        }

         /// <summary>
         /// The order matters here. The form must exist before InitializeComponent wires its button
         /// events, and GetPlannerNote must set bmPlannerNote before its Position is read. A
         /// position of -1 means the returned table has no row, so AddNew starts one.
         /// </summary>
         public PlannerNoteUI(UIScheduler objUI, Int32 plannerNoteID, DateTime plannerDate, Resource plannerResource) : base()
        {
            this._objUI = objUI;
                this._plannerNoteID = plannerNoteID;
                this._plannerDate = plannerDate;
                this._plannerResource = plannerResource;


                frmPlannerNote = new frmPlannerNote();
                InitializeComponent();

            



                GetPlannerNote();
            if (bmPlannerNote.Position<0)
            {
            AddNew(); 
            }
            DisableControls();

        }

        protected internal BindingManagerBase bmPlannerNote
        {
            get
            {
                return _bmPlannerNote;
            }
            set
            {
                _bmPlannerNote = value;
            }
        }
        protected internal bool dirty
        {
            get
            {
                return _dirty;
            }
            set
            {
                _dirty = value;
            }
        }

        protected internal Int32 plannerNoteID
        {
            get
            {
                return _plannerNoteID;
            }
            set
            {
                _plannerNoteID = value;
            }
        }

        protected internal DataSet dsPlannerNote
        {
            get
            {
                return _dsPlannerNote;
            }
            set
            {
                _dsPlannerNote = value;
            }
        }


        protected internal DateTime plannerDate
        {
            get
            {
                return _plannerDate;
            }
            set
            {
                _plannerDate = value;
            }
        }

        protected internal Resource plannerResource
        {
            get
            {
                return _plannerResource;
            }
            set
            {
                _plannerResource = value;
            }
        }

 

        /// <summary>
        /// Shows the dialog modally over owner and blocks until it closes.
        /// </summary>
        public void Display(Form owner)
        {
            frmPlannerNote.ShowDialog(owner);
        }

        public void Dispose()
        {
            frmPlannerNote.Dispose();
        }

        private void InitializeComponent()
        {
            this.frmPlannerNote.Save_Click += new System.EventHandler(this.cmdSave_Click);
            this.frmPlannerNote.Close_Click += new System.EventHandler(this.cmdClose_Click);
            this.frmPlannerNote.New_Click += new System.EventHandler(this.cmdNew_Click);
            this.frmPlannerNote.Delete_Click += new System.EventHandler(this.cmdDelete_Click);
        }

        /// <summary>
        /// The dialog closes only when no changes are left pending afterwards. That happens when
        /// nothing changed or the save went through. If validation failed, the changes stay pending
        /// and the dialog stays open.
        /// </summary>
        public void cmdSave_Click(System.Object sender, System.EventArgs e)
        {

            SavePlannerNote();

            if (!dsPlannerNote.HasChanges())
            {
                frmPlannerNote.Close();
            }
        }
        private void SavePlannerNote()
        {
            try
            {
                Cursor.Current = Cursors.WaitCursor;
                // Commits the current row's edit so that GetChanges below can see it.
                EndCurrentUpdate();

                // GetChanges returns null when nothing changed, and then the service is not
                // called.
                DataSet _dsChanges = dsPlannerNote.GetChanges();

                if (_dsChanges != null)
                {
                    frmPlannerNote.Validate();
                    // Only when every bound control passes the error provider is the change set
                    // sent; on failure the changes stay pending and Save leaves the dialog open.
                    if (frmPlannerNote.ErrorProvider.Validate())
                    {
                        _dsChanges = OpusGlobal.Instance().SchedulerWebService.SavePlannerNoteDynamic(_dsChanges);

                        //  clear deleted rows before merging.
                        DataTable _dtPlannerNote = dsPlannerNote.Tables["PlannerNote"];
                        // Rows already marked Deleted are dropped from the local table before the
                        // returned rows are merged back. AcceptChanges then clears the Added and
                        // Modified states.
                        foreach (DataRow deletedRow in _dtPlannerNote.Select("", "", DataViewRowState.Deleted))
                        {
                            _dtPlannerNote.Rows.Remove(deletedRow);
                        }
                        if (_dsChanges != null)
                        {
                            dsPlannerNote.Merge(_dsChanges, false);

                        }
                        dsPlannerNote.AcceptChanges();
                    }
                }
                
                // This runs even when validation failed, so the form is rebound over the
                // still-pending changes.
                dirty = false;


                RebindDataSets();


                Cursor.Current = Cursors.Default;
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
        /// <summary>
        /// For a row that is still new, this stamps the active employee's ActorID and plannerDate
        /// as a short date string. It also sets Resource_ID, but only for a non-virtual resource.
        /// For a virtual resource the column stays DBNull, and Position_Changed then shows the
        /// employee's first name. After EndCurrentEdit the row is no longer new, so
        /// Position_Changed can fill the resource label. An existing row is committed only if it is
        /// being edited.
        /// </summary>
        protected virtual void EndCurrentUpdate()
        {
            if (bmPlannerNote.Position >=0)
            {
                DataRowView objRow = (DataRowView)bmPlannerNote.Current;
                if (objRow.IsNew)
                {

                            objRow["Employee_ID"] = OpusGlobal.Instance().ActiveEmployee.ActorID;

                        objRow["PlannerDate"] = plannerDate.ToShortDateString();


                    if (!plannerResource.Virtual)
                    {
                        objRow["Resource_ID"] = plannerResource.ID;
                    }
                    bmPlannerNote.EndCurrentEdit();
                    Position_Changed(bmPlannerNote, new EventArgs());
                }
                else
                {
                    if (objRow.IsEdit)
                    {
                        bmPlannerNote.EndCurrentEdit();
                    }
                }
            }
        }
        public void cmdClose_Click(System.Object sender, System.EventArgs e)
        {
            frmPlannerNote.Close();

        }
        /// <summary>
        /// Replaces the whole DataSet with the note fetched by plannerNoteID and rebinds every
        /// control to the new instance.
        /// </summary>
        protected internal virtual void GetPlannerNote()
        {
            dsPlannerNote = OpusGlobal.Instance().SchedulerWebService.GetPlannerNoteByID(plannerNoteID);
            RebindDataSets();
        }
        
        protected virtual void ClearControls()
        {
    
            frmPlannerNote.txtNote.Text = "";
            frmPlannerNote.lblDateData.Text = "";
            frmPlannerNote.lblResourceData.Text = "";

        }
        /// <summary>
        /// Both bindings use the data member path "PlannerNote.*" on the same DataSet. WinForms
        /// therefore ties them to the same manager that RebindDataSets takes from
        /// BindingContext[dsPlannerNote, "PlannerNote"].
        /// </summary>
        protected virtual void SetDataBoundControls()
        {

            _loadingData = true;
            frmPlannerNote.txtNote.DataBindings.Add("Text", dsPlannerNote, "PlannerNote.Note");
            frmPlannerNote.lblDateData.DataBindings.Add("Text", dsPlannerNote, "PlannerNote.PlannerDate");

           

            _loadingData = false;

            


        }

        /// <summary>
        /// Fills the resource label for the current row; a new row is skipped. When Resource_ID is
        /// DBNull, the label shows the first name of the employee found by Employee_ID. Otherwise
        /// the resource list is fetched and filtered. For example, Resource_ID 7 gives the filter
        /// "ResourceID = 7". If no row matches, the label ends up empty.
        /// </summary>
        protected void Position_Changed(System.Object sender, System.EventArgs e)
        {
            _loadingData = true;
            if (bmPlannerNote.Position >=0)
            {
                DataRowView objRow = (DataRowView)bmPlannerNote.Current;
                if (objRow.IsNew)
                {
                    return;
                }


                string _resourceEmployee="";
                
                if (objRow["Resource_ID"] ==DBNull.Value)
                {
                   
                    _resourceEmployee = OpusGlobal.Instance().DSControlFiller.Employee.FindByActorID((Int32)objRow["Employee_ID"]).FirstName;
                }
                else
                {
                    DataRow[] _drows = OpusGlobal.Instance().SchedulerWebService.GetResourceList(true).Tables["Resource"].Select("ResourceID = " + objRow["Resource_ID"].ToString());
                    if (_drows.Length > 0)
                    {
                        _resourceEmployee = _drows[0]["ResourceName"].ToString();

                    }

                }




                frmPlannerNote.lblResourceData.Text = _resourceEmployee;
            }
          
            dirty = false;
            _loadingData = false;

        }
        /// <summary>
        /// Removes the old bindings before adding new ones, then takes the manager for the current
        /// DataSet. It calls Position_Changed once directly so that the resource label is filled
        /// without waiting for a position change.
        /// </summary>
        protected virtual void RebindDataSets()
        {


            ClearControls();
            ClearDataBoundControls(frmPlannerNote.Controls);

            SetDataBoundControls();
            bmPlannerNote = frmPlannerNote.BindingContext[dsPlannerNote, "PlannerNote"];

          
            bmPlannerNote.PositionChanged += new EventHandler(this.Position_Changed);
                Position_Changed(bmPlannerNote, new EventArgs());

        }
        /// <summary>
        /// The first EndCurrentUpdate commits any row in progress. The second one stamps and
        /// commits the row just added, so it becomes an Added row that the next save will send.
        /// </summary>
        public void AddNew()
        {
            EndCurrentUpdate();
            bmPlannerNote.AddNew();
            EndCurrentUpdate();
            DisableControls();
        }


        public void cmdNew_Click(System.Object sender, System.EventArgs e)
        {

            AddNew();
        }


        /// <summary>
        /// The current row is removed and saved straight away. If removing it leaves no rows,
        /// DisableControls turns the form back into its empty state.
        /// </summary>
        public void cmdDelete_Click(System.Object sender, System.EventArgs e)
        {
            try
            {
                bmPlannerNote.RemoveAt(bmPlannerNote.Position);
                SavePlannerNote();

                DisableControls();

            }
            catch (Exception ex)
            {
                HandleError
 (ex);
            }
        }
        /// <summary>
        /// With a current row, the note is editable and Save and Delete are enabled, but New is
        /// disabled. With no row (Position -1), the note is read-only and only New is enabled.
        /// </summary>
        private void DisableControls()
        {
            if (bmPlannerNote.Position >=0)
            {
                frmPlannerNote.txtNote.ReadOnly = false;
                frmPlannerNote.cmdNew.Enabled = false;
                frmPlannerNote.cmdSave.Enabled = true;
                frmPlannerNote.cmdDelete.Enabled = true;

            }
            else
            {
                frmPlannerNote.txtNote.ReadOnly = true;
                frmPlannerNote.cmdNew.Enabled = true;
                frmPlannerNote.cmdSave.Enabled = false;
                frmPlannerNote.cmdDelete.Enabled = false;
            }




        }

    }
}
