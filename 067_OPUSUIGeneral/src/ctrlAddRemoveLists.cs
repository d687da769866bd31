/*
 * Lets the user move rows of a parent table between a not-chosen list and a chosen list while
 * keeping a foreign table in step: adding an item creates a foreign row that holds its key,
 * removing it deletes that row, and the up and down buttons rewrite a sort column so that stored
 * order follows list order. LoadValues must run after the table, column and base-value properties
 * are set; it fills both lists and records each chosen foreign row in a dictionary keyed by the
 * hash code of its value. Add, Remove, the move buttons and SetNewSortOrders find foreign rows
 * through that dictionary, matching parent and foreign keys by GetHashCode.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using OPUS.UI.General.Properties;

namespace OPUS.UI.General {
  /// <summary>
  /// A two-list picker control; each list item's Tag holds the parent DataRow it shows, and chosen
  /// state is stored as rows in the foreign table.
  /// </summary>
  public class ctrlAddRemoveLists : ctrlBase {
    #region "Fields"
    private DataTable _parentDataTable = null;
    /// <summary>
    /// Created from _parentDataTable by LoadValues; on a non-reload call it is reused, so an
    /// earlier sort stays in place.
    /// </summary>
    private DataView _parentDataView = null;
    /// <summary>
    /// Maps each parent value in the view to its own hash code; GetMaxForeignSortOrder uses it to
    /// count only foreign rows whose key still exists among the parents.
    /// </summary>
    private Dictionary<object, int> _parentDataViewDictionary = null;
    private string _parentValueColumn = "";
    private string _parentDisplayColumn = "";
    private string _parentSortColumn = "";
    private string _parentBaseColumn = "";
    /// <summary>
    /// An int -1 means "base column is null" in the filters built by LoadValues and Remove; any
    /// other value is compared as quoted text.
    /// </summary>
    private object _parentBaseValue = null;
    private DataTable _foreignDataTable = null;
    private DataView _foreignDataView = null;
    private string _foreignValueColumn = "";
    private string _foreignSortColumn = "";
    private string _foreignBaseColumn = "";
    private object _foreignBaseValue = null;
    /// <summary>
    /// Maps the hash code of a foreign value-column value to its foreign DataRow; a parent row
    /// counts as chosen when its value's hash code is a key here.
    /// </summary>
    private Dictionary<int, DataRow> _hashtable = null;
    /// <summary>
    /// Set while Add and Remove move items between lists, so the public selection events are not
    /// raised for those moves.
    /// </summary>
    private bool _updatingData = false;
    /// <summary>
    /// When true and a parent base filter is active, only parent rows that pass that filter are
    /// offered in the not-chosen list.
    /// </summary>
    private bool _notChosenFilter = true;
    /// <summary>
    /// When true and a parent base filter is active, chosen items are matched only against the
    /// filtered parent rows (this applies only when a foreign sort column is set).
    /// </summary>
    private bool _chosenFilter = true;
    /// <summary>
    /// Optional caption builder; when set it takes precedence over the display column.
    /// </summary>
    private ParentDisplayDelegate _parentDisplayDelegate = null;

    private OpusButton cmdAdd;
    private OpusButton cmdRemove;
    private OpusButton cmdUp;
    private OpusButton cmdDown;
    private System.Windows.Forms.ColumnHeader headerNotSelected;
    private OpusListView listNotChosen;
    private System.Windows.Forms.ColumnHeader headerSelected;
    private OpusListView listChosen;
    private OpusButton cmdAddAll;
    private OpusButton cmdRemoveAll;
    #endregion

    #region "Delegates and events"
    public delegate void NotSelectedIndexChangedDelegate(DataRow dataRow);
    public event NotSelectedIndexChangedDelegate NotSelectedIndexChanged;

    public delegate void SelectedIndexChangedDelegate(DataRow dataRow);
    public event SelectedIndexChangedDelegate SelectedIndexChanged;

    public delegate void AddClickDelegate(DataRow dataRow);
    public event AddClickDelegate AddClick;

    public delegate void RemoveClickDelegate(DataRow dataRow);
    public event RemoveClickDelegate RemoveClick;

    public delegate void UpClickDelegate(DataRow dataRow);
    public event UpClickDelegate UpClick;

    public delegate void DownClickDelegate(DataRow dataRow);
    public event DownClickDelegate DownClick;

    /// <summary>
    /// Returns the caption for a parent row; an empty result is shown as "n/a".
    /// </summary>
    public delegate string ParentDisplayDelegate(DataRow dataRow);
    #endregion

    #region "Properties"
    [Browsable(true)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
    [DefaultValue(true)]
    public bool ShowMoveAll {
      get {
        // Reports true only when both buttons are visible, so it reads false if either one has
        // been hidden separately.
        return cmdAddAll.Visible && cmdRemoveAll.Visible;
      }
      set {
        cmdAddAll.Visible = value;
        cmdRemoveAll.Visible = value;
      }
    }

    [Browsable(true)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
    [DefaultValue(true)]
    public bool ShowUpDown {
      get {
        return cmdUp.Visible && cmdDown.Visible;
      }
      set {
        cmdUp.Visible = value;
        cmdDown.Visible = value;
      }
    }

    [Browsable(true)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
    [DefaultValue(true)]
    public bool ShowAddAndRemove {
      get {
        return cmdAdd.Visible && cmdRemove.Visible;
      }
      set {
        cmdAdd.Visible = value;
        cmdRemove.Visible = value;
      }
    }

    [Browsable(true)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
    [DefaultValue(true)]
    public bool ShowListNotChosen {
      get {
        return listNotChosen.Visible;
      }
      set {
        listNotChosen.Visible = value;
      }
    }

    [Browsable(false)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    [DefaultValue(null)]
    public DataTable ParentDataTable {
      get { return _parentDataTable; }
      set { _parentDataTable = value; }
    }

    [Browsable(false)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    [DefaultValue("")]
    public string ParentValueColumn {
      get { return _parentValueColumn; }
      set { _parentValueColumn = value; }
    }

    [Browsable(false)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    [DefaultValue("")]
    public string ParentValueMember {
      // Alias of ParentValueColumn; both read and write the same field.
      get { return _parentValueColumn; }
      set { _parentValueColumn = value; }
    }

    [Browsable(false)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    [DefaultValue("")]
    public string ParentDisplayColumn {
      get { return _parentDisplayColumn; }
      set { _parentDisplayColumn = value; }
    }

    [Browsable(false)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    [DefaultValue("")]
    public string ParentDisplayMember {
      // Alias of ParentDisplayColumn; both read and write the same field.
      get { return _parentDisplayColumn; }
      set { _parentDisplayColumn = value; }
    }

    [Browsable(false)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    [DefaultValue(null)]
    public ParentDisplayDelegate ParentDisplay {
      get { return _parentDisplayDelegate; }
      set { _parentDisplayDelegate = value; }
    }

    [Browsable(false)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    [DefaultValue("")]
    public string ParentSortColumn {
      get { return _parentSortColumn; }
      set { _parentSortColumn = value; }
    }

    [Browsable(false)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    [DefaultValue("")]
    public string ParentBaseColumn {
      get { return _parentBaseColumn; }
      set { _parentBaseColumn = value; }
    }

    [Browsable(false)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    [DefaultValue(null)]
    public object ParentBaseValue {  // if <parentbaseValue> = -1 then select all where <parentbaseColumn> is null !!!
      get { return _parentBaseValue; }
      set { _parentBaseValue = value; }
    }

    [Browsable(false)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    [DefaultValue(null)]
    public DataTable ForeignDataTable {
      get { return _foreignDataTable; }
      set { _foreignDataTable = value; }
    }

    [Browsable(false)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    [DefaultValue("")]
    public string ForeignSortColumn {
      get { return _foreignSortColumn; }
      set { _foreignSortColumn = value; }
    }

    [Browsable(false)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    [DefaultValue("")]
    public string ForeignValueColumn {
      get { return _foreignValueColumn; }
      set { _foreignValueColumn = value; }
    }

    [Browsable(false)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    [DefaultValue("")]
    public string ForeignBaseColumn {
      get { return _foreignBaseColumn; }
      set { _foreignBaseColumn = value; }
    }

    /// <summary>
    /// Written into the base column of each foreign row that Add creates, and used as the RowFilter
    /// value of the foreign view.
    /// </summary>
    [Browsable(false)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    [DefaultValue(null)]
    public object ForeignBaseValue {
      get { return _foreignBaseValue; }
      set { _foreignBaseValue = value; }
    }

    [Browsable(false)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    [DefaultValue(true)]
    public bool ChosenFilter {
      get { return _chosenFilter; }
      set { _chosenFilter = value; }
    }

    [Browsable(false)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    [DefaultValue(true)]
    public bool NotChosenFilter {
      get { return _notChosenFilter; }
      set { _notChosenFilter = value; }
    }
    #endregion

    #region "Constructors"
    /// <summary>
    /// Translate needs the header objects that InitializeComponent creates, so the order matters;
    /// the dictionary must exist before LoadValues or Clear runs.
    /// </summary>
    public ctrlAddRemoveLists() {
      this.InitializeComponent();
      this.Translate();

      _hashtable = new Dictionary<int, DataRow>();
    }
    #endregion

    #region "Privat 'events' (protected)"
    protected override void OnResize(EventArgs e) {
      base.OnResize(e);

      // Splits the extra width equally between the two lists around a fixed 53-pixel button gap;
      // at the design width of 417 this gives 163, and at 517 it gives 213, so headers become 209
      // wide and listChosen moves to x 266.
      int tmpWidth = 163 + (this.Size.Width - 417)/2;
      listNotChosen.Width = tmpWidth;
      listChosen.Width = tmpWidth;
      // Headers are kept 4 pixels narrower than their list.
      headerNotSelected.Width = tmpWidth - 4;
      headerSelected.Width = tmpWidth - 4;

      listChosen.Left = tmpWidth + 53;
    }
    #endregion

    #region "Event handlers (private)"
    private void ctrlAddRemoveLists_Load(object sender, EventArgs e) {
      this.Initialize();
    }

    private void cmdAddAll_Click(object sender, EventArgs e) {
      this.AddAll();
    }

    private void cmdAdd_Click(object sender, EventArgs e) {
      this.Add();
    }

    private void cmdRemoveAll_Click(object sender, EventArgs e) {
      this.RemoveAll();
    }

    private void cmdRemove_Click(object sender, EventArgs e) {
      this.Remove();
    }

    private void cmdUp_Click(object sender, EventArgs e) {
      try {
        // With nothing selected this indexing throws, and the catch below passes the exception to
        // HandleError.
        ListViewItem item = this.listChosen.SelectedItems[0];
        int index = this.listChosen.SelectedIndices[0];
        // Index 0 is already at the top, so nothing moves.
        if (item != null && index > 0) {
          this.listChosen.Items.Remove(item);
          index--;
          this.listChosen.Items.Insert(index, item);
          if (this.UpClick != null) {
            if (item.Tag is DataRow) {
              DataRow foreignDataRow = item.Tag as DataRow;
              this.UpClick(foreignDataRow);
            }
          }

          // Adjust Foreign sort orders
          if (item.Tag is DataRow && _foreignSortColumn != "") {
            // After the move, the item's old upper neighbour sits at index + 1; the foreign rows
            // of the two items exchange sort values.
            object foreignKeyValue1 = ((DataRow)item.Tag)[_parentValueColumn];
            DataRow foreignDataRow1 = _hashtable.ContainsKey(foreignKeyValue1.GetHashCode()) ? _hashtable[foreignKeyValue1.GetHashCode()] : null;

            // Swap sort orders.
            object foreignKeyValue2 = ((DataRow)listChosen.Items[index + 1].Tag)[_parentValueColumn];
            DataRow foreignDataRow2 = _hashtable.ContainsKey(foreignKeyValue2.GetHashCode()) ? _hashtable[foreignKeyValue2.GetHashCode()] : null;
            // A null sort value is read as 0.
            decimal sortOrder = foreignDataRow2[_foreignSortColumn] != DBNull.Value ? (decimal)foreignDataRow2[_foreignSortColumn] : 0.0M;
            foreignDataRow1.BeginEdit();
            foreignDataRow2.BeginEdit();
            foreignDataRow2[_foreignSortColumn] = foreignDataRow1[_foreignSortColumn];
            foreignDataRow1[_foreignSortColumn] = sortOrder;
            foreignDataRow1.EndEdit();
            foreignDataRow2.EndEdit();

            // Renumbers every chosen foreign row from list position, so stored orders become 1..n
            // even if the swapped values were null or had gaps.
            this.SetNewSortOrders();
          }
        }
      }
      catch (Exception ex) {
        this.HandleError(ex);
      }
    }

    private void cmdDown_Click(object sender, EventArgs e) {
      try {
        ListViewItem item = this.listChosen.SelectedItems[0];
        int index = this.listChosen.SelectedIndices[0];
        // The last item cannot move further down.
        if (item != null && index < this.listChosen.Items.Count - 1) {
          this.listChosen.Items.Remove(item);
          index++;
          this.listChosen.Items.Insert(index, item);
          if (this.DownClick != null) {
            if (item.Tag is DataRow) {
              DataRow foreignDataRow = item.Tag as DataRow;
              this.DownClick(foreignDataRow);
            }
          }

          // Adjust Foreign sort orders
          if (item.Tag is DataRow && _foreignSortColumn != "") {
            object foreignKeyValue1 = ((DataRow)item.Tag)[_parentValueColumn];
            DataRow foreignDataRow1 = _hashtable.ContainsKey(foreignKeyValue1.GetHashCode()) ? _hashtable[foreignKeyValue1.GetHashCode()] : null;

            // Swap sort orders.
            object foreignKeyValue2 = ((DataRow)listChosen.Items[index - 1].Tag)[_parentValueColumn];
            DataRow foreignDataRow2 = _hashtable.ContainsKey(foreignKeyValue2.GetHashCode()) ? _hashtable[foreignKeyValue2.GetHashCode()] : null;
            decimal sortOrder = foreignDataRow2[_foreignSortColumn] != DBNull.Value ? (decimal)foreignDataRow2[_foreignSortColumn] : 0.0M;
            foreignDataRow1.BeginEdit();
            foreignDataRow2.BeginEdit();
            foreignDataRow2[_foreignSortColumn] = foreignDataRow1[_foreignSortColumn];
            foreignDataRow1[_foreignSortColumn] = sortOrder;
            foreignDataRow1.EndEdit();
            foreignDataRow2.EndEdit();

            this.SetNewSortOrders();
          }
        }
      }
      catch (Exception ex) {
        this.HandleError(ex);
      }
    }

    private void listNotChosen_SelectedIndexChanged(object sender, EventArgs e) {
      try {
        // Add is enabled whenever at least one item is selected; this runs even while
        // _updatingData is set.
        this.cmdAdd.Enabled = this.listNotChosen.SelectedItems.Count != 0;

        if (!this._updatingData) {
          if (this.NotSelectedIndexChanged != null) {
            DataRow dataRow = null;
            if (listNotChosen.SelectedItems.Count != 0) {
              // With several items selected only the first one's row is reported.
              dataRow = listNotChosen.SelectedItems[0].Tag as DataRow;
            }
            else {
              dataRow = null;
            }
            this.NotSelectedIndexChanged(dataRow);
          }
        }
      }
      catch (Exception ex) {
        this.HandleError(ex);
      }
    }

    private void listChosen_SelectedIndexChanged(object sender, EventArgs e) {
      try {
        this.cmdRemove.Enabled = this.listChosen.SelectedItems.Count != 0;
        // Up and Down are enabled only for a single selection and only where a move is possible;
        // top item: Up off, bottom item: Down off.
        if (this.listChosen.SelectedItems.Count == 1) {
          int index = this.listChosen.SelectedIndices[0];
          this.cmdUp.Enabled = index > 0;
          this.cmdDown.Enabled = index < this.listChosen.Items.Count - 1;
        }
        else {
          this.cmdUp.Enabled = false;
          this.cmdDown.Enabled = false;
        }

        if (!_updatingData) {
          if (this.SelectedIndexChanged != null) {
            DataRow dataRow = null;
            if (listChosen.SelectedItems.Count != 0) {
              dataRow = listChosen.SelectedItems[0].Tag as DataRow;
            }
            else {
              dataRow = null;
            }
            this.SelectedIndexChanged(dataRow);
          }
        }
      }
      catch (Exception ex) {
        this.HandleError(ex);
      }
    }

    private void listNotChosen_DoubleClick(object sender, EventArgs e) {
      this.Add();
    }

    private void listChosen_DoubleClick(object sender, EventArgs e) {
      this.Remove();
    }
    #endregion

    #region "Exposed functions and subs (public)"
    /// <summary>
    /// cmdUp and cmdDown are not listed here or in ResumePaint.
    /// </summary>
    public override void SuspendPaint() {
      base.SuspendPaint();
      this.listChosen.SuspendPaint();
      this.listNotChosen.SuspendPaint();
      this.cmdAddAll.SuspendPaint();
      this.cmdAdd.SuspendPaint();
      this.cmdRemoveAll.SuspendPaint();
      this.cmdRemove.SuspendPaint();
    }

    public override void ResumePaint() {
      base.ResumePaint();
      this.listChosen.ResumePaint();
      this.listNotChosen.ResumePaint();
      this.cmdAddAll.ResumePaint();
      this.cmdAdd.ResumePaint();
      this.cmdRemoveAll.ResumePaint();
      this.cmdRemove.ResumePaint();
    }

    /// <summary>
    /// Header captions come from the resource strings; a failure only writes a trace line and
    /// leaves the designer text.
    /// </summary>
    public override void Translate() {
      try {
        this.headerSelected.Text = Resources.ResText_Selected;
        this.headerNotSelected.Text = Resources.ResText_NotSelected;
      }
      catch (Exception ex) {
        System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
      }
    }

    /// <summary>
    /// Same as LoadValues(true): both data views are rebuilt from the tables.
    /// </summary>
    public void LoadValues() {
      this.LoadValues(true);
    }

    /// <summary>
    /// Rebuilds both lists from the current properties: parent rows whose key has a foreign row
    /// become chosen items, and the rest (optionally narrowed by the parent base filter) become
    /// not-chosen items.
    /// </summary>
    public void LoadValues(bool reload) {
      // Empties _hashtable and both lists first, so repeated calls do not hit duplicate-key errors
      // from Dictionary.Add.
      this.Clear();


      #region "Parent"
      if (reload || _parentDataView == null) {
        _parentDataView = new DataView(_parentDataTable);
      }

      if (_parentSortColumn != "") {
        _parentDataView.Sort = _parentSortColumn + " Asc";
      }

      _parentDataViewDictionary = new Dictionary<object, int>();
      // Dictionary.Add throws if a value repeats in the parent view, so the parent value column
      // must be unique there.
      foreach (DataRowView dataRowView in _parentDataView) {
        object value = dataRowView[_parentValueColumn];
        _parentDataViewDictionary.Add(value, value.GetHashCode());
      }

      DataRow[] parentDataRows = null;
      if (_parentBaseColumn != "" && _parentBaseValue != null) {
        string filter = "";
        // Non-int values have apostrophes doubled for the filter syntax, so a base value a'b
        // yields "Col = 'a''b'"; an int other than -1 is quoted as is, and -1 selects null base
        // values.
        if (_parentBaseValue.GetType() != typeof(int)) {
          filter = String.Format("{0} = '{1}'", _parentBaseColumn, _parentBaseValue.ToString().Replace("'", "''"));
        }
        else if ((int)_parentBaseValue != -1) {
          filter = String.Format("{0} = '{1}'", _parentBaseColumn, _parentBaseValue);
        }
        else {
          filter = String.Format("{0} is null", _parentBaseColumn);
        }
        // parentDataRows stays null when no base column or value is set, which later means "no
        // parent filtering".
        parentDataRows = _parentDataTable.Select(filter);
      }

      // Holds the base-filtered parent values with their hash codes, for the not-chosen check
      // below.
      Dictionary<object, int> parentDataRowDictionary = new Dictionary<object, int>();
      if (parentDataRows != null) {
        foreach (DataRow dataRow in parentDataRows) {
          object value = dataRow[_parentValueColumn];
          parentDataRowDictionary.Add(value, value.GetHashCode());
        }
      }
      #endregion


      #region "Foreign"
      if (reload || _foreignDataView == null) {
        _foreignDataView = new DataView(_foreignDataTable);
      }

      if (_foreignSortColumn != "") {
        _foreignDataView.Sort = _foreignSortColumn + " Asc";
      }

      // With no base column or value the filter is cleared, so every foreign row counts as chosen.
      if (_foreignBaseColumn != "" && _foreignBaseValue != null) {
        string filter = string.Format("{0} = '{1}'", _foreignBaseColumn, _foreignBaseValue.ToString().Replace("'", "''"));
        _foreignDataView.RowFilter = filter;
      }
      else {
        _foreignDataView.RowFilter = "";
      }
      #endregion


      // With a sort column the chosen list is built in foreign-view order, so it shows the stored
      // sort order; without one it follows parent-view order.
      if (_foreignSortColumn != "") {
        #region "Chosen"
        foreach (DataRowView dataRowView in _foreignDataView) {
          object foreignKeyValue = dataRowView[_foreignValueColumn];
          // Repeated foreign values, or values with equal hash codes, make this Add throw.
          _hashtable.Add(foreignKeyValue.GetHashCode(), dataRowView.Row);

          DataRow parentDataRow = null;
          try {
            // When the base filter applies, a foreign key that matches no filtered parent row gets
            // no chosen item, though it stays in _hashtable and so also stays out of the
            // not-chosen list.
            if (_chosenFilter && parentDataRows != null) {
              foreach (DataRow dataRow in parentDataRows) {
                if (dataRow[_parentValueColumn].GetHashCode() == foreignKeyValue.GetHashCode()) {
                  parentDataRow = dataRow;
                  break;
                }
              }
            }
            else {
              foreach (DataRowView dataRowView1 in _parentDataView) {
                if (dataRowView1[_parentValueColumn].GetHashCode() == foreignKeyValue.GetHashCode()) {
                  parentDataRow = dataRowView1.Row;
                  break;
                }
              }
            }
          }
          catch (Exception ex) {
            System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
            parentDataRow = null;
          }

          if (parentDataRow != null) {
            string text = "";
            if (_parentDisplayDelegate != null) {
              string caption = _parentDisplayDelegate(parentDataRow);
              text = caption != "" ? caption : "n/a";
            }
            else if (_parentDisplayColumn != "") {
              object value = parentDataRow[_parentDisplayColumn];
              // The display column must hold strings, since a non-null value is cast to string.
              text = value != DBNull.Value ? (string)value : "n/a";
            }
            else {
              text = "n/a";
            }
            ListViewItem item = new ListViewItem(text);
            item.Tag = parentDataRow;
            this.listChosen.Items.Add(item);
          }
        }
        #endregion
      }
      else {
        #region "Chosen"
        foreach (DataRowView dataRowView in _foreignDataView) {
          object foreignKeyValue = dataRowView[_foreignValueColumn];
          _hashtable.Add(foreignKeyValue.GetHashCode(), dataRowView.Row);
        }

        // Walks the parent view instead of the foreign view, so chosen items appear in parent sort
        // order.
        foreach (DataRowView dataRowView in _parentDataView) {
          object foreignKeyValue = dataRowView.Row[_parentValueColumn];
          if (_hashtable.ContainsKey(foreignKeyValue.GetHashCode())) {
            string text = "";
            if (_parentDisplayDelegate != null) {
              string caption = _parentDisplayDelegate(dataRowView.Row);
              text = caption != "" ? caption : "n/a";
            }
            else if (_parentDisplayColumn != "") {
              object value = dataRowView.Row[_parentDisplayColumn];
              text = value != DBNull.Value ? (string)value : "n/a";
            }
            else {
              text = "n/a";
            }
            ListViewItem item = new ListViewItem(text);
            item.Tag = dataRowView.Row;
            this.listChosen.Items.Add(item);
          }
        }
        #endregion
      }

      #region "Not chosen"
      foreach (DataRowView dataRowView in _parentDataView) {
        object foreignKeyValue = dataRowView.Row[_parentValueColumn];
        // Parent rows without a foreign row are candidates for the not-chosen list.
        if (!_hashtable.ContainsKey(foreignKeyValue.GetHashCode())) {

          Boolean isNotChosen = false;
          if (_notChosenFilter && parentDataRows != null) {
            // An active base filter that matched no parent rows leaves the not-chosen list empty.
            if (parentDataRows.Length != 0) {
              // FirstOrDefault on a KeyValuePair returns a pair with a null Key when nothing
              // matches, which the next line tests for.
              var query = parentDataRowDictionary.Where(x => x.Value == foreignKeyValue.GetHashCode()).FirstOrDefault();
              if (query.Key != null) {
                isNotChosen = true;
              }
            }
            else {
              isNotChosen = false;
            }
          }
          else {
            isNotChosen = true;
          }

          if (isNotChosen) {
            string text = "";
            if (_parentDisplayDelegate != null) {
              string caption = this._parentDisplayDelegate(dataRowView.Row);
              text = caption != "" ? caption : "n/a";
            }
            else if (_parentDisplayColumn != "") {
              object value = dataRowView.Row[_parentDisplayColumn];
              text = value != DBNull.Value ? (string)value : "n/a";
            }
            else {
              text = "n/a";
            }
            ListViewItem item = new ListViewItem(text);
            item.Tag = dataRowView.Row;
            this.listNotChosen.Items.Add(item);
          }
        }
      }
      #endregion


      // Add and Remove stay disabled until a list selection enables them.
      this.cmdAddAll.Enabled = this.listNotChosen.Items.Count != 0;
      this.cmdRemoveAll.Enabled = this.listChosen.Items.Count != 0;
    }

    public void Save() {
    }

    /// <summary>
    /// Resets the lists and the chosen-key map and disables all six buttons; foreign table rows are
    /// not changed.
    /// </summary>
    public void Clear() {
      _hashtable.Clear();

      this.listNotChosen.Items.Clear();
      this.listChosen.Items.Clear();

      this.cmdAddAll.Enabled = false;
      this.cmdAdd.Enabled = false;
      this.cmdRemoveAll.Enabled = false;
      this.cmdRemove.Enabled = false;
      this.cmdUp.Enabled = false;
      this.cmdDown.Enabled = false;
    }

    /// <summary>
    /// Selects every not-chosen item and runs the normal Add, so each one gets a foreign row and
    /// raises AddClick.
    /// </summary>
    public void AddAll() {
      if (this.listNotChosen.Items.Count != 0) {
        foreach (ListViewItem item in this.listNotChosen.Items) {
          item.Selected = true;
        }
        this.Add();
      }
    }

    /// <summary>
    /// Selects every chosen item and runs the normal Remove, so each foreign row is deleted and
    /// RemoveClick is raised.
    /// </summary>
    public void RemoveAll() {
      if (this.listChosen.Items.Count != 0) {
        foreach (ListViewItem item in this.listChosen.Items) {
          if (!item.Selected) {
            item.Selected = true;
          }
        }

        if (this.listChosen.SelectedItems.Count != 0) {
          this.Remove();
        }
      }
    }
    #endregion

    #region "Privat functions and subs (private)"
    /// <summary>
    /// Runs on Load; buttons then wait for LoadValues or a selection to enable them.
    /// </summary>
    private void Initialize() {
      this.cmdAddAll.Enabled = false;
      this.cmdAdd.Enabled = false;
      this.cmdRemove.Enabled = false;
      this.cmdRemoveAll.Enabled = false;
      this.cmdUp.Enabled = false;
      this.cmdDown.Enabled = false;
    }

    /// <summary>
    /// Moves the selected not-chosen items to the end of the chosen list and makes sure each has a
    /// foreign row, creating one when _hashtable has none for its key.
    /// </summary>
    private void Add() {
      try {
        // Clearing first leaves only the moved items selected in the chosen list.
        this.listChosen.SelectedItems.Clear();
        int lastIndex = -1;
        // Copied into a list because removing items changes SelectedItems while it is being
        // walked.
        List<ListViewItem> selectedItems = new List<ListViewItem>();
        foreach (ListViewItem item in this.listNotChosen.SelectedItems) {
          selectedItems.Add(item);
        }
        foreach (ListViewItem item in selectedItems) {
          object foreignKeyValue = ((DataRow)item.Tag)[this._parentValueColumn];
          // Read after earlier removals, so it is the current index; moving items 2 and 3 of six
          // gives lastIndex 2, and the item that was at 4 is then selected.
          lastIndex = item.Index;
          // Moving an item fires SelectedIndexChanged on both lists; the flag keeps those moves
          // from reaching the public events.
          this._updatingData = true;
          this.listNotChosen.Items.Remove(item);
          this.listChosen.Items.Add(item);
          item.Selected = true;
          this._updatingData = false;

          DataRow foreignDataRow = _hashtable.ContainsKey(foreignKeyValue.GetHashCode()) ? _hashtable[foreignKeyValue.GetHashCode()] : null;
          if (foreignDataRow == null) {
            // Returns null when the foreign table has no primary key, and the key then stays out
            // of _hashtable.
            foreignDataRow = this.AddNewForeignRow(foreignKeyValue);
            if (foreignDataRow != null) {
              _hashtable.Add(foreignKeyValue.GetHashCode(), foreignDataRow);
            }
          }
        }
        if (this.listNotChosen.Items.Count != 0 && lastIndex != -1 && lastIndex < this.listNotChosen.Items.Count) {
          this.listNotChosen.Items[lastIndex].Selected = true;
        }
        this.cmdAddAll.Enabled = this.listNotChosen.Items.Count != 0;
        this.cmdRemoveAll.Enabled = this.listChosen.Items.Count != 0;
      }
      catch (Exception ex) {
        this.HandleError(ex);
      }
    }

    /// <summary>
    /// Adds a row to the foreign view carrying the base value and the key, gives it the next sort
    /// order, raises AddClick and returns it; returns null without a primary key or key.
    /// </summary>
    private DataRow AddNewForeignRow(object key) {
      DataRow newDataRow = null;
      try {
        if (_foreignDataView.Table.PrimaryKey.Length != 0 && key != null) {
          DataRowView newDataViewRow = _foreignDataView.AddNew();
          if (newDataViewRow != null) {
            newDataRow = newDataViewRow.Row;
            newDataViewRow.BeginEdit();
            newDataViewRow[_foreignBaseColumn] = _foreignBaseValue;
            newDataViewRow[_foreignValueColumn] = key;
            if (_foreignSortColumn != "") {
              decimal? foreignKeySortOrder = newDataViewRow[_foreignSortColumn] == DBNull.Value ? null : (decimal?)newDataViewRow[_foreignSortColumn];
              // New rows go after the current maximum; with chosen orders 1, 2 and 3 the new row
              // gets 4.
              decimal newKeySortOrder = this.GetMaxForeignSortOrder() + 1.0M;
              if (foreignKeySortOrder == null || foreignKeySortOrder != newKeySortOrder) {
                newDataViewRow[_foreignSortColumn] = newKeySortOrder;
              }
            }
            newDataViewRow.EndEdit();
            if (_foreignSortColumn != "") {
              // Renumbers the chosen items from their list positions, which include the item just
              // added at the end.
              this.SetNewSortOrders();
            }

            if (this.AddClick != null) {
              this.AddClick(newDataRow);
            }
          }
        }
      }
      catch (Exception ex) {
        System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
        // The exception is traced here and then passed on to the caller, where Add hands it to
        // HandleError.
        throw ex;
      }

      return newDataRow;
    }

    /// <summary>
    /// Moves the selected chosen items back, deletes their foreign rows, raises RemoveClick for
    /// each, and renumbers the remaining sort orders.
    /// </summary>
    private void Remove() {
      try {
        this.listNotChosen.SelectedItems.Clear();
        int lastIndex = -1;
        List<ListViewItem> selectedItems = new List<ListViewItem>();
        foreach (ListViewItem item in this.listChosen.SelectedItems) {
          selectedItems.Add(item);
        }

        DataRow[] parentDataRows = null;
        // Decides whether a removed item goes back to the not-chosen list. As in LoadValues, an
        // int value of -1 selects rows whose base column is null.
        if (this._parentBaseColumn != "" && this._parentBaseValue != null) {
          string filter = (this._parentBaseValue is int && (int)this._parentBaseValue == -1)
            ? string.Format("{0} is null", this._parentBaseColumn)
            : string.Format("{0} = '{1}'", this._parentBaseColumn, this._parentBaseValue.ToString().Replace("'", "''"));
          parentDataRows = this._parentDataTable.Select(filter);
        }
        else {
          parentDataRows = null;
        }

        foreach (ListViewItem item in selectedItems) {
          object foreignKeyValue = ((DataRow)item.Tag)[this._parentValueColumn];
          lastIndex = item.Index;
          this._updatingData = true;
          // Under a base filter a removed item re-enters the not-chosen list only if its key
          // passes that filter; otherwise it just leaves the chosen list.
          this.listChosen.Items.Remove(item);

          Boolean isValid = false;
          if (parentDataRows != null) {
            if (parentDataRows.Length != 0) {
              foreach (DataRow dataRow in parentDataRows) {
                if (dataRow[_parentValueColumn].GetHashCode() == foreignKeyValue.GetHashCode()) {
                  isValid = true;
                  break;
                }
              }
            }
            else {
              isValid = false;
            }
          }
          else {
            isValid = true;
          }

          if (isValid) {
            this.listNotChosen.Items.Add(item);
          }

          item.Selected = true;
          this._updatingData = false;

          DataRow foreignDataRow = _hashtable.ContainsKey(foreignKeyValue.GetHashCode()) ? _hashtable[foreignKeyValue.GetHashCode()] : null;
          if (foreignDataRow != null) {
            if (this._foreignSortColumn != "") {
              decimal? foreignKeySortOrder = foreignDataRow[_foreignSortColumn] == DBNull.Value ? null : (decimal?)foreignDataRow[_foreignSortColumn];
              decimal? newKeySortOrder = 0.0M;

              if (foreignKeySortOrder == null || foreignKeySortOrder != newKeySortOrder) {
                // The sort value is reset to 0 before the row is deleted.
                foreignDataRow[this._foreignSortColumn] = 0.0M;
              }
            }

            try {
              // Delete detaches an Added row completely and marks Unchanged or Modified rows as
              // Deleted; rows in other states are left as they are.
              if (foreignDataRow.RowState == DataRowState.Unchanged || foreignDataRow.RowState == DataRowState.Added || foreignDataRow.RowState == DataRowState.Modified) {
                foreignDataRow.Delete();
              }
            }
            catch (IndexOutOfRangeException ex) {
              System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
            }

            // The key is dropped from _hashtable even if Delete was skipped or failed, so the item
            // now counts as not chosen.
            _hashtable.Remove(foreignKeyValue.GetHashCode());
            if (this.RemoveClick != null) {
              this.RemoveClick(foreignDataRow);
            }
          }
        }
        if (this._foreignSortColumn != "") {
          this.SetNewSortOrders();
        }
        // Selects the item that moved into the removed item's place, as in Add.
        if (this.listChosen.Items.Count != 0 && lastIndex != -1 && lastIndex < this.listChosen.Items.Count) {
          this.listChosen.Items[lastIndex].Selected = true;
        }

        this.cmdAddAll.Enabled = this.listNotChosen.Items.Count != 0;
        this.cmdRemoveAll.Enabled = this.listChosen.Items.Count != 0;
      }
      catch (Exception ex) {
        this.HandleError(ex);
      }
    }

    /// <summary>
    /// Gives each chosen item's foreign row the sort value (list index + 1), so the top item gets
    /// 1; rows already holding that value are skipped, leaving their state unchanged.
    /// </summary>
    private void SetNewSortOrders() {
      foreach (ListViewItem item in this.listChosen.Items) {
        if (item.Tag is DataRow) {
          object foreignKeyValue = ((DataRow)item.Tag)[_parentValueColumn];
          DataRow foreignDataRow = _hashtable.ContainsKey(foreignKeyValue.GetHashCode()) ? _hashtable[foreignKeyValue.GetHashCode()] : null;

          if (foreignDataRow != null) {
            decimal? foreignKeySortOrder = foreignDataRow[_foreignSortColumn] == DBNull.Value ? null : (decimal?)foreignDataRow[_foreignSortColumn];
            decimal newKeySortOrder = item.Index + 1.0M;
            if (foreignKeySortOrder != null && foreignKeySortOrder == newKeySortOrder) {
              continue;
            }
            foreignDataRow.BeginEdit();
            foreignDataRow[_foreignSortColumn] = newKeySortOrder;
            foreignDataRow.EndEdit();
          }
        }
      }
    }

    /// <summary>
    /// Returns the highest sort value among foreign-view rows whose key is still a parent value;
    /// null sort values count as 0, and an empty view gives 0.
    /// </summary>
    private decimal GetMaxForeignSortOrder() {
      decimal foreignKeySortOrder = 0.0M;
      // The view's RowFilter applies, so only foreign rows for the current base value are
      // considered.
      if (_foreignDataView != null && _foreignDataView.Count != 0 && _foreignSortColumn != "") {
        foreach (DataRowView tmpDataRowView in _foreignDataView) {
          object foreignKeyValue = tmpDataRowView[_foreignValueColumn];

          Boolean isValid = false;
          try {
            // Relies on _parentDataViewDictionary built by LoadValues; if it is still null the
            // lookup throws, and the exception is only traced, so the row is skipped.
            var query = _parentDataViewDictionary.Where(x => x.Value == foreignKeyValue.GetHashCode()).FirstOrDefault();
            if (query.Key != null) {
              isValid = true;
            }
          }
          catch (Exception ex) {
            System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
          }

          if (isValid) {
            decimal currentSortOrder = tmpDataRowView[_foreignSortColumn] != DBNull.Value ? (decimal)tmpDataRowView[_foreignSortColumn] : 0.0M;
            if (currentSortOrder > foreignKeySortOrder) {
              foreignKeySortOrder = currentSortOrder;
            }
          }
        }
      }

      return foreignKeySortOrder;
    }
    #endregion

    #region "Component Designer generated code"

    /// <summary>
    /// Builds the child controls at the design size 417 by 160: two 163-wide lists at x 0 and x
    /// 216, with the six buttons between them at x 174 and 384; OnResize recomputes the widths from
    /// these numbers.
    /// </summary>
    private void InitializeComponent() {
      this.cmdDown = new OPUS.UI.General.OpusButton();
      this.cmdUp = new OPUS.UI.General.OpusButton();
      this.cmdRemove = new OPUS.UI.General.OpusButton();
      this.cmdAdd = new OPUS.UI.General.OpusButton();
      this.listChosen = new OPUS.UI.General.OpusListView();
      this.headerSelected = new System.Windows.Forms.ColumnHeader();
      this.listNotChosen = new OPUS.UI.General.OpusListView();
      this.headerNotSelected = new System.Windows.Forms.ColumnHeader();
      this.cmdAddAll = new OPUS.UI.General.OpusButton();
      this.cmdRemoveAll = new OPUS.UI.General.OpusButton();
      ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
      this.SuspendLayout();
      // 
      // cmdDown
      // 
      this.cmdDown.Anchor = ((System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Right));
      this.cmdDown.BackColor = System.Drawing.Color.Transparent;
      this.cmdDown.DockingControl = null;
      this.permissionProvider.SetEntity(this.cmdDown, OPUS.Main.Entity.CaptionOnly);
      this.cmdDown.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
      this.cmdDown.Image = global::OPUS.UI.General.Properties.Resources.Down;
      this.cmdDown.Location = new System.Drawing.Point(384, 90);
      this.cmdDown.Name = "cmdDown";
      this.permissionProvider.SetPermission(this.cmdDown, OPUS.Main.Permission.View);
      this.cmdDown.Size = new System.Drawing.Size(29, 26);
      this.cmdDown.TabIndex = 7;
      this.cmdDown.UseVisualStyleBackColor = false;
      this.cmdDown.Click += new System.EventHandler(this.cmdDown_Click);
      // 
      // cmdUp
      // 
      this.cmdUp.Anchor = ((System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Right));
      this.cmdUp.BackColor = System.Drawing.Color.Transparent;
      this.cmdUp.DockingControl = null;
      this.permissionProvider.SetEntity(this.cmdUp, OPUS.Main.Entity.CaptionOnly);
      this.cmdUp.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
      this.cmdUp.Image = global::OPUS.UI.General.Properties.Resources.Up;
      this.cmdUp.Location = new System.Drawing.Point(384, 58);
      this.cmdUp.Name = "cmdUp";
      this.permissionProvider.SetPermission(this.cmdUp, OPUS.Main.Permission.View);
      this.cmdUp.Size = new System.Drawing.Size(29, 26);
      this.cmdUp.TabIndex = 6;
      this.cmdUp.UseVisualStyleBackColor = false;
      this.cmdUp.Click += new System.EventHandler(this.cmdUp_Click);
      // 
      // cmdRemove
      // 
      this.cmdRemove.Anchor = ((System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.None));
      this.cmdRemove.BackColor = System.Drawing.Color.Transparent;
      this.cmdRemove.DockingControl = null;
      this.permissionProvider.SetEntity(this.cmdRemove, OPUS.Main.Entity.CaptionOnly);
      this.cmdRemove.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
      this.cmdRemove.Image = global::OPUS.UI.General.Properties.Resources.Left;
      this.cmdRemove.Location = new System.Drawing.Point(174, 90);
      this.cmdRemove.Name = "cmdRemove";
      this.permissionProvider.SetPermission(this.cmdRemove, OPUS.Main.Permission.View);
      this.cmdRemove.Size = new System.Drawing.Size(29, 26);
      this.cmdRemove.TabIndex = 3;
      this.cmdRemove.UseVisualStyleBackColor = false;
      this.cmdRemove.Click += new System.EventHandler(this.cmdRemove_Click);
      // 
      // cmdAdd
      // 
      this.cmdAdd.Anchor = ((System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.None));
      this.cmdAdd.BackColor = System.Drawing.Color.Transparent;
      this.cmdAdd.DockingControl = null;
      this.permissionProvider.SetEntity(this.cmdAdd, OPUS.Main.Entity.CaptionOnly);
      this.cmdAdd.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.cmdAdd.Image = global::OPUS.UI.General.Properties.Resources.Right;
      this.cmdAdd.Location = new System.Drawing.Point(174, 58);
      this.cmdAdd.Name = "cmdAdd";
      this.permissionProvider.SetPermission(this.cmdAdd, OPUS.Main.Permission.View);
      this.cmdAdd.Size = new System.Drawing.Size(29, 26);
      this.cmdAdd.TabIndex = 2;
      this.cmdAdd.UseVisualStyleBackColor = false;
      this.cmdAdd.Click += new System.EventHandler(this.cmdAdd_Click);
      // 
      // listChosen
      // 
      this.listChosen.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                  | System.Windows.Forms.AnchorStyles.Right)));
      this.listChosen.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
            this.headerSelected});
      this.listChosen.FullRowSelect = true;
      this.listChosen.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable;
      this.listChosen.HideSelection = false;
      this.listChosen.Location = new System.Drawing.Point(216, 0);
      this.listChosen.Name = "listChosen";
      this.listChosen.Size = new System.Drawing.Size(163, 160);
      this.listChosen.TabIndex = 5;
      this.listChosen.UseCompatibleStateImageBehavior = false;
      this.listChosen.View = System.Windows.Forms.View.Details;
      this.listChosen.SelectedIndexChanged += new System.EventHandler(this.listChosen_SelectedIndexChanged);
      this.listChosen.DoubleClick += new System.EventHandler(this.listChosen_DoubleClick);
      // 
      // headerSelected
      // 
      this.headerSelected.Text = "Selected";
      this.headerSelected.Width = 159;
      // 
      // listNotChosen
      // 
      this.listNotChosen.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                  | System.Windows.Forms.AnchorStyles.Left)));
      this.listNotChosen.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
            this.headerNotSelected});
      this.listNotChosen.FullRowSelect = true;
      this.listNotChosen.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable;
      this.listNotChosen.HideSelection = false;
      this.listNotChosen.Location = new System.Drawing.Point(0, 0);
      this.listNotChosen.Name = "listNotChosen";
      this.listNotChosen.Size = new System.Drawing.Size(163, 159);
      this.listNotChosen.TabIndex = 0;
      this.listNotChosen.UseCompatibleStateImageBehavior = false;
      this.listNotChosen.View = System.Windows.Forms.View.Details;
      this.listNotChosen.SelectedIndexChanged += new System.EventHandler(this.listNotChosen_SelectedIndexChanged);
      this.listNotChosen.DoubleClick += new System.EventHandler(this.listNotChosen_DoubleClick);
      // 
      // headerNotSelected
      // 
      this.headerNotSelected.Text = "Not selected";
      this.headerNotSelected.Width = 159;
      // 
      // cmdAddAll
      // 
      this.cmdAddAll.Anchor = ((System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.None));
      this.cmdAddAll.BackColor = System.Drawing.Color.Transparent;
      this.cmdAddAll.DockingControl = null;
      this.permissionProvider.SetEntity(this.cmdAddAll, OPUS.Main.Entity.CaptionOnly);
      this.cmdAddAll.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.cmdAddAll.Image = global::OPUS.UI.General.Properties.Resources.RightRight;
      this.cmdAddAll.Location = new System.Drawing.Point(174, 26);
      this.cmdAddAll.Name = "cmdAddAll";
      this.permissionProvider.SetPermission(this.cmdAddAll, OPUS.Main.Permission.View);
      this.cmdAddAll.Size = new System.Drawing.Size(29, 26);
      this.cmdAddAll.TabIndex = 1;
      this.cmdAddAll.UseVisualStyleBackColor = false;
      this.cmdAddAll.Click += new System.EventHandler(this.cmdAddAll_Click);
      // 
      // cmdRemoveAll
      // 
      this.cmdRemoveAll.Anchor = ((System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.None));
      this.cmdRemoveAll.BackColor = System.Drawing.Color.Transparent;
      this.cmdRemoveAll.DockingControl = null;
      this.permissionProvider.SetEntity(this.cmdRemoveAll, OPUS.Main.Entity.CaptionOnly);
      this.cmdRemoveAll.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
      this.cmdRemoveAll.Image = global::OPUS.UI.General.Properties.Resources.LeftLeft;
      this.cmdRemoveAll.Location = new System.Drawing.Point(174, 122);
      this.cmdRemoveAll.Name = "cmdRemoveAll";
      this.permissionProvider.SetPermission(this.cmdRemoveAll, OPUS.Main.Permission.View);
      this.cmdRemoveAll.Size = new System.Drawing.Size(29, 26);
      this.cmdRemoveAll.TabIndex = 4;
      this.cmdRemoveAll.UseVisualStyleBackColor = false;
      this.cmdRemoveAll.Click += new System.EventHandler(this.cmdRemoveAll_Click);
      // 
      // ctrlAddRemoveLists
      // 
      this.Controls.Add(this.cmdRemoveAll);
      this.Controls.Add(this.cmdAddAll);
      this.Controls.Add(this.cmdDown);
      this.Controls.Add(this.cmdUp);
      this.Controls.Add(this.cmdRemove);
      this.Controls.Add(this.cmdAdd);
      this.Controls.Add(this.listChosen);
      this.Controls.Add(this.listNotChosen);
      this.Name = "ctrlAddRemoveLists";
      this.Size = new System.Drawing.Size(417, 160);
      this.Load += new System.EventHandler(this.ctrlAddRemoveLists_Load);
      ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
      this.ResumeLayout(false);

    }

    #endregion

  }
}
