/*
 * Hosts a pivot report workspace. A popup lets the user pick a report type and, narrowed by
 * business and user, a saved report; the form then builds a PivotUserControl below the popup for a
 * new or stored report. Saved reports are loaded into _dsReports and listed through _dwReports,
 * whose RowFilter is rebuilt whenever the type combo or the business/user control changes.
 * Creating or opening a report first unhooks and removes any current pivot control and then hooks
 * the new one's events back to this form, so one control is shown at a time. Save, Save As and
 * both delete paths edit rows in _dsReports, send the whole set to the web service and keep the
 * set it returns.
 */
namespace OPUS.UI.Main
{
  using System;
  using System.Collections.Generic;
  using System.Data;
  using System.Drawing;
  using System.Linq;
  using System.Windows.Forms;
  using OPUS.BusinessLogic.Controllers;
  using OPUS.Data;
  using OPUS.General;
  using OPUS.Global;
  using OPUS.Main;
  using OPUS.UI.General;
  using DevExpress.XtraEditors.Repository;
  using UI.Main.Properties;
  using System.Xml.Linq;
  public partial class frmPivotReport : frmBase
  {
    /// <summary>
    /// Becomes true the first time the popup opens, once ctrlBusinessUser.Fill has run, so the
    /// business and user lists load lazily and only once.
    /// </summary>
    bool _ctrlBusinessUserInitiated;
     /// <summary>
     /// All saved pivot reports returned by the web service. Save, SaveAs and the delete paths
     /// change its PIVOTGridReport table and then replace it with the DataSet the service hands
     /// back.
     /// </summary>
     private DataSet _dsReports;
    /// <summary>
    /// View over the PIVOTGridReport table that is bound to lstReports. Its RowFilter narrows the
    /// list by report type, business and user.
    /// </summary>
    DataView _dwReports;
    /// <summary>
    /// The pivot control currently on the form, or null when no report is open.
    /// </summary>
    PivotUserControl _pivotControl;
    public frmPivotReport()
    {
      // Must run first, because every later step uses controls that the designer code creates.
      InitializeComponent();

      Shown += frmPivotReport_Shown;
      lstReports.SelectedIndexChanged += lstReports_SelectedIndexChanged;

      _ctrlBusinessUserInitiated = false;


      _dsReports = null;
      // The type combo is filled before the list so that Fill_lstReports can build its filter from
      // a selected type. Any SelectedValueChanged raised while binding the combo finds _dwReports
      // still null and does nothing.
      FillcboReportType();
      Fill_lstReports();

      // Runs after binding. It overwrites the designer texts with resource texts, including the
      // popup's starting text.
      Translate();

      // All five callbacks go to the overloads of ctrBusinessUser_SelectionChanged, and the
      // compiler picks the bool or int overload from each property's delegate type. Any change in
      // the business/user control therefore rebuilds the list filter.
      ctrlBusinessUser.AllCheckedChanged = ctrBusinessUser_SelectionChanged;
      ctrlBusinessUser.UserCheckedChanged = ctrBusinessUser_SelectionChanged;
      ctrlBusinessUser.BusinessCheckedChanged = ctrBusinessUser_SelectionChanged;
      ctrlBusinessUser.BusinessSelectedIndexChanged = ctrBusinessUser_SelectionChanged;
      ctrlBusinessUser.UserSelectedIndexChanged = ctrBusinessUser_SelectionChanged;
      // Permissions are registered last, after every control they refer to exists.
      SetPermissions();
    }

    private void lstReports_SelectedIndexChanged(object sender, EventArgs e)
    {
      // Choosing a saved report enables the filter button. lblSelectParameterText_TextChanged
      // enables it as well.
      ToggleChangeDataFilterButton(true); //see lblSelectParameterText_TextChanged

    }

    void frmPivotReport_Shown(object sender, EventArgs e)
    {
      // The filter button starts disabled when the form is first shown. It stays so until a report
      // is selected or the parameter label changes.
      ToggleChangeDataFilterButton(false);
    }

    void ToggleChangeDataFilterButton(bool p)
    {
      btnChangeDataFilter.Enabled = p;
    }

    void SetPermissions()
    {
       // Each control is registered against Entity.SYS_USERDEFINED. New, delete and change-filter
       // require Permission.Stor, while the type combo and the popup require Permission.Read.
       permissionProvider.SetEntity(btnNew, Entity.SYS_USERDEFINED);
       permissionProvider.SetPermission(btnNew, Permission.Stor);
       permissionProvider.SetState(btnNew, true);

       permissionProvider.SetEntity(btnDelete, Entity.SYS_USERDEFINED);
       permissionProvider.SetPermission(btnDelete, Permission.Stor);
       permissionProvider.SetState(btnDelete, true);

       permissionProvider.SetEntity(btnChangeDataFilter, Entity.SYS_USERDEFINED);
       permissionProvider.SetPermission(btnChangeDataFilter, Permission.Stor);
       permissionProvider.SetState(btnChangeDataFilter, true);

       permissionProvider.SetEntity(cboReportType, Entity.SYS_USERDEFINED);
       permissionProvider.SetPermission(cboReportType, Permission.Read);
       permissionProvider.SetState(cboReportType, true);

       permissionProvider.SetEntity(devExPopup, Entity.SYS_USERDEFINED);
       permissionProvider.SetPermission(devExPopup, Permission.Read);
       permissionProvider.SetState(devExPopup, true);

       // Applies all five registrations at once, so it must stay after the SetEntity,
       // SetPermission and SetState calls.
       ApplyPermissions();
    }

    /// <summary>
    /// Builds a pivot control for a report that does not exist in _dsReports yet, from the values
    /// btnNew_Click gathers from the type row and the dialogs. The report gets an empty GUID until
    /// Save assigns one.
    /// </summary>
    void CreateNewPivotComponent(int businessID,
                                 int employee_ID,
                                 int userID,
                                 string reportName,
                                 DateTime creationDate,
                                 PivotReportParameterType parameterType,
                                 string dataSourceName,
                                 PivotDataSourceType datasourceType,
                                 Guid pivotGridReportSource_GUID,
                                 bool systemReport,
                                 bool locked,
                                 string tSQL,
                                 XDocument xDoc)
    {
      if (_pivotControl != null)
      {
        // Unhooking before removal keeps the discarded control's events from reaching this form.
        RemovePivotEvents(ref _pivotControl);
        Controls.Remove(_pivotControl);
        _pivotControl = null;
      }

      // Sized from the form's outer size. For a form 1200 wide and 800 high this gives 1177 by
      // 740, placed at (4, 28) below the popup row. The four-side anchor then makes the control
      // follow later resizes.
      int width = Width-23;
      int height = Height-60;

      PivotUserControl pivotControl = new PivotUserControl(businessID,
                                                            employee_ID,
                                                            userID,
                                                            reportName,
                                                            creationDate,
                                                            parameterType,
                                                            dataSourceName,
                                                            datasourceType,
                                                            pivotGridReportSource_GUID,
                                                            systemReport,
                                                            locked,
                                                            tSQL,
                                                            xDoc);

      pivotControl.Location = new Point(4, 28);
      pivotControl.Name = "pivotUserControl";
      pivotControl.Size = new Size(width, height);
      pivotControl.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
      pivotControl.PermissionProvider = permissionProvider;
      _pivotControl = pivotControl;
      Controls.Add(_pivotControl);
      AddPivotEvents(ref _pivotControl);
      // Fills the parameter label from the given XML. With a null document, as for reports of
      // parameter type None, the label is just cleared.
      SetReportParamSelectionText(xDoc);
    }

    /// <summary>
    /// Opens a stored report by its GUID and source GUID. It uses the same replace, size and hook
    /// steps as CreateNewPivotComponent, but the parameter XML is read back from the constructed
    /// control instead of being passed in.
    /// </summary>
    void OpenPivotComponent(Guid pivotReportGUID, Guid pivotGridReportSource_GUID)
    {
      if (_pivotControl != null)
      {
        RemovePivotEvents(ref _pivotControl);
        Controls.Remove(_pivotControl);
        _pivotControl = null;
      }

      int width = Width - 23;
      int height = Height - 60;

      PivotUserControl pivotControl = new PivotUserControl(pivotReportGUID, pivotGridReportSource_GUID);

      pivotControl.Location = new Point(4, 28);
      pivotControl.Name = "pivotUserControl";
      pivotControl.Size = new Size(width, height);
      pivotControl.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
      pivotControl.PermissionProvider = permissionProvider;
      _pivotControl = pivotControl;
      Controls.Add(_pivotControl);
      AddPivotEvents(ref _pivotControl);
      XDocument xDoc = null;
      // An empty XMLParams leaves xDoc null, so the label is cleared instead of a parse being
      // attempted.
      if (_pivotControl.XMLParams != string.Empty)
        xDoc = XDocument.Parse(_pivotControl.XMLParams);
      SetReportParamSelectionText(xDoc);
    }

    /// <summary>
    /// Hooks the five control events this form handles. RemovePivotEvents undoes the same five, so
    /// the two lists must be changed together.
    /// </summary>
    void AddPivotEvents(ref PivotUserControl control)
    {
      control.Save += pivotUserControl_Save;
      control.SaveAs += pivotControl_SaveAs;
      control.Delete += pivotControl_Delete;
      control.DataSourceChangeRequest += pivotControl_DataSourceChangeRequest;
      control.ExportToExcel += pivotControl_ExportToExcel;
    }

    void RemovePivotEvents(ref PivotUserControl control)
    {
      // Lets callers pass the field while it is still null.
      if (control != null)
      {
        control.Save -= pivotUserControl_Save;
        control.SaveAs -= pivotControl_SaveAs;
        control.Delete -= pivotControl_Delete;
        control.DataSourceChangeRequest -= pivotControl_DataSourceChangeRequest;
        control.ExportToExcel -= pivotControl_ExportToExcel;
      }
    }

    void FillcboReportType()
    {
      // Each combo item ends up a DataRowView of PivotGridReportSource. btnNew_Click and
      // GetlstReportsFilter read its columns directly, so those column names must match what the
      // service returns.
      DataSet ds = OpusGlobal.Instance().MainWebService.GetPivotReportTypes();
      cboReportType.DisplayMember = "DataSourceName";
      cboReportType.ValueMember = "PivotGridReportSourceGUID";
      cboReportType.DataSource = ds.Tables["PivotGridReportSource"];
    }

    void Fill_lstReports()
    {
      _dsReports = OpusGlobal.Instance().MainWebService.GetPivotReports(-1);
      // The view is bound to the list before its RowFilter is set. The list therefore shows all
      // rows briefly until the filter from the current combo and business/user state is applied.
      _dwReports = new DataView(_dsReports.Tables["PIVOTGridReport"]);
      lstReports.DisplayMember = "ReportName";
      lstReports.ValueMember = "PivotGridReportGUID";
      lstReports.DataSource = _dwReports;
      _dwReports.RowFilter = GetlstReportsFilter();
    }

    void SetDevExPopupText(string reportName)
    {
      // For type "Sales" and name "Q1" this gives "[Sales]  - Q1", with two spaces because the
      // bracket part ends in a space and the separator starts with one. A name of one character or
      // less falls back to the selected list item. With no selected item the text stays "[Sales]
      // ".
      string selectedValue = "";
      selectedValue = "[" + cboReportType.Text + "] ";
      if (reportName.Length > 1)
        selectedValue = selectedValue + " - " + reportName;
      else
      if (lstReports.SelectedItem != null)
        selectedValue = selectedValue + " - " + lstReports.SelectedItem.ToString();
      devExPopup.Text = selectedValue;
    }

    /// <summary>
    /// Turns parameter XML into the label text. Each child of the root PivotGridParam element
    /// becomes "Caption = ParameterValue", and a missing Caption or ParameterValue contributes
    /// empty text. Captions "Start" and "End" with values "A" and "B" give "Start = A, End = B".
    /// </summary>
    void SetReportParamSelectionText(XDocument xParams)
    {
      string fieldName;
      string fieldValue;
      string selectionText = "";
      string testText = "";
      // The label is cleared first, so a null or unreadable document leaves it empty. Each change
      // to it also runs lblSelectParameterText_TextChanged.
      lblSelectParameterText.Text = testText; 

      if (xParams == null)
        return;

      try
      {
        // A missing PivotGridParam root makes Element return null and this line throw. The catch
        // then hands the error to HandleError with the label still empty.
        List<XElement> parameters = xParams.Element("PivotGridParam").Elements().ToList();
        foreach (XElement element in parameters)
        {
          fieldName = element.Attribute("Caption") != null ? element.Attribute("Caption").Value.ToString() : "";
          string fieldRef = element.Element("ParameterName") != null ? element.Element("ParameterName").Value.ToString() : "";
          fieldValue = element.Element("ParameterValue") != null ? element.Element("ParameterValue").Value.ToString() : "";

          // Every pair adds at least " = ", so after the first pair the length is over one and
          // each later pair gets a comma separator.
          if (selectionText.Length > 1)
            selectionText = selectionText + ", " + fieldName + " = " + fieldValue;
          else
            selectionText = selectionText + fieldName + " = " + fieldValue;
        }
        lblSelectParameterText.Text = selectionText;
      }
      catch (Exception ex)
      {
        HandleError(ex);
      }
    }

    /// <summary>
    /// Builds the RowFilter expression for _dwReports. With type GUID g, business 5 and user 7 it
    /// returns "PivotGridReportSource_GUID = 'g' AND Business_ID = 5 AND User_ID = 7 ". An empty
    /// string means no filtering and the list shows every report.
    /// </summary>
    string GetlstReportsFilter()
    {
      // With no type selected, as while the combo is still empty, the list is left unfiltered.
      if (cboReportType.SelectedItem == null)
        return "";
      try
      {
        Guid pivotGridReportSourceGUID = (Guid)(((DataRowView)cboReportType.SelectedItem)["PivotGridReportSourceGUID"]);
        string reportTypeFilter = "";
        if (cboReportType.SelectedValue != null)
          reportTypeFilter = "PivotGridReportSource_GUID = '" + pivotGridReportSourceGUID.ToString() + "' ";

        if (ctrlBusinessUser.BusinessSelected)
          reportTypeFilter = reportTypeFilter + "AND Business_ID = " + ctrlBusinessUser.CboBusiness.SelectedValue.ToString() + " ";

        if (ctrlBusinessUser.UserSelected)
          reportTypeFilter = reportTypeFilter + "AND User_ID = " + ctrlBusinessUser.CboUser.SelectedValue.ToString() + " ";

        return reportTypeFilter;
      }
      catch (Exception)
      {
        return "";
      }
    }

    /// <summary>
    /// Copies the open control's state into _dsReports and saves it. An empty GUID marks a report
    /// that has never been saved and gets a new row; otherwise the row is found by primary key. If
    /// Find returns null, the first assignment throws and pivotUserControl_Save reports it.
    /// </summary>
    void Save()
    {
      if (_pivotControl == null)
        return;
      DataRow dr = null;
      if (_pivotControl.PIVOTGridReportGUID == Guid.Empty)
        dr = _dsReports.Tables["PIVOTGridReport"].NewRow();
      else
        dr = _dsReports.Tables["PIVOTGridReport"].Rows.Find(_pivotControl.PIVOTGridReportGUID);
      dr["ReportName"] = _pivotControl.ReportName;
      dr["ModifiedDate"] = DateTime.Now;
      dr["SystemReport"] = _pivotControl.SystemReport;
      dr["Locked"] = _pivotControl.Locked;
      dr["ReportContent"] = _pivotControl.ReportContent;
      dr["ParameterXML"] = _pivotControl.XMLParams;

      // A row from NewRow stays Detached until Rows.Add, which is how the new-report branch is
      // recognised. The new GUID is written back to the control so that the next Save finds this
      // row instead of adding another.
      if (dr.RowState == DataRowState.Detached)
      {
        Guid newReportGUID = Guid.NewGuid();
        dr["PIVOTGridReportGUID"] = newReportGUID;
        _pivotControl.PIVOTGridReportGUID = newReportGUID;
        dr["CreationDate"] = DateTime.Now;
        dr["PIVOTGridReportSource_GUID"] = _pivotControl.PivotGridReportSource_GUID;
        // IDs of zero or less leave the column at its default, so the report is not tied to that
        // user, business or employee.
        if(_pivotControl.User_ID > 0)
          dr["User_ID"] = _pivotControl.User_ID;

        if(_pivotControl.Business_ID > 0)
          dr["Business_ID"] = _pivotControl.Business_ID;

        if(_pivotControl.Employee_ID > 0)
          dr["Employee_ID"] = _pivotControl.Employee_ID;

        _dsReports.Tables["PIVOTGridReport"].Rows.Add(dr);
      }
      // The service returns the saved set, which replaces the local copy. AcceptChanges marks its
      // rows Unchanged, so the next HasChanges sees only later edits.
      if (_dsReports.HasChanges())
      {
        _dsReports = OpusGlobal.Instance().MainWebService.SavePivotReports(_dsReports);
        _dsReports.AcceptChanges();
      }
    }

    /// <summary>
    /// Always adds a new row with the open report's content and parameters. Business, user and name
    /// come from frmNewPivotReport, which starts with the control's current values and can change
    /// them by ref. The control keeps its own GUID and name.
    /// </summary>
    void SaveAs()
    {
      if (_pivotControl == null) return;

      int businessID = _pivotControl.Business_ID;
      int userID = _pivotControl.User_ID;
      string reportName = _pivotControl.ReportName;
      DataRow dr = null;
      dr = _dsReports.Tables["PIVOTGridReport"].NewRow();
      frmNewPivotReport frm = new frmNewPivotReport(Resources.ResText_SaveAs);
      if (frm.ShowDialog(ref businessID, ref userID, ref reportName, this) == DialogResult.OK)
      {
        dr["ReportName"] = reportName;
        dr["ModifiedDate"] = DateTime.Now;
        dr["SystemReport"] = _pivotControl.SystemReport;
        dr["Locked"] = _pivotControl.Locked;
        dr["ReportContent"] = _pivotControl.ReportContent;
        dr["ParameterXML"] = _pivotControl.XMLParams;

        // The dialog's user ID is stored only when the control already had a positive User_ID.
        // With a control User_ID of 0 and a dialog result of 7, the column is still DBNull.
        // Business_ID follows the same rule.
        if (_pivotControl.User_ID > 0)
          dr["User_ID"] = userID;
        else
          dr["User_ID"] = DBNull.Value;

        if (_pivotControl.Business_ID > 0)
          dr["Business_ID"] = businessID;
        else
          dr["Business_ID"] = DBNull.Value;

        if (_pivotControl.Employee_ID > 0)
          dr["Employee_ID"] =  _pivotControl.Employee_ID;
        else
          dr["Employee_ID"] = DBNull.Value;


        // The row came from NewRow just above and was never added, so this branch runs on every
        // confirmed Save As.
        if (dr.RowState == DataRowState.Detached)
        {
          dr["PIVOTGridReportGUID"] = Guid.NewGuid();
          dr["CreationDate"] = DateTime.Now;
          dr["PIVOTGridReportSource_GUID"] = _pivotControl.PivotGridReportSource_GUID;
          _dsReports.Tables["PIVOTGridReport"].Rows.Add(dr);
        }
        if (_dsReports.HasChanges())
        {
          _dsReports = OpusGlobal.Instance().MainWebService.SavePivotReports(_dsReports);
          _dsReports.AcceptChanges();

          // Selects the list entry whose GUID is the control's own PIVOTGridReportGUID, which this
          // method does not change. The popup text likewise uses the control's ReportName rather
          // than the name chosen in the dialog.
          lstReports.SelectedValue = _pivotControl.PIVOTGridReportGUID;
          SetDevExPopupText(_pivotControl.ReportName);
        }
      }
    }

    /// <summary>
    /// Deletes the report open in the pivot control after a confirmation. If no stored row has the
    /// control's GUID, as for a report never saved, nothing is sent to the service but the control
    /// is still closed.
    /// </summary>
    void Delete()
    {
      DataRow dr = null;
      if (_pivotControl != null)
      {
        if (UserMessage.ShowQuestion(Resources.frmPivotReport_DeleteQuestion) != DialogResult.Yes)
          return;

        dr = _dsReports.Tables["PIVOTGridReport"].Rows.Find(_pivotControl.PIVOTGridReportGUID);
        if (dr != null)
        {
          dr.Delete();
          _dsReports = OpusGlobal.Instance().MainWebService.SavePivotReports(_dsReports);
          _dsReports.AcceptChanges();
        }

        // Four of the five handlers are removed here before the control is taken off the form.
        _pivotControl.Save -= pivotUserControl_Save;
        _pivotControl.SaveAs -= pivotControl_SaveAs;
        _pivotControl.Delete -= pivotControl_Delete;
        _pivotControl.DataSourceChangeRequest -= pivotControl_DataSourceChangeRequest;
        Controls.Remove(_pivotControl);
        _pivotControl = null;
        
        devExPopup.Text = "";
        // _pivotControl is already null here, so the label's TextChanged handler only enables the
        // filter button.
        lblSelectParameterText.Text = "";
      }
    }

    /// <summary>
    /// Deletes the report selected in the list, which need not be the one that is open. Even so,
    /// any open pivot control is closed and both texts are cleared. The question is asked before
    /// checking that anything is selected.
    /// </summary>
    void DeleteSelectedReport()
    {
      DataRow dr = null;
      DataRowView drView = null;

      if (UserMessage.ShowQuestion(Resources.frmPivotReport_DeleteSelectedQuestion) != DialogResult.Yes)
        return;

      if (lstReports.SelectedItem != null)
      {
        drView = (DataRowView)lstReports.SelectedItem;
        dr = _dsReports.Tables["PIVOTGridReport"].Rows.Find(drView["PIVOTGridReportGUID"]);
      }

      // With nothing selected, or no matching row, no delete is sent but the open control is still
      // closed.
      if (dr != null)
      {
        dr.Delete();
        _dsReports = OpusGlobal.Instance().MainWebService.SavePivotReports(_dsReports);
        _dsReports.AcceptChanges();
      }
      if (_pivotControl != null)
      {
        _pivotControl.Save -= pivotUserControl_Save;
        _pivotControl.SaveAs -= pivotControl_SaveAs;
        _pivotControl.Delete -= pivotControl_Delete;
        _pivotControl.DataSourceChangeRequest -= pivotControl_DataSourceChangeRequest;
        Controls.Remove(_pivotControl);
        _pivotControl = null;
      }
      devExPopup.Text = "";
      lblSelectParameterText.Text = "";
    }

    /// <summary>
    /// Lets the user change the date parameters of the open report. Only reports whose XML has
    /// parameter type Date get a dialog; empty XML leaves the type None, and the method then does
    /// nothing.
    /// </summary>
    void ChangeDataFilter()
    {
      if (_pivotControl == null)
        return;

      XDocument xParams = null;
      string xParameter = _pivotControl.XMLParams;
      PivotReportParameterType parameterType = PivotReportParameterType.None;
      int businessID = _pivotControl.Business_ID;
      int userID = _pivotControl.User_ID;
      string reportName  = _pivotControl.ReportName;
      
      if (xParameter.Trim() != "")
      {
        xParams = XDocument.Parse(xParameter);
        // The ParamType attribute holds the enum's integer value. It is parsed and cast, so a
        // missing root, a missing attribute or a non-numeric value throws into
        // btnChangeDataFilter_Click's handler.
        parameterType = (PivotReportParameterType)int.Parse(xParams.Element("PivotGridParam").Attribute("ParamType").Value.ToString());
      }

      if (parameterType == PivotReportParameterType.Date)
      {
        frmPivotGridParameters frm = new frmPivotGridParameters(businessID, userID, reportName); 
        // The dialog may change businessID, userID, reportName and xParams by ref. Only xParams is
        // used afterwards.
        if (frm.ShowDialog(ref businessID, ref userID, ref reportName, ref xParams, this) == DialogResult.OK)
        {
          // If UpdateFilterDate throws, the wait cursor is reset by the catch in
          // btnChangeDataFilter_Click.
          Cursor = Cursors.WaitCursor;

          _pivotControl.UpdateFilterDate(parameterType, xParams);

          // Updating the label also pushes the new text into the control through
          // lblSelectParameterText_TextChanged.
          SetReportParamSelectionText(xParams);
          Cursor = Cursors.Default;
          if (_pivotControl != null)
          {
            _pivotControl.ChangeDataRowCount();
            _pivotControl.ChangeColumnFieldCount();
          }
        }
      }
    }

    #region GROUNDEVENTS

    void btnClose_Click(object sender, EventArgs e)
    {
        Close();
    }

    void popupContainerEdit_Popup(object sender, EventArgs e)
    {
      // Fills the business/user control on first popup only. Later openings keep the user's
      // earlier choices.
      if (!_ctrlBusinessUserInitiated)
      {
        ctrlBusinessUser.Fill();
        _ctrlBusinessUserInitiated = true;
      }
    }

    /// <summary>
    /// Creates a new report of the selected type after a warning question. The type row's columns
    /// go through the NotDBNull helpers, so DBNull becomes a default value. The parameter type
    /// picks the dialog: None uses frmNewPivotReport, and Date uses frmPivotGridParameters, which
    /// also returns parameter XML.
    /// </summary>
    void btnNew_Click(object sender, EventArgs e)
    {      
      if (UserMessage.ShowWarningQuestion(OPUS.UI.General.Properties.Resources.PivotUserControl_SelectDataWarningQuestion) !=  DialogResult.Yes)
        return;
      try
      {
        if (cboReportType.SelectedValue != null)
        {
          // These start at -1 and are passed by ref to the dialog. employeeID is never changed, so
          // new reports get -1 and Save leaves Employee_ID unset.
          int businessID = -1;
          int userID = -1;
          int employeeID = -1;
          string reportName = "";
          XDocument xParams = null;

          DataRowView drReportType = (DataRowView)cboReportType.SelectedItem;
          PivotReportParameterType parameterType = (PivotReportParameterType)Functions.NotDBNullShort(drReportType["ParameterType"]);
          PivotDataSourceType datasourceType = (PivotDataSourceType)Functions.NotDBNullShort(drReportType["DataSourceType"]);
          string dataSourceName = Functions.NotDBNullString(drReportType["DataSourceName"]);
          string tSQL = Functions.NotDBNullString(drReportType["CommandTSQL"]);
          Guid pivotGridReportSource_GUID = (Guid)drReportType["PivotGridReportSourceGUID"];

          // The audit IDs come from the active employee, business and customer, not from the IDs
          // chosen in the dialog.
          int employeeIdAudit = OpusGlobal.Instance().ActiveEmployee.ActorID;
          int businessIdAudit = OpusGlobal.Instance().ActiveBusiness.ActorID;
          int customerIdAudit = OpusGlobal.Instance().ActiveCustomer.ActorID;

          // Parameter types other than None and Date match no case, so no report is created, but
          // the popup still closes.
          switch (parameterType)
          {
            case PivotReportParameterType.None:
              frmNewPivotReport frm = new frmNewPivotReport(Resources.frmPivotReport_CreateReport);
              if (frm.ShowDialog(ref businessID, ref userID, ref reportName, this) == DialogResult.OK)
              {
                Cursor = Cursors.WaitCursor;
                CreateNewPivotComponent(businessID, employeeID, userID, reportName, DateTime.Now, parameterType, dataSourceName, datasourceType, pivotGridReportSource_GUID, false, false, tSQL, xParams);
                SetDevExPopupText(reportName);

                OpusGlobal.Instance().AuditAddRecord(null,
                new OpusAuditEventArgs(employeeIdAudit,
                                             businessIdAudit,
                                             customerIdAudit,
                                             AuditTable.Unknown,
                                             0,
                                             0,
                                             AuditType.Unknown,
                                             AuditEvent.CreatedPivotReport,
                                             AuditSeverity.Info,
                                             String.Format("Created Pivot Report {0}", reportName),
                                             false));
                Cursor = Cursors.Default;
              }
              break;
            case PivotReportParameterType.Date:
              frmPivotGridParameters fm = new frmPivotGridParameters();
              if (fm.ShowDialog(ref businessID, ref userID, ref reportName, ref xParams, this) == DialogResult.OK)
              {
                Cursor = Cursors.WaitCursor;
                  CreateNewPivotComponent(businessID, employeeID, userID, reportName, DateTime.Now, parameterType, dataSourceName, datasourceType, pivotGridReportSource_GUID, false, false, tSQL, xParams);
                  SetDevExPopupText(reportName);

                  OpusGlobal.Instance().AuditAddRecord(null,
                    new OpusAuditEventArgs(employeeIdAudit,
                                             businessIdAudit,
                                             customerIdAudit,
                                             AuditTable.Unknown,
                                             0,
                                             0,
                                             AuditType.Unknown,
                                             AuditEvent.CreatedPivotReport,
                                             AuditSeverity.Info,
                                             String.Format("Created Pivot Report {0}", reportName),
                                             false));

                  Cursor = Cursors.Default;
              }
              break;
          }
          // Closes the popup whenever a type is selected, whether or not the dialog was confirmed.
          devExPopup.ClosePopup();
        }
      }
      catch(Exception ex)
      {
        // Errors are shown directly and the cursor is reset, since CreateNewPivotComponent may
        // throw while the wait cursor is set.
        UserMessage.ShowError(ex.Message);
        Cursor = Cursors.Default;
      }
    }

    void pivotControl_DataSourceChangeRequest(object sender, PivotGridSaveEventArgs e)
    {
    }

    void pivotUserControl_Save(object sender, PivotGridSaveEventArgs e)
    {
      // Keeps a failing Save, including a failing service call, from escaping into the pivot
      // control that raised the event. HandleError reports it instead.
      try
      {
        Save();
      }
      catch (Exception ex)
      {
        HandleError(ex);
      }
    }

    void pivotControl_SaveAs(object sender, PivotGridSaveEventArgs e)
    {
      try
      {
        SaveAs(); 
      }
      catch (Exception ex)
      {
        HandleError(ex);
      }
    }

    void pivotControl_Delete(object sender, PivotGridSaveEventArgs e)
    {
      try
      {
        Delete();
      }
      catch (Exception ex)
      {
        HandleError(ex);
      }
    }

    void btnDelete_Click(object sender, EventArgs e)
    {
      try
      {
        // Errors from the service call during deletion go to HandleError instead of escaping the
        // click.
        DeleteSelectedReport();
      }
      catch (Exception ex)
      {
        HandleError(ex);
      }
    }

    void btnChangeDataFilter_Click(object sender, EventArgs e)
    {
      try
      {
        // The warning question comes before any dialog, so declining leaves the open report
        // unchanged.
        if (UserMessage.ShowWarningQuestion(OPUS.UI.General.Properties.Resources.PivotUserControl_SelectDataWarningQuestion) != DialogResult.Yes)
          return;

        ChangeDataFilter();

      }
      catch(Exception ex)
      {
        // Resets the cursor because ChangeDataFilter may throw after it set the wait cursor.
        Cursor = Cursors.Default;
        HandleError(ex);
      }
    }

    void cboReportType_SelectedValueChanged(object sender, EventArgs e)
    {
      // Skipped during construction, while the report list has not yet been loaded.
      if (_dwReports != null)
        _dwReports.RowFilter = GetlstReportsFilter();
    }

    void ctrBusinessUser_SelectionChanged(bool selected)
    {
      // Refilters only when the check becomes true. The int overload below refilters on every
      // index change.
      if(selected)
        _dwReports.RowFilter = GetlstReportsFilter();
    }

    void ctrBusinessUser_SelectionChanged(int index)
    {
        _dwReports.RowFilter = GetlstReportsFilter();
    }

    /// <summary>
    /// Opens the selected saved report after the warning question. The audit record uses
    /// AuditEvent.CreatedPivotReport with the text "View Pivot Report".
    /// </summary>
    void lstReports_DoubleClick(object sender, EventArgs e)
    {
      if (lstReports.SelectedItem == null)
        return;

      if (UserMessage.ShowWarningQuestion(OPUS.UI.General.Properties.Resources.PivotUserControl_SelectDataWarningQuestion) != DialogResult.Yes)
        return;
      try
      {
        Cursor = Cursors.WaitCursor;

        DataRowView drv = ((DataRowView)lstReports.SelectedItem);
        // Both GUIDs are unboxed directly, so a DBNull in either column throws and is reported by
        // HandleError.
        Guid pivotGridReportGUID = (Guid)drv["PIVOTGridReportGUID"];
        Guid pivotGridReportSource_GUID = (Guid)drv["PivotGridReportSource_GUID"];

        OpenPivotComponent(pivotGridReportGUID, pivotGridReportSource_GUID);
        SetDevExPopupText(Functions.NotDBNullString(drv["ReportName"]));

        Cursor = Cursors.Default;

        OpusGlobal.Instance().AuditAddRecord(null,
          new OpusAuditEventArgs(OpusGlobal.Instance().ActiveEmployee.ActorID,
                                                  OpusGlobal.Instance().ActiveBusiness.ActorID,
                                                  OpusGlobal.Instance().ActiveCustomer.ActorID,
                                                  AuditTable.Unknown,
                                                  0,
                                                  0,
                                                  AuditType.Unknown,
                                                  AuditEvent.CreatedPivotReport,
                                                  AuditSeverity.Info,
                                                  String.Format("View Pivot Report {0}", Functions.NotDBNullString(drv["ReportName"])),
                                                  false));

        devExPopup.ClosePopup();
      }
      catch (Exception ex)
      {
        Cursor = Cursors.Default;
        HandleError(ex);
      }
    }

    void devExPopup_Closed(object sender, DevExpress.XtraEditors.Controls.ClosedEventArgs e)
    {
    }

    /// <summary>
    /// Asks for an .xlsx file name and lets the pivot control write it. The success message appears
    /// only when ExportFileToExcel returns true; otherwise nothing is shown and the cursor is still
    /// reset.
    /// </summary>
    void pivotControl_ExportToExcel(object sender, EventArgs e)
    {
      SaveFileDialog dialog = new SaveFileDialog();
      dialog.Filter = "Microsoft Excel|*.xlsx";
      dialog.Title = "Saving data to file";
      if (dialog.ShowDialog() == System.Windows.Forms.DialogResult.OK)
      {
        Cursor = Cursors.WaitCursor;
        if (_pivotControl.ExportFileToExcel(dialog.FileName))
        {
          Cursor = Cursors.Default;
          UserMessage.ShowInformation(Properties.Resources.frmPivotReport_FileExportedMsg + " " + dialog.FileName);
        }
        Cursor = Cursors.Default;
      }
    }


    #endregion 

    void Translate()
    {
      // A local ToolTip shows the texts for the two image-only buttons, new and delete.
      ToolTip toolTip = new ToolTip() { InitialDelay = 500, ReshowDelay = 500 };

      #region buttons
      toolTip.SetToolTip(btnNew, Resources.frmPivotReport_btnNew_Tooltip);
      toolTip.SetToolTip(btnDelete, Resources.frmPivotReport_btnDelete_Tooltip);
      #endregion

      #region frmPivotReportTranslations
      Text = Resources.frmPivotReport_Text;
      groupBox1.Text = Resources.frmPivotReport_GroupBox1;
      btnClose.Text = Resources.ResText_Close;
      lblReportName.Text = Resources.frmPivotReport_lblReportName;
      lblSavedReports.Text = Resources.frmPivotReport_lblSavedReports;
      devExPopup.ToolTip = Resources.frmPivotReport_devExPopup_Tooltip;
            // The popup's glyph button gets the same tooltip as the popup itself.
            devExPopup.Properties.Buttons[0].ToolTip = Resources.frmPivotReport_devExPopup_Tooltip;
      devExPopup.Text = Resources.frmPivotReport_devExPopup_Text;
      #endregion
    }

    /// <summary>
    /// Every change to the parameter label copies its text into the open pivot control and enables
    /// the filter button. SetReportParamSelectionText therefore enables the button whenever it
    /// changes the text.
    /// </summary>
    void lblSelectParameterText_TextChanged(object sender, EventArgs e)
    {
      if (_pivotControl != null)
        _pivotControl.FilterDateParameters = lblSelectParameterText.Text;

      ToggleChangeDataFilterButton(true);
    }

    private void frmPivotReport_KeyDown(object sender, KeyEventArgs e)
    {
      // F1 opens the help topic for this form through HelpActivator.
      if (e.KeyCode == Keys.F1)
      {
        HelpActivator.ShowHelp(this, "111");        
      }
    }
  }
}
