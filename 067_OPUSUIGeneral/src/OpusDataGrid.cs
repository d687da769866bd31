/*
 * Extends the Windows Forms DataGrid with factory methods that build column styles. Each method
 * sets the mapping name and header, appends the style to a caller-supplied DataGridTableStyle, and
 * returns it for further setup. The nested column styles cover several cases. One text column
 * selects the whole row on edit and lets a CellFormatting handler pick colors and font per cell.
 * Two columns lay a DataGridComboBox over the grid's edit text box; one of them maps between the
 * display and value members of a DataView. A date column hosts a DataGridDateTimePicker as a child
 * control of the grid. In every editing column, the grid calls Edit and the overlay control's
 * change event calls ColumnStartedEditing. Leave or Commit then writes the value back through
 * SetColumnValueAtRow.
 */
using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;

namespace OPUS.UI.General {
    [ToolboxBitmap(typeof(DataGrid))]
    public class OpusDataGrid : DataGrid {

        public OpusDataGrid()
            : base() {

        }

        /// <summary>
        /// Opus Data Grid table style creating function DataGridDateTimePickerColumn Style
        /// </summary>
        public OpusDataGrid.DataGridDateTimePickerColumn OpusCreateDateTimePickerColumn(ref DataGridTableStyle ts, string mappingName, string headerText) {
            // The new style goes to the end of ts.GridColumnStyles, so the order of these factory
            // calls sets the column order. ts is only changed through its collection and never
            // reassigned, even though it is passed by ref.
            OpusDataGrid.DataGridDateTimePickerColumn gridColumn = new OpusDataGrid.DataGridDateTimePickerColumn();
            gridColumn.MappingName = mappingName;
            gridColumn.HeaderText = headerText;
            ts.GridColumnStyles.Add(gridColumn);
            return gridColumn;
        }

        /// <summary>
        /// Opus Data Grid table style creating function DataGridComboBoxColumn Style
        /// </summary>
        public OpusDataGrid.DataGridComboBoxColumn OpusCreateComboBoxColumn(ref DataGridTableStyle ts, string mappingName, string headerText) {
            OpusDataGrid.DataGridComboBoxColumn gridColumn = new OpusDataGrid.DataGridComboBoxColumn();
            gridColumn.MappingName = mappingName;
            gridColumn.HeaderText = headerText;
            ts.GridColumnStyles.Add(gridColumn);
            return gridColumn;
        }

        public OpusDataGrid.DataGridTextBoxColumnWithAlternatives OpusCreateTextBoxColumnWithAlternatives(ref DataGridTableStyle ts, string mappingName, string headerText) {
            OpusDataGrid.DataGridTextBoxColumnWithAlternatives gridColumn = new OpusDataGrid.DataGridTextBoxColumnWithAlternatives();
            gridColumn.MappingName = mappingName;
            gridColumn.HeaderText = headerText;
            ts.GridColumnStyles.Add(gridColumn);
            return gridColumn;
        }

        /// <summary>
        /// Opus Data Grid table style creating function DataGridBoolColumn Style
        /// </summary>
        public DataGridBoolColumn OpusCreateBoolColumn(ref DataGridTableStyle ts, string mappingName, string headerText) {
            DataGridBoolColumn gridColumn = new DataGridBoolColumn();
            gridColumn.MappingName = mappingName;
            gridColumn.HeaderText = headerText;
            // The null settings work together. With AllowNull false the check box cannot be set to
            // the null state. A DBNull cell is treated as false and shown with the text of
            // Convert.ToString(false).
            gridColumn.FalseValue = false;
            gridColumn.TrueValue = true;
            gridColumn.AllowNull = false;
            gridColumn.NullText = Convert.ToString(false);
            gridColumn.NullValue = false;
            ts.GridColumnStyles.Add(gridColumn);
            return gridColumn;
        }

        /// <summary>
        /// Opus Data Grid table style creating function DataGridTextBoxColumn Style
        /// </summary>
        public DataGridTextBoxColumn OpusCreateTextBoxColumn(ref DataGridTableStyle ts, string mappingName, string headerText) {
            DataGridTextBoxColumn gridColumn = new DataGridTextBoxColumn();
            gridColumn.MappingName = mappingName;
            gridColumn.HeaderText = headerText;
            // An empty NullText makes DBNull cells show blank instead of the framework's default
            // null text.
            gridColumn.NullText = "";
            ts.GridColumnStyles.Add(gridColumn);
            return gridColumn;
        }

        public OpusDataGrid.OpusDataGridNoActiveCellColumn OpusCreateColumn(ref DataGridTableStyle ts, string mappingName, string headerText) {
            // The current style count is the index this column gets once it is added; for example,
            // with three styles already present it gets 3. That index is what CellFormatting
            // handlers receive as ColumnIndex.
            OpusDataGrid.OpusDataGridNoActiveCellColumn gridColumn = new OpusDataGrid.OpusDataGridNoActiveCellColumn(ts.GridColumnStyles.Count);
            gridColumn.MappingName = mappingName;
            gridColumn.HeaderText = headerText;
            gridColumn.NullText = "";
            ts.GridColumnStyles.Add(gridColumn);
            return gridColumn;
        }

        /// <summary>
        /// Same as the overload above but without a header text, so HeaderText keeps the column
        /// style's default.
        /// </summary>
        public OpusDataGrid.OpusDataGridNoActiveCellColumn OpusCreateColumn(ref DataGridTableStyle ts, string mappingName) {
            OpusDataGrid.OpusDataGridNoActiveCellColumn gridColumn = new OpusDataGrid.OpusDataGridNoActiveCellColumn(ts.GridColumnStyles.Count);
            gridColumn.MappingName = mappingName;
            gridColumn.NullText = "";
            ts.GridColumnStyles.Add(gridColumn);
            return gridColumn;
        }

        /// <summary>
        /// Measures the header text in the grid's font and sets the width to the measured width,
        /// cut to an integer, plus 5; for example, 62.7 gives 67. Only TableStyles[0] is used, so a
        /// table style must already be added and column must be a valid index in it.
        /// </summary>
        public void AutoSizeColumnHeaderWidth(int column) {
            System.Drawing.SizeF headerSize = this.CreateGraphics().MeasureString(TableStyles[0].GridColumnStyles[column].HeaderText, this.Font);
            TableStyles[0].GridColumnStyles[column].Width = (int)headerSize.Width + 5;
        }

        /// <summary>
        /// Opus DataGridColumn without active cell
        /// </summary>
        public class OpusDataGridNoActiveCellColumn : DataGridTextBoxColumn {
            /// <summary>
            /// Column position reported in CellFormatting events; -1 when the parameterless
            /// constructor was used.
            /// </summary>
            private int _columnIndex = -1;
            #region Event Registiring Stubs

            /// <summary>
            /// Signature for handlers that may change the colors and font of a cell before it is
            /// painted.
            /// </summary>
            public delegate void CellFormattingEventHandler(
                object sender,
                OpusDataGrid.DataGridCellFormattingEventArgs e);
            private event CellFormattingEventHandler _cellFormattingEventHandler;
            /// <summary>
            /// The explicit add/remove keeps the backing delegate private, so Paint can test it for
            /// null and invoke it directly.
            /// </summary>
            public event CellFormattingEventHandler CellFormatting {
                add { _cellFormattingEventHandler += value; }
                remove { _cellFormattingEventHandler -= value; }
            }

            #endregion
            /// <summary>
            /// Row this column last selected in Edit, or -1 before the first edit; Edit unselects
            /// it before selecting the next row.
            /// </summary>
            private int _selRowNum = -1;

            public OpusDataGridNoActiveCellColumn()
                : base() {
                _columnIndex = -1;
            }

            public OpusDataGridNoActiveCellColumn(int columnIndex)
                : base() {
                _columnIndex = columnIndex;
            }

            /// <summary>
            /// Does not call base.Edit, so no edit text box appears. Editing a cell instead moves
            /// the grid's row selection to rowNum. The bound check allows _selRowNum to be as large
            /// as List.Count, one past the last data row.
            /// </summary>
            protected override void Edit(CurrencyManager source, int rowNum, System.Drawing.Rectangle bounds, bool readOnly, string instantText, bool cellIsVisible) {
                if (_selRowNum > -1 && _selRowNum < source.List.Count + 1) {
                    this.DataGridTableStyle.DataGrid.UnSelect(_selRowNum);
                }

                _selRowNum = rowNum;
                this.DataGridTableStyle.DataGrid.Select(_selRowNum);
            }

            protected override void Paint(System.Drawing.Graphics g, System.Drawing.Rectangle bounds,
                System.Windows.Forms.CurrencyManager source, int rowNum,
                System.Drawing.Brush backBrush, System.Drawing.Brush foreBrush,
                bool alignToRight) {
                // With no CellFormatting subscriber the column paints exactly like a plain
                // DataGridTextBoxColumn.
                if (_cellFormattingEventHandler != null) {
                    // The casts require both brushes to be SolidBrush, since their colors are
                    // passed to the handler as the starting values.
                    System.Drawing.SolidBrush back = (System.Drawing.SolidBrush)backBrush;
                    System.Drawing.SolidBrush fore = (System.Drawing.SolidBrush)foreBrush;
                    // The handler gets the grid's font and the current colors and may replace any
                    // of them in e.
                    DataGridCellFormattingEventArgs e = new DataGridCellFormattingEventArgs(rowNum, _columnIndex, this.DataGridTableStyle.DataGrid.Font, back.Color, fore.Color);
                    _cellFormattingEventHandler(this, e);
                    // A DBNull value turns into an empty string here, so NullText is not used on
                    // this path.
                    string cellValueString = this.GetColumnValueAtRow(source, rowNum).ToString();
                    System.Drawing.Brush newBackBrush = null;
                    // A new brush is made only when the handler changed the color. Brushes the
                    // grid passed in are used as they are, and the matching checks below dispose
                    // only the brushes made here.
                    if (e.BackColor.ToArgb() != back.Color.ToArgb()) {
                        newBackBrush = new System.Drawing.SolidBrush(e.BackColor);
                    }
                    else {
                        newBackBrush = backBrush;
                    }
                    System.Drawing.Brush newForeBrush = null;
                    if (e.ForeColor.ToArgb() != fore.Color.ToArgb()) {
                        newForeBrush = new System.Drawing.SolidBrush(e.ForeColor);
                    }
                    else {
                        newForeBrush = foreBrush;
                    }
                    System.Drawing.Rectangle rect = bounds;
                    g.FillRectangle(newBackBrush, rect);
                    // Text is drawn 2 pixels below the top of the cell, and the rectangle is
                    // shortened by the same amount so it stays inside the cell.
                    rect.Offset(0, 2);
                    rect.Height -= 2;
                    g.DrawString(cellValueString, e.Font, newForeBrush, rect);
                    // A font that differs from the grid font is disposed after each paint. A
                    // handler must therefore hand over a new Font every time, never a shared one.
                    if (e.Font != this.DataGridTableStyle.DataGrid.Font) {
                        e.Font.Dispose();
                    }
                    if (e.BackColor.ToArgb() != back.Color.ToArgb()) {
                        newBackBrush.Dispose();
                    }
                    if (e.ForeColor.ToArgb() != fore.Color.ToArgb()) {
                        newForeBrush.Dispose();
                    }
                }
                else {
                    base.Paint(g, bounds, source, rowNum, backBrush, foreBrush, alignToRight);
                }
            }
        }

        /// <summary>
        /// Carries the cell position and its font and colors to CellFormatting handlers. Every
        /// property is settable, and Paint reads back whatever the handler leaves in these
        /// properties.
        /// </summary>
        public class DataGridCellFormattingEventArgs : EventArgs {
            private int _rowIndex;
            private int _columnIndex;

            public int RowIndex {
                get { return _rowIndex; }
                set { _rowIndex = value; }
            }

            public int ColumnIndex {
                get { return _columnIndex; }
                set { _columnIndex = value; }
            }

            private Font _font;
            public Font Font {
                get { return _font; }
                set { _font = value; }
            }

            /// <summary>
            /// The White and Black defaults are always overwritten, because the only constructor
            /// sets both colors.
            /// </summary>
            private Color _backColor = Color.White;
            public Color BackColor {
                get { return _backColor; }
                set { _backColor = value; }
            }

            private Color _foreColor = Color.Black;
            public Color ForeColor {
                get { return _foreColor; }
                set { _foreColor = value; }
            }

            public DataGridCellFormattingEventArgs(int rowIndex, int columnIndex, Font font, Color backColor, Color foreColor) {
                _rowIndex = rowIndex;
                _columnIndex = columnIndex;
                _font = font;
                _backColor = backColor;
                _foreColor = foreColor;
            }
        }

        /// <summary>
        /// Data Grid TextBox With ComboBox Alternatives
        /// </summary>
        public class DataGridTextBoxColumnWithAlternatives : DataGridTextBoxColumn {
            /// <summary>
            /// Public so callers can fill the items. DropDown style lets the user type text that is
            /// not in the list.
            /// </summary>
            public DataGridComboBox ComboBox;
            /// <summary>
            /// Source and row of the cell being edited, saved by Edit so LeaveComboBox can write to
            /// the same cell later.
            /// </summary>
            private CurrencyManager _currencyManager;
            private int _rowNum;


            /// <summary>
            /// Opus Data Grid TextBox Column With ComboBox
            /// </summary>
            public DataGridTextBoxColumnWithAlternatives()
                : base() {
                _currencyManager = null;
                ComboBox = new DataGridComboBox();
                ComboBox.DropDownStyle = ComboBoxStyle.DropDown;
                ComboBox.Leave += new EventHandler(LeaveComboBox);
                ComboBox.SelectionChangeCommitted += new EventHandler(SelectionChangeCommit);
            }

            /// <summary>
            /// Hides the overlay when the grid scrolls, so it does not stay over a cell that has
            /// moved.
            /// </summary>
            private void HandleScroll(object sender, EventArgs e) {
                if (ComboBox.Visible) {
                    ComboBox.Hide();
                }
            }

            /// <summary>
            /// Tells the grid that editing started, so it will later call Commit for this column.
            /// </summary>
            private void SelectionChangeCommit(object sender, EventArgs e) {
                this.ColumnStartedEditing((Control)sender);
            }

            /// <summary>
            /// Writes the combo text only when it differs from the grid text box, so leaving
            /// without a change writes nothing.
            /// </summary>
            private void LeaveComboBox(object sender, EventArgs e) {
                if (ComboBox.Text != TextBox.Text) {
                    this.SetColumnValueAtRow(_currencyManager, _rowNum, ComboBox.Text);
                }
                this.Invalidate();
                ComboBox.Hide();
                // Setting index 0 requires at least one item in the list; with an empty list this
                // setter throws.
                ComboBox.SelectedIndex = 0; // Set the combo index to the first element

                DataGridTableStyle.DataGrid.Scroll += new EventHandler(HandleScroll); // Turn on event handlers for scrolling
            }

            /// <summary>
            /// Shows the combo box over the cell being edited.
            /// </summary>
            protected override void Edit(CurrencyManager source, int rowNum, System.Drawing.Rectangle bounds, bool readOnly, string instantText, bool cellIsVisible) {
                // base.Edit first places the grid's TextBox on the cell. The combo is then laid
                // over it, 3 pixels up and left and 3 pixels wider. For example, a text box at
                // (50,20) with width 100 gives a combo at (47,17) with width 103. The parent is
                // shared so both use the same coordinates, and the text box stays visible
                // underneath.
                base.Edit(source, rowNum, bounds, readOnly, instantText, cellIsVisible);
                this._rowNum = rowNum;
                this._currencyManager = source;
                System.Drawing.Point p = TextBox.Location;  // Find location of text box so combo can be placed in same spot
                p.X -= 3;
                p.Y -= 3;   // Adjust the size to the actual of the cell
                ComboBox.Location = p;
                ComboBox.Parent = TextBox.Parent;
                ComboBox.Text = TextBox.Text;
                ComboBox.Size = new System.Drawing.Size(TextBox.Size.Width + 3, ComboBox.Size.Height);

                // Raise the flag, bring it to the front, and give it focus
                ComboBox.Visible = true;
                ComboBox.BringToFront();
                ComboBox.Focus();
                DataGridTableStyle.DataGrid.Scroll += new EventHandler(HandleScroll); // Turn on event handlers for scrolling
            }

            /// <summary>
            /// Appends to the existing items, so calling this again adds duplicates.
            /// </summary>
            public void AddOptionsToCombo(string[] titles) {
                ComboBox.Items.AddRange(titles);
            }
        }

        /// <summary>
        /// A drop-down-list column that stores the ValueMember and shows the DisplayMember.
        /// ComboBox.DataSource must be a DataView, with DisplayMember and ValueMember naming
        /// columns of that view.
        /// </summary>
        public class DataGridComboBoxColumn : DataGridTextBoxColumn {
            public DataGridComboBox ComboBox;
            private CurrencyManager _currencyManager;
            private int _rowNum;
            /// <summary>
            /// Set only when the user commits a selection. LeaveComboBox and Commit write a value
            /// back only while it is set.
            /// </summary>
            private bool _Editing;

            /// <summary>
            /// Opus Data Grid Combobox Column
            /// </summary>
            public DataGridComboBoxColumn()
                : base() {
                _currencyManager = null;
                _Editing = false;
                ComboBox = new DataGridComboBox();
                ComboBox.DropDownStyle = ComboBoxStyle.DropDownList;
                ComboBox.Leave += new EventHandler(LeaveComboBox);
                ComboBox.SelectionChangeCommitted += new EventHandler(SelectionChangeCommit);
            }

            private void HandleScroll(object sender, EventArgs e) {
                if (ComboBox.Visible) {
                    ComboBox.Hide();
                }
            }

            private void SelectionChangeCommit(object sender, EventArgs e) {
                _Editing = true;
                this.ColumnStartedEditing((Control)sender);
            }

            /// <summary>
            /// Writes back only after a committed selection, then clears the flag so a later Commit
            /// does not write the same value again.
            /// </summary>
            private void LeaveComboBox(object sender, EventArgs e) {
                if (_Editing) {
                    SetColumnValueAtRow(_currencyManager, _rowNum, ComboBox.Text);
                    _Editing = false;
                    this.Invalidate();
                }
                ComboBox.Hide();
                DataGridTableStyle.DataGrid.Scroll += new EventHandler(HandleScroll); // Turn on event handlers for scrolling
            }


            /// <summary>
            /// Maps the shown text back to a stored value with a linear search of the view for the
            /// first row whose DisplayMember equals the text. That row's ValueMember is written, or
            /// DBNull when nothing matches. For example, with rows (1,"Upper") and (2,"Lower"), the
            /// text "Lower" stops at i=1 and writes 2, while "X" ends with i equal to rows and
            /// writes DBNull.
            /// </summary>
            protected override void SetColumnValueAtRow(CurrencyManager source, int rowNum, object value) {
                object oValue = value;
                DataView oView = (DataView)ComboBox.DataSource;
                int rows = oView.Count;
                int i;
                for (i = 0; i < rows; i++) {
                    object o = oView[i][ComboBox.DisplayMember];
                    if (o != System.DBNull.Value && oValue.Equals(o)) {
                        break;
                    }
                }

                object cboValue;
                if (i < rows) {
                    cboValue = oView[i][ComboBox.ValueMember];
                }
                else {
                    cboValue = System.DBNull.Value;
                }
                base.SetColumnValueAtRow(source, rowNum, cboValue);
            }

            /// <summary>
            /// Reverse of SetColumnValueAtRow. It finds the first row whose ValueMember equals the
            /// stored value and returns its DisplayMember, so anything that reads through this
            /// override sees the display text. A stored DBNull, or a value with no matching row,
            /// gives DBNull.
            /// </summary>
            protected override object GetColumnValueAtRow(CurrencyManager source, int rowNum) {
                object oValue = base.GetColumnValueAtRow(source, rowNum);
                DataView oView = (DataView)ComboBox.DataSource;
                int rows = oView.Count;
                int i;
                for (i = 0; i < rows; i++) {
                    object o = oView[i][ComboBox.ValueMember];
                    if (o != System.DBNull.Value && oValue != System.DBNull.Value && oValue.Equals(o)) {
                        break;
                    }
                }

                if (i < rows) {
                    return oView[i][ComboBox.DisplayMember];
                }
                else {
                    return System.DBNull.Value;
                }
            }

            protected override void Edit(CurrencyManager source, int rowNum, System.Drawing.Rectangle bounds, bool readOnly, string instantText, bool cellIsVisible) {
                base.Edit(source, rowNum, bounds, readOnly, instantText, cellIsVisible);
                this._rowNum = rowNum;
                this._currencyManager = source;
                System.Drawing.Point p = TextBox.Location;  // Find location of text box so combo can be placed in same spot
                p.X -= 3;
                p.Y -= 3;   // Adjust the size to the actual of the cell
                ComboBox.Location = p;
                ComboBox.Parent = TextBox.Parent;
                ComboBox.Size = new System.Drawing.Size(TextBox.Size.Width + 3, ComboBox.Size.Height);
                // Selects the item whose text matches the cell exactly. FindStringExact returns -1
                // when none matches, which leaves nothing selected.
                ComboBox.SelectedIndex = ComboBox.FindStringExact(TextBox.Text);
                // Unlike the alternatives column, the text box is hidden so only the list is
                // visible.
                TextBox.Visible = false;
                ComboBox.Visible = true;
                ComboBox.BringToFront();
                ComboBox.Focus();
                DataGridTableStyle.DataGrid.Scroll += new EventHandler(HandleScroll); // Turn on event handlers for scrolling
            }

            /// <summary>
            /// Always reports success, so the grid never keeps the row in edit mode because of this
            /// column. The flag is cleared before writing.
            /// </summary>
            protected override bool Commit(CurrencyManager dataSource, int rowNum) {
                if (_Editing) {
                    _Editing = false;
                    SetColumnValueAtRow(dataSource, rowNum, ComboBox.Text);
                }
                return true;
            }



        }

        /// <summary>
        /// A ComboBox that drops every WM_KEYUP message before default processing. Key-down and all
        /// other messages go through unchanged.
        /// </summary>
        public class DataGridComboBox : ComboBox {
            private const int WM_KEYUP = 0x101;
            protected override void WndProc(ref Message theMessage) {
                if (theMessage.Msg == WM_KEYUP) {
                    return;
                }
                else {
                    base.WndProc(ref theMessage);
                }
            }
        }

        /// <summary>
        /// Opus Data Grid DateTime Picker Column
        /// </summary>
        public class DataGridDateTimePickerColumn : DataGridColumnStyle {
            /// <summary>
            /// True once an edit has begun, set by ValueChanged or TimePickerValueChanged. Commit
            /// writes a value only while it is true.
            /// </summary>
            private bool _isEditing;
            /// <summary>
            /// One picker per column, reused for whichever row is being edited. SetDataGridInColumn
            /// places it inside the grid.
            /// </summary>
            private DataGridDateTimePicker _customDateTimePicker = new DataGridDateTimePicker();

            /// <summary>
            /// Opus Data Grid DateTime Picker Column
            /// </summary>
            public DataGridDateTimePickerColumn()
                : base() {
                // The check box lets the user clear the date; an unchecked picker commits DBNull.
                _customDateTimePicker.ShowCheckBox = true;
                _customDateTimePicker.Format = DateTimePickerFormat.Short;
                _customDateTimePicker.Visible = false;
            }

            /// <summary>
            /// Ends the edit without writing any value, so the cell keeps its stored value.
            /// </summary>
            protected override void Abort(int rowNum) {
                _isEditing = false;
                // Removing a newly created delegate works because delegates that share a target
                // and method compare equal.
                _customDateTimePicker.ValueChanged -= new EventHandler(TimePickerValueChanged);
                this.Invalidate();
            }

            /// <summary>
            /// Collapses the picker to an empty rectangle so it disappears. A picker that is
            /// visible and checked writes its date; one that is unchecked or hidden writes DBNull.
            /// If the write throws, the edit is aborted and false is returned so the grid knows the
            /// commit failed.
            /// </summary>
            protected override bool Commit(CurrencyManager dataSource, int rowNum) {
                _customDateTimePicker.Bounds = System.Drawing.Rectangle.Empty;
                _customDateTimePicker.ValueChanged -= new EventHandler(TimePickerValueChanged);
                if (!_isEditing) {
                    return (true);
                }
                _isEditing = false;
                try {
                    if (_customDateTimePicker.Visible) {
                        if (_customDateTimePicker.Checked) {
                            DateTime oldDate = _customDateTimePicker.Value;
                            this.SetColumnValueAtRow(dataSource, rowNum, oldDate);
                        }
                        else {
                            this.SetColumnValueAtRow(dataSource, rowNum, System.DBNull.Value);
                        }
                    }
                    else {
                        this.SetColumnValueAtRow(dataSource, rowNum, System.DBNull.Value);
                    }
                }
                catch (Exception) {
                    Abort(rowNum);
                    return (false);
                }
                this.Invalidate();
                return (true);
            }

            /// <summary>
            /// The picker starts at today's date for a DBNull cell, otherwise at the stored value,
            /// which must be a DateTime for the cast to succeed.
            /// </summary>
            protected override void Edit(CurrencyManager source, int rowNum, System.Drawing.Rectangle bounds, bool readOnly, string displayText, bool cellIsVisible) {
                System.DateTime date = DateTime.Now.Date;
                if (GetColumnValueAtRow(source, rowNum) != System.DBNull.Value) {
                    date = (DateTime)this.GetColumnValueAtRow(source, rowNum);
                }

                if (cellIsVisible) {
                    // The picker is inset 2 pixels on every side; for example, bounds
                    // (10,20,120,22) become (12,22,116,18).
                    _customDateTimePicker.Bounds = new System.Drawing.Rectangle(bounds.X + 2, bounds.Y + 2, bounds.Width - 4, bounds.Height - 4);
                    _customDateTimePicker.ValueChanged += new EventHandler(TimePickerValueChanged);
                    _customDateTimePicker.Checked = true;
                    _customDateTimePicker.Value = date;
                    // This direct call removes the handler added just above and sets _isEditing.
                    // Every visible edit is therefore committed even if the user changes nothing,
                    // and because Checked was set to true, a DBNull cell gets today's date.
                    ValueChanged(null, null);
                    _customDateTimePicker.Visible = true;

                }
                else {
                    _customDateTimePicker.Value = date;
                    _customDateTimePicker.Visible = false;
                }

                if (_customDateTimePicker.Visible) {
                    DataGridTableStyle.DataGrid.Invalidate(bounds);
                }
                _customDateTimePicker.Focus();
            }

            /// <summary>
            /// The extra 4 pixels match the 2-pixel inset Edit applies on each side, so the picker
            /// fits the row height.
            /// </summary>
            protected override Size GetPreferredSize(System.Drawing.Graphics g, object value) {
                return new Size(100, _customDateTimePicker.PreferredHeight + 4);
            }

            protected override int GetMinimumHeight() {
                return _customDateTimePicker.PreferredHeight + 4;
            }

            protected override int GetPreferredHeight(System.Drawing.Graphics g, object value) {
                return _customDateTimePicker.PreferredHeight + 4;
            }

            protected override void Paint(System.Drawing.Graphics g, System.Drawing.Rectangle bounds, CurrencyManager source, int rowNum) {
                // The overloads chain down to the brush version. Calls without brushes paint on a
                // red background with blue text.
                Paint(g, bounds, source, rowNum, false);
            }

            protected override void Paint(System.Drawing.Graphics g, System.Drawing.Rectangle bounds, CurrencyManager source, int rowNum, bool alignToRight) {
                Paint(g, bounds, source, rowNum, System.Drawing.Brushes.Red, System.Drawing.Brushes.Blue, alignToRight);
            }

            /// <summary>
            /// Draws the date in the short "d" format, 2 pixels below the top of the cell. A DBNull
            /// value fills the background and draws an empty string.
            /// </summary>
            protected override void Paint(System.Drawing.Graphics g, System.Drawing.Rectangle bounds, CurrencyManager source, int rowNum, System.Drawing.Brush backBrush, System.Drawing.Brush foreBrush, bool alignToRight) {
                System.DateTime date;
                System.Drawing.Rectangle paintBounds;
                if (GetColumnValueAtRow(source, rowNum) != System.DBNull.Value) {
                    date = (DateTime)GetColumnValueAtRow(source, rowNum);
                    paintBounds = bounds;
                    g.FillRectangle(backBrush, paintBounds);
                    paintBounds.Offset(0, 2);
                    paintBounds.Height = paintBounds.Height - 2;
                    g.DrawString(date.ToString("d"), DataGridTableStyle.DataGrid.Font, foreBrush, paintBounds);
                }
                else {
                    paintBounds = bounds;
                    g.FillRectangle(backBrush, paintBounds);
                    paintBounds.Offset(0, 2);
                    paintBounds.Height = paintBounds.Height - 2;
                    g.DrawString("", DataGridTableStyle.DataGrid.Font, foreBrush, paintBounds);
                }
            }

            /// <summary>
            /// Moves the picker out of its previous parent and into the new grid's Controls so it
            /// can appear over cells; a null grid leaves it detached.
            /// </summary>
            protected override void SetDataGridInColumn(System.Windows.Forms.DataGrid value) {
                base.SetDataGridInColumn(value);
                if (_customDateTimePicker.Parent != null) {
                    _customDateTimePicker.Parent.Controls.Remove(_customDateTimePicker);
                }

                if (value != null) {
                    value.Controls.Add(_customDateTimePicker);
                }
            }

            /// <summary>
            /// Called directly by Edit with null arguments. Removing the change handler means only
            /// the first change marks the edit, until Edit subscribes again.
            /// </summary>
            private void ValueChanged(object sender, EventArgs e) {
                this._customDateTimePicker.ValueChanged -= new EventHandler(TimePickerValueChanged);
                _isEditing = true;
                this.ColumnStartedEditing(_customDateTimePicker);
            }

            /// <summary>
            /// Runs the same steps as ValueChanged, but as the picker's ValueChanged handler, which
            /// unsubscribes itself after the first change.
            /// </summary>
            private void TimePickerValueChanged(object sender, EventArgs e) {
                this._customDateTimePicker.ValueChanged -= new EventHandler(TimePickerValueChanged);
                _isEditing = true;
                this.ColumnStartedEditing(_customDateTimePicker);
            }
        }

        /// <summary>
        /// Opus Data Grid DateTime Picker
        /// </summary>
        public class DataGridDateTimePicker : DateTimePicker {
            /// <summary>
            /// Returns ProcessKeyEventArgs directly, skipping the base step that first offers the
            /// key message to the parent. The picker handles its own keys.
            /// </summary>
            protected override bool ProcessKeyMessage(ref Message m) {
                return this.ProcessKeyEventArgs(ref m);
            }
        }
    }
}
