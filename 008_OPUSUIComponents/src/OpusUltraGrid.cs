/*
 * Wraps an Infragistics UltraGrid in a user control, with a text editor strip above it that
 * mirrors and edits the active cell's text. The constructor builds both controls and replaces the
 * grid's filter drop-down captions with resource strings. Grid keystrokes give shortcuts: Ctrl+N
 * or Insert raises NewRowRequested, Ctrl+Space and '/' or '*' toggle drop-down lists, Ctrl+F opens
 * a reusable search window, and Ctrl+C copies the selected rows as tab-separated text. The search
 * window's events set the fields that Search reads, and Search resumes after the cell it found
 * last. AfterCellActivate enables and fills the work field, BeforeCellDeactivate disables it, and
 * the work field's key events write its text back into the active cell.
 */
using System.ComponentModel;
using System.Windows.Forms;
using Infragistics.Win.UltraWinGrid;
using OPUS.UI.General;
using ColumnStyle = Infragistics.Win.UltraWinGrid.ColumnStyle;
namespace OPUS.UI.Components {
	public class OpusUltraGrid : System.Windows.Forms.UserControl {
		#region Field
		private Infragistics.Win.UltraWinGrid.UltraGrid _ultraGrid1;
		private Infragistics.Win.UltraWinEditors.UltraTextEditor _workField;
		/// <summary>
		/// Starts true to match the designer layout, where the work field sits at y 0 and the grid
		/// starts at y 24.
		/// </summary>
		private bool _useWorkField = true;
		/// <summary>
		/// Vertical gap between the grid and the work field, captured when the work field is hidden
		/// and taken off the grid's height again when it is shown; it stays 0 until the work field
		/// has been hidden once.
		/// </summary>
		private int _heightDiff;
		/// <summary>
		/// Cell of the previous search hit, which Search resumes after; null means the next search
		/// starts at the first row (forward) or the last row (backward).
		/// </summary>
		private Infragistics.Win.UltraWinGrid.UltraGridCell _lastSearchCell;
		/// <summary>
		/// Created on the first ShowSearch call, hidden instead of closed, and disposed together
		/// with this control.
		/// </summary>
		private frmGridSearch _searchWindow;
		/// <summary>
		/// Band 0 columns stored at their header visible position, rebuilt at the start of every
		/// Search.
		/// </summary>
		private UltraGridColumn[] _sortedColumns;
		/// <summary>
		/// Mirrors the search window's match-case box; false means both texts are lower-cased
		/// before comparing.
		/// </summary>
		private bool _matchCase;
		/// <summary>
		/// Mirrors the search window's backwards box, inverted: true searches downward and
		/// rightward.
		/// </summary>
		private bool _searchForward=true;

		private System.ComponentModel.Container components = null;
		#endregion

		#region Event
		/// <summary>
		/// Raised with the inner grid as sender; this control adds no row itself, so the handler
		/// has to add one.
		/// </summary>
		public event NewRowRequestedEventHandler NewRowRequested;
		#endregion


		#region Constructor
		public OpusUltraGrid() {
			InitializeComponent();
			// Runs after InitializeComponent; the customizer is reached through the type rather
			// than this grid, so the replaced strings reach every UltraGrid in the application.
			this.Translate();
		}

		private void Translate() {
			try{
				Infragistics.Shared.ResourceCustomizer rc=Infragistics.Win.UltraWinGrid.Resources.Customizer;
				rc.SetCustomizedString("RowFilterDropDown_Operator_Contains",Properties.Resources.RowFilterDropDown_Operator_Contains);
				rc.SetCustomizedString("RowFilterDropDown_Operator_DoesNotContain",Properties.Resources.RowFilterDropDown_Operator_DoesNotContain);
				rc.SetCustomizedString("RowFilterDropDown_Operator_DoesNotEndWith",Properties.Resources.RowFilterDropDown_Operator_DoesNotEndWith);
				rc.SetCustomizedString("RowFilterDropDown_Operator_DoesNotMatch",Properties.Resources.RowFilterDropDown_Operator_DoesNotMatch);
				rc.SetCustomizedString("RowFilterDropDown_Operator_DoesNotStartWith",Properties.Resources.RowFilterDropDown_Operator_DoesNotStartWith);
				rc.SetCustomizedString("RowFilterDropDown_Operator_EndsWith",Properties.Resources.RowFilterDropDown_Operator_EndsWith);
				rc.SetCustomizedString("RowFilterDropDown_Operator_Like",Properties.Resources.RowFilterDropDown_Operator_Like);
				rc.SetCustomizedString("RowFilterDropDown_Operator_Match",Properties.Resources.RowFilterDropDown_Operator_Match);
				rc.SetCustomizedString("RowFilterDropDown_Operator_NotLike",Properties.Resources.RowFilterDropDown_Operator_NotLike);
				rc.SetCustomizedString("RowFilterDropDown_Operator_StartsWith",Properties.Resources.RowFilterDropDown_Operator_StartsWith);
				rc.SetCustomizedString("RowFilterDropDownAllItem",Properties.Resources.RowFilterDropDownAllItem);
				rc.SetCustomizedString("RowFilterDropDownBlanksItem",Properties.Resources.RowFilterDropDownBlanksItem);
				rc.SetCustomizedString("RowFilterDropDownCustomItem",Properties.Resources.RowFilterDropDownCustomItem);
				rc.SetCustomizedString("RowFilterDropDownEquals",Properties.Resources.RowFilterDropDownEquals);
				rc.SetCustomizedString("RowFilterDropDownGreaterThan",Properties.Resources.RowFilterDropDownGreaterThan);
				rc.SetCustomizedString("RowFilterDropDownGreaterThanOrEqualTo",Properties.Resources.RowFilterDropDownGreaterThanOrEqualTo);
				rc.SetCustomizedString("RowFilterDropDownLessThan",Properties.Resources.RowFilterDropDownLessThan);
				rc.SetCustomizedString("RowFilterDropDownLessThanOrEqualTo",Properties.Resources.RowFilterDropDownLessThanOrEqualTo);
				rc.SetCustomizedString("RowFilterDropDownLike",Properties.Resources.RowFilterDropDownLike);
				rc.SetCustomizedString("RowFilterDropDownMatch",Properties.Resources.RowFilterDropDownMatch);
				rc.SetCustomizedString("RowFilterDropDownNonBlanksItem",Properties.Resources.RowFilterDropDownNonBlanksItem);
				rc.SetCustomizedString("RowFilterDropDownNotEquals",Properties.Resources.RowFilterDropDownNotEquals);
				rc.SetCustomizedString("FilterClearButtonToolTip_FilterCell",Properties.Resources.FilterClearButtonToolTip_FilterCell);
				rc.SetCustomizedString("FilterClearButtonToolTip_RowSelector",Properties.Resources.FilterClearButtonToolTip_RowSelector);
	
			}catch(System.Exception exc){
				// A failure only goes to the trace output; strings set before the failing call
				// keep their new values and the rest keep the library defaults.
				System.Diagnostics.Trace.WriteLine("Exception: "+exc.Message);
			}
		}
		#endregion


		#region Event handler
		/// <summary>
		/// Cancelling the close keeps the same form, its wired handlers and its option states
		/// alive, so ShowSearch can show it again.
		/// </summary>
		private void _searchWindow_FormClosing(object sender, System.Windows.Forms.FormClosingEventArgs e) {
			_searchWindow.Hide();
			e.Cancel = true;
		}

		private void ChkSearchBackwards_CheckedChanged(object sender, System.EventArgs e) {
			// Checked means search backwards, so the flag is the negation.
			_searchForward = !_searchWindow.ChkSearchBackwards.Checked;
		}

		private void ChkMatchCase_CheckedChanged(object sender, System.EventArgs e) {
			_matchCase = _searchWindow.ChkMatchCase.Checked;
		}

		private void TxtSearchCriteria_ValueChanged(object sender, System.EventArgs e) {
			// New criteria restart the search from the start instead of continuing after the old
			// hit.
			_lastSearchCell = null;
		}

		private void FindNextButton_Click(object sender, System.EventArgs e) {
			// Criteria are read on each click, so every click finds at most one further cell.
			Search(_searchWindow.SearchCriteria);
		}

		#endregion


		protected override void Dispose( bool disposing ) {
			if(disposing ) {
				if(components != null ) {
					components.Dispose();
				}
			}
			// The search window is not in components, so it is disposed here explicitly.
			if(_searchWindow != null)
			_searchWindow.Dispose();
			base.Dispose(disposing);
		}

		#region Windows Form Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify 
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent() {
			this._ultraGrid1 = new Infragistics.Win.UltraWinGrid.UltraGrid();
			this._workField = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
			((System.ComponentModel.ISupportInitialize)(this._ultraGrid1)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this._workField)).BeginInit();
			this.SuspendLayout();
			// 
			// _ultraGrid1
			// 
			this._ultraGrid1.Anchor = ((System.Windows.Forms.AnchorStyles) (((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
				| System.Windows.Forms.AnchorStyles.Left) 
				| System.Windows.Forms.AnchorStyles.Right));
			this._ultraGrid1.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns;
			this._ultraGrid1.DisplayLayout.Override.ActiveRowAppearance.BackColor = System.Drawing.Color.Khaki;
			this._ultraGrid1.DisplayLayout.Override.CellAppearance.BackColorDisabled = System.Drawing.SystemColors.Control;
			this._ultraGrid1.DisplayLayout.Override.EditCellAppearance.BackColor = System.Drawing.Color.White;
			this._ultraGrid1.DisplayLayout.Override.FilterCellAppearance.BackColor = System.Drawing.Color.LightSkyBlue;
			this._ultraGrid1.DisplayLayout.Override.FilterCellAppearance.BackColorDisabled = System.Drawing.Color.LightSkyBlue;
			this._ultraGrid1.DisplayLayout.Override.FilterCellAppearanceActive.BackColor = System.Drawing.Color.White;
			this._ultraGrid1.DisplayLayout.Override.FilterCellAppearanceActive.BackColorDisabled = System.Drawing.Color.White;
			this._ultraGrid1.DisplayLayout.Override.FilterRowAppearance.BackColor = System.Drawing.Color.LightSkyBlue;
			this._ultraGrid1.DisplayLayout.Override.FilterRowAppearance.BackColorDisabled = System.Drawing.Color.LightSkyBlue;
			this._ultraGrid1.DisplayLayout.Override.FilterRowAppearanceActive.BackColor = System.Drawing.Color.LightSkyBlue;
			this._ultraGrid1.DisplayLayout.Override.FilterRowAppearanceActive.BackColorDisabled = System.Drawing.Color.LightSkyBlue;
			this._ultraGrid1.DisplayLayout.Override.SelectedCellAppearance.ForeColor = System.Drawing.Color.MidnightBlue;
			this._ultraGrid1.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill;
			this._ultraGrid1.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate;
			this._ultraGrid1.Location = new System.Drawing.Point(0, 24);
			this._ultraGrid1.Name = "_ultraGrid1";
			this._ultraGrid1.Size = new System.Drawing.Size(330, 224);
			this._ultraGrid1.TabIndex = 0;
			this._ultraGrid1.SelectionDrag += new System.ComponentModel.CancelEventHandler(this._ultraGrid1_SelectionDrag);
			this._ultraGrid1.InitializeRow += new Infragistics.Win.UltraWinGrid.InitializeRowEventHandler(this._ultraGrid1_InitializeRow);
			this._ultraGrid1.BeforeSelectChange += new Infragistics.Win.UltraWinGrid.BeforeSelectChangeEventHandler(this._ultraGrid1_BeforeSelectChange);
			this._ultraGrid1.BeforeCellUpdate += new Infragistics.Win.UltraWinGrid.BeforeCellUpdateEventHandler(this._ultraGrid1_BeforeCellUpdate);
			this._ultraGrid1.KeyUp += new System.Windows.Forms.KeyEventHandler(this._ultraGrid1_KeyUp);
			this._ultraGrid1.BeforeRowUpdate += new Infragistics.Win.UltraWinGrid.CancelableRowEventHandler(this._ultraGrid1_BeforeRowUpdate);
			this._ultraGrid1.HelpRequested += new System.Windows.Forms.HelpEventHandler(this._ultraGrid1_HelpRequested);
			this._ultraGrid1.MouseEnter += new System.EventHandler(this._ultraGrid1_MouseEnter);
			this._ultraGrid1.BeforeEnterEditMode += new System.ComponentModel.CancelEventHandler(this._ultraGrid1_BeforeEnterEditMode);
			this._ultraGrid1.MouseLeave += new System.EventHandler(this._ultraGrid1_MouseLeave);
			this._ultraGrid1.MouseDown += new System.Windows.Forms.MouseEventHandler(this._ultraGrid1_MouseDown);
			this._ultraGrid1.MouseUp += new System.Windows.Forms.MouseEventHandler(this._ultraGrid1_MouseUp);
			this._ultraGrid1.AfterExitEditMode += new System.EventHandler(this._ultraGrid1_AfterExitEditMode);
			this._ultraGrid1.TextChanged += new System.EventHandler(this._ultraGrid1_TextChanged);
			this._ultraGrid1.Click += new System.EventHandler(this._ultraGrid1_Click);
			this._ultraGrid1.DoubleClick += new System.EventHandler(this._ultraGrid1_DoubleClick);
			this._ultraGrid1.MouseMove += new System.Windows.Forms.MouseEventHandler(this._ultraGrid1_MouseMove);
			this._ultraGrid1.AfterCellActivate += new System.EventHandler(this._ultraGrid1_AfterCellActivate);
			this._ultraGrid1.AfterSelectChange += new Infragistics.Win.UltraWinGrid.AfterSelectChangeEventHandler(this._ultraGrid1_AfterSelectChange);
			this._ultraGrid1.InitializeLayout += new Infragistics.Win.UltraWinGrid.InitializeLayoutEventHandler(this._ultraGrid1_InitializeLayout);
			this._ultraGrid1.BeforeRowsDeleted += new Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventHandler(this._ultraGrid1_BeforeRowsDeleted);
			this._ultraGrid1.ClickCellButton += new Infragistics.Win.UltraWinGrid.CellEventHandler(this._ultraGrid1_ClickCellButton);
			this._ultraGrid1.MouseLeaveElement += new Infragistics.Win.UIElementEventHandler(this._ultraGrid1_MouseLeaveElement);
			this._ultraGrid1.AfterCellCancelUpdate += new Infragistics.Win.UltraWinGrid.CellEventHandler(this._ultraGrid1_AfterCellCancelUpdate);
			this._ultraGrid1.BeforeExitEditMode += new Infragistics.Win.UltraWinGrid.BeforeExitEditModeEventHandler(this._ultraGrid1_BeforeExitEditMode);
			this._ultraGrid1.AfterCellListCloseUp += new Infragistics.Win.UltraWinGrid.CellEventHandler(this._ultraGrid1_AfterCellListCloseUp);
			this._ultraGrid1.BeforeRowActivate += new Infragistics.Win.UltraWinGrid.RowEventHandler(this._ultraGrid1_BeforeRowActivate);
			this._ultraGrid1.BeforeCellDeactivate += new System.ComponentModel.CancelEventHandler(this._ultraGrid1_BeforeCellDeactivate);
			this._ultraGrid1.BeforeCellCancelUpdate += new Infragistics.Win.UltraWinGrid.CancelableCellEventHandler(this._ultraGrid1_BeforeCellCancelUpdate);
			this._ultraGrid1.KeyDown += new System.Windows.Forms.KeyEventHandler(this._ultraGrid1_KeyDown);
			this._ultraGrid1.AfterEnterEditMode += new System.EventHandler(this._ultraGrid1_AfterEnterEditMode);
			this._ultraGrid1.TabStopChanged += new System.EventHandler(this._ultraGrid1_TabStopChanged);
			this._ultraGrid1.TabIndexChanged += new System.EventHandler(this._ultraGrid1_TabIndexChanged);
			this._ultraGrid1.Validating += new System.ComponentModel.CancelEventHandler(this._ultraGrid1_Validating);
			this._ultraGrid1.BeforeCustomRowFilterDialog += new Infragistics.Win.UltraWinGrid.BeforeCustomRowFilterDialogEventHandler(this._ultraGrid1_BeforeCustomRowFilterDialog);
			this._ultraGrid1.CellChange += new Infragistics.Win.UltraWinGrid.CellEventHandler(this._ultraGrid1_CellChange);
			this._ultraGrid1.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this._ultraGrid1_KeyPress);
			this._ultraGrid1.MouseEnterElement += new Infragistics.Win.UIElementEventHandler(this._ultraGrid1_MouseEnterElement);
			this._ultraGrid1.BeforePerformAction += new Infragistics.Win.UltraWinGrid.BeforeUltraGridPerformActionEventHandler(this._ultraGrid1_BeforePerformAction);
			this._ultraGrid1.AfterPerformAction += new Infragistics.Win.UltraWinGrid.AfterUltraGridPerformActionEventHandler(this._ultraGrid1_AfterPerformAction);
			this._ultraGrid1.Validated += new System.EventHandler(this._ultraGrid1_Validated);
			this._ultraGrid1.AfterRowActivate += new System.EventHandler(this._ultraGrid1_AfterRowActivate);
			this._ultraGrid1.AfterRowUpdate += new Infragistics.Win.UltraWinGrid.RowEventHandler(this._ultraGrid1_AfterRowUpdate);
			this._ultraGrid1.SummaryValueChanged += new Infragistics.Win.UltraWinGrid.SummaryValueChangedEventHandler(this._ultraGrid1_SummaryValueChanged);
			this._ultraGrid1.AfterCellUpdate += new Infragistics.Win.UltraWinGrid.CellEventHandler(this._ultraGrid1_AfterCellUpdate);
			this._ultraGrid1.MouseHover += new System.EventHandler(this._ultraGrid1_MouseHover);
			this._ultraGrid1.Enter += new System.EventHandler(this._ultraGrid1_Enter);
			this._ultraGrid1.BeforeRowDeactivate += new System.ComponentModel.CancelEventHandler(this._ultraGrid1_BeforeRowDeactivate);
			this._ultraGrid1.BeforeCellActivate += new Infragistics.Win.UltraWinGrid.CancelableCellEventHandler(this._ultraGrid1_BeforeCellActivate);
			this._ultraGrid1.Leave += new System.EventHandler(this._ultraGrid1_Leave);
			this._ultraGrid1.BeforeAutoSizeEdit += new Infragistics.Win.UltraWinGrid.CancelableAutoSizeEditEventHandler(this._ultraGrid1_BeforeAutoSizeEdit);
			this._ultraGrid1.EnabledChanged += new System.EventHandler(this._ultraGrid1_EnabledChanged);
			// 
			// _workField
			// 
			this._workField.Anchor = ((System.Windows.Forms.AnchorStyles) ((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
				| System.Windows.Forms.AnchorStyles.Right));
			this._workField.Enabled = false;
			this._workField.Location = new System.Drawing.Point(0, 0);
			this._workField.Name = "_workField";
			this._workField.Size = new System.Drawing.Size(333, 21);
			this._workField.TabIndex = 1;
			this._workField.KeyDown += new System.Windows.Forms.KeyEventHandler(this._workField_KeyDown);
			this._workField.KeyUp += new System.Windows.Forms.KeyEventHandler(this._workField_KeyUp);
			// 
			// OpusUltraGrid
			// 
			this.Controls.Add(this._workField);
			this.Controls.Add(this._ultraGrid1);
			this.Name = "OpusUltraGrid";
			this.Size = new System.Drawing.Size(333, 248);
			this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.OpusUltraGrid_KeyDown);
			((System.ComponentModel.ISupportInitialize)(this._ultraGrid1)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this._workField)).EndInit();
			this.ResumeLayout(false);
			this.PerformLayout();

		}
		#endregion

		#region Property
		public Infragistics.Win.UltraWinGrid.UltraGrid UltraGrid {
			get { return _ultraGrid1;}
		}

		public Infragistics.Win.UltraWinEditors.UltraTextEditor WorkField {
			get { return _workField;}
		}


		/// <summary>
		/// Trace with the designer layout: hiding gives _heightDiff = 24 - 0 = 24, moves the grid
		/// to y 0 and grows it from 224 to 248; showing again moves it back to y 24 and shrinks it
		/// by 24.
		/// </summary>
		public bool UseWorkField {
			set{
				_useWorkField=value;
				if(!_useWorkField){
					_heightDiff=_ultraGrid1.Location.Y-_workField.Location.Y;
					_workField.Visible=false;
					_ultraGrid1.Location=new System.Drawing.Point(_ultraGrid1.Location.X,0);
					_ultraGrid1.Size=new System.Drawing.Size(_ultraGrid1.Size.Width,_ultraGrid1.Size.Height + _heightDiff); 
				}
				else{
					// Y is fixed at 24, the designer position just below the work field, while X
					// is taken from the work field.
					_ultraGrid1.Location=new System.Drawing.Point(_workField.Location.X,24);
					_ultraGrid1.Size=new System.Drawing.Size(_ultraGrid1.Size.Width,_ultraGrid1.Size.Height - _heightDiff); 
					_workField.Visible=true;
				}
			}
			get {
				return _useWorkField;
			}
		}
		#endregion

		/// <summary>
		/// Handles drop-down toggling first, then the numpad Divide edit round trip, then the
		/// shortcut keys, which are the only part wrapped in the error handler.
		/// </summary>
		private void _ultraGrid1_KeyDown(object sender, System.Windows.Forms.KeyEventArgs e){
			if(_ultraGrid1.ActiveCell != null){
				if(_ultraGrid1.ActiveCell.Column.Style==Infragistics.Win.UltraWinGrid.ColumnStyle.DropDown ||
					_ultraGrid1.ActiveCell.Column.Style==Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList ||
					_ultraGrid1.ActiveCell.Column.Style==Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownValidate){
					// Only for the three drop-down styles; suppressing the key press stops '/' or
					// '*' being typed into the cell.
					if(e.KeyCode==System.Windows.Forms.Keys.OemQuestion || e.KeyCode==System.Windows.Forms.Keys.Multiply){
						if(_ultraGrid1.ActiveCell.DroppedDown)
							_ultraGrid1.ActiveCell.DroppedDown=false;
						else
							_ultraGrid1.ActiveCell.DroppedDown=true;
						e.SuppressKeyPress=true;
					}
				}
			}

			// Runs only when the grid reports that it entered edit mode; the value read while
			// editing is written back after leaving edit mode, and the early return skips the
			// shortcuts below. If entering edit mode fails, the key falls through.
			if(e.KeyCode==Keys.Divide){
				if(_ultraGrid1.PerformAction(UltraGridAction.EnterEditMode)){
					_ultraGrid1.PerformAction(UltraGridAction.ToggleCellSel);
					object v=_ultraGrid1.ActiveCell.Value;
					_ultraGrid1.PerformAction(UltraGridAction.ExitEditMode);
					_ultraGrid1.PerformAction(UltraGridAction.ToggleCellSel);
					_ultraGrid1.ActiveCell.Value=v;
					return;
				}
			}
			try{
				// New record
				if((e.KeyCode==System.Windows.Forms.Keys.N && e.Modifiers==System.Windows.Forms.Keys.Control) ||
					(e.KeyCode == System.Windows.Forms.Keys.Insert && e.Modifiers!=System.Windows.Forms.Keys.Shift)) {
					if(NewRowRequested!=null)
						NewRowRequested(_ultraGrid1, new System.EventArgs());
				}
				else if(e.KeyCode==Keys.Space && e.Control){
					// Unlike the '/' toggle above, this also covers calendar drop-downs. Opening
					// enters edit mode and then drops the list; closing shuts the list and then
					// toggles edit mode off again.
					if(_ultraGrid1.ActiveCell!=null && 
						(_ultraGrid1.ActiveCell.Column.Style==ColumnStyle.DropDown ||
						_ultraGrid1.ActiveCell.Column.Style==ColumnStyle.DropDownList ||
						_ultraGrid1.ActiveCell.Column.Style==Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownValidate ||
						_ultraGrid1.ActiveCell.Column.Style==Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownCalendar )){
						if(_ultraGrid1.ActiveCell.DroppedDown){
							_ultraGrid1.PerformAction(UltraGridAction.CloseDropdown);
							_ultraGrid1.PerformAction(UltraGridAction.ToggleEditMode);
						}
						else{
							_ultraGrid1.PerformAction(UltraGridAction.ToggleEditMode);
							_ultraGrid1.PerformAction(UltraGridAction.ToggleDropdown);
						}
						// Marked handled only when a drop-down cell was toggled; Ctrl+Space
						// elsewhere is left to the grid.
						e.Handled=true;
					}
				}
				else if(e.KeyCode==System.Windows.Forms.Keys.F && e.Control){
					// Same shortcuts as OpusUltraGrid_KeyDown, which sees them when the user
					// control itself has focus.
					ShowSearch();
				}
				else if(e.KeyCode==System.Windows.Forms.Keys.C && e.Control){
					CopyToClipBoard();
				}

				}
			catch(System.Exception exc){
				// Shortcut failures, including from a NewRowRequested handler, are shown to the
				// user with the stack trace instead of propagating.
				OPUS.UI.General.UserMessage.ShowError(exc.Message + "\n" + exc.StackTrace);
			}
		}

		private void _ultraGrid1_KeyPress(object sender, System.Windows.Forms.KeyPressEventArgs e) {
		}

		private void _ultraGrid1_MouseDown(object sender, System.Windows.Forms.MouseEventArgs e) {
		}

		private void _ultraGrid1_AfterCellCancelUpdate(object sender, Infragistics.Win.UltraWinGrid.CellEventArgs e) {
		}

		private void _ultraGrid1_AfterCellListCloseUp(object sender, Infragistics.Win.UltraWinGrid.CellEventArgs e) {
		}

		private void _ultraGrid1_AfterCellUpdate(object sender, Infragistics.Win.UltraWinGrid.CellEventArgs e) {
		}

		private void _ultraGrid1_AfterEnterEditMode(object sender, System.EventArgs e) {
		}

		private void _ultraGrid1_AfterExitEditMode(object sender, System.EventArgs e) {
		}

		private void _ultraGrid1_AfterRowActivate(object sender, System.EventArgs e) {
		}

		private void _ultraGrid1_AfterRowUpdate(object sender, Infragistics.Win.UltraWinGrid.RowEventArgs e) {	
		}

		private void _ultraGrid1_AfterSelectChange(object sender, Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs e) {
		}

		private void _ultraGrid1_BeforeAutoSizeEdit(object sender, Infragistics.Win.UltraWinGrid.CancelableAutoSizeEditEventArgs e) {
		}

		private void _ultraGrid1_BeforeCellActivate(object sender, Infragistics.Win.UltraWinGrid.CancelableCellEventArgs e) {
		}

		private void _ultraGrid1_BeforeCellCancelUpdate(object sender, Infragistics.Win.UltraWinGrid.CancelableCellEventArgs e) {
		}

		private void _ultraGrid1_BeforeCellDeactivate(object sender, System.ComponentModel.CancelEventArgs e) {
			// Disabled while no cell is active; AfterCellActivate re-enables it for the next cell.
			_workField.Enabled=false;
		}

		private void _ultraGrid1_BeforeCellUpdate(object sender, Infragistics.Win.UltraWinGrid.BeforeCellUpdateEventArgs e) {
		}

		private void _ultraGrid1_BeforeCustomRowFilterDialog(object sender, Infragistics.Win.UltraWinGrid.BeforeCustomRowFilterDialogEventArgs e) {
		}

		private void _ultraGrid1_BeforeEnterEditMode(object sender, System.ComponentModel.CancelEventArgs e) {
		}

		private void _ultraGrid1_BeforeExitEditMode(object sender, Infragistics.Win.UltraWinGrid.BeforeExitEditModeEventArgs e) {
		}

		private void _ultraGrid1_BeforePerformAction(object sender, Infragistics.Win.UltraWinGrid.BeforeUltraGridPerformActionEventArgs e) {
			UltraGridAction actionType = e.UltraGridAction;
		}

		private void _ultraGrid1_AfterPerformAction(object sender, Infragistics.Win.UltraWinGrid.AfterUltraGridPerformActionEventArgs e) {
		}

		private void _ultraGrid1_BeforeRowActivate(object sender, Infragistics.Win.UltraWinGrid.RowEventArgs e) {
		}

		private void _ultraGrid1_BeforeRowDeactivate(object sender, System.ComponentModel.CancelEventArgs e) {
		}

		private void _ultraGrid1_BeforeRowUpdate(object sender, Infragistics.Win.UltraWinGrid.CancelableRowEventArgs e) {
		}

		private void _ultraGrid1_BeforeSelectChange(object sender, Infragistics.Win.UltraWinGrid.BeforeSelectChangeEventArgs e) {
		}

		private void _ultraGrid1_CellChange(object sender, Infragistics.Win.UltraWinGrid.CellEventArgs e) {
		}

		private void _ultraGrid1_Click(object sender, System.EventArgs e) {
		}

		private void _ultraGrid1_ClickCellButton(object sender, Infragistics.Win.UltraWinGrid.CellEventArgs e) {
		}

		private void _ultraGrid1_DoubleClick(object sender, System.EventArgs e) {
		}

		private void _ultraGrid1_EnabledChanged(object sender, System.EventArgs e) {
		}

		private void _ultraGrid1_Enter(object sender, System.EventArgs e) {
		}

		private void _ultraGrid1_HelpRequested(object sender, System.Windows.Forms.HelpEventArgs hlpevent) {
		}

		private void _ultraGrid1_InitializeLayout(object sender, Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs e) {
			// Applied every time the grid raises InitializeLayout, in addition to the designer's
			// filter row colours.
			e.Layout.Rows.FilterRow.CellAppearance.BackColor = System.Drawing.Color.LightSkyBlue;  
			e.Layout.Rows.FilterRow.CellAppearance.BackColorDisabled = System.Drawing.Color.LightSkyBlue;  
		}

		private void _ultraGrid1_InitializeRow(object sender, Infragistics.Win.UltraWinGrid.InitializeRowEventArgs e) {
		}

		private void _ultraGrid1_Leave(object sender, System.EventArgs e) {
		}

		private void _ultraGrid1_MouseEnter(object sender, System.EventArgs e) {
		}

		private void _ultraGrid1_MouseEnterElement(object sender, Infragistics.Win.UIElementEventArgs e) {
		}

		private void _ultraGrid1_MouseHover(object sender, System.EventArgs e) {
		}

		private void _ultraGrid1_MouseLeave(object sender, System.EventArgs e) {
		}

		private void _ultraGrid1_MouseLeaveElement(object sender, Infragistics.Win.UIElementEventArgs e) {
		}

		private void _ultraGrid1_MouseMove(object sender, System.Windows.Forms.MouseEventArgs e) {
		}

		private void _ultraGrid1_MouseUp(object sender, System.Windows.Forms.MouseEventArgs e) {
		}

		private void _ultraGrid1_SelectionDrag(object sender, System.ComponentModel.CancelEventArgs e) {
		}

		private void _ultraGrid1_SummaryValueChanged(object sender, Infragistics.Win.UltraWinGrid.SummaryValueChangedEventArgs e) {
		}

		private void _ultraGrid1_TabIndexChanged(object sender, System.EventArgs e) {
		}

		private void _ultraGrid1_TabStopChanged(object sender, System.EventArgs e) {
		}

		private void _ultraGrid1_TextChanged(object sender, System.EventArgs e) {
		}

		private void _ultraGrid1_Validated(object sender, System.EventArgs e) {
		}

		private void _ultraGrid1_Validating(object sender, System.ComponentModel.CancelEventArgs e) {
		}

		private void _ultraGrid1_BeforeRowsDeleted(object sender, Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs e) {
			// Turns off the grid's built-in delete confirmation, so selected rows are deleted
			// without a prompt from the grid.
			e.DisplayPromptMsg=false;
		}

		private void _ultraGrid1_AfterCellActivate(object sender, System.EventArgs e) {
			try{
				// Enabled before it is filled; an exception while reading the active cell is shown
				// as an error instead of escaping the event.
				_workField.Enabled=true;
				_workField.Text=_ultraGrid1.ActiveCell.Text;
			}
			catch(System.Exception exc){
				OPUS.UI.General.UserMessage.ShowError(exc.Message + "\n" + exc.StackTrace);
			}
		}

		private void _ultraGrid1_KeyUp(object sender, System.Windows.Forms.KeyEventArgs e) {
			try{
				// Refreshes the mirror after every key released in the grid, so typing or moving
				// between cells shows in the work field.
				if(_ultraGrid1.ActiveCell!=null)
					_workField.Text = _ultraGrid1.ActiveCell.Text;
			}
			catch(System.Exception exc){
				OPUS.UI.General.UserMessage.ShowError(exc.Message + "\n" + exc.StackTrace);
			}
		}

		private void _workField_KeyDown(object sender, System.Windows.Forms.KeyEventArgs e) {
			try{
				// Looks up a column named "PrintOutText" in band 0; when the active cell's current
				// text length equals that column's MaxLength, an information message is shown
				// instead of copying the text.
				UltraGridColumn maxColumn=_ultraGrid1.DisplayLayout.Bands[0].Columns["PrintOutText"];
				if(_ultraGrid1.ActiveCell.Text.Length==maxColumn.MaxLength){
					// The message uses the search window as owner, which is still null if search
					// was never opened.
					OPUS.UI.General.UserMessage.ShowInformation(_searchWindow,Properties.Resources.frmRecordTexts_printoutText_MaxLength300);
				}
				else if(_ultraGrid1.ActiveCell!=null)
					_ultraGrid1.ActiveCell.Value= _workField.Text;
				else
					_workField.Text="";
			}
			catch(System.Exception exc){
				OPUS.UI.General.UserMessage.ShowError(exc.Message + "\n" + exc.StackTrace);
			}
		}

		private void _workField_KeyUp(object sender, System.Windows.Forms.KeyEventArgs e) {
			try{
				// Writes the work field text into the active cell on every key release; with no
				// active cell the work field is cleared.
				if(_ultraGrid1.ActiveCell!=null)
					_ultraGrid1.ActiveCell.Value= _workField.Text;
				else
					_workField.Text="";

			}
			catch(System.Exception exc){
				OPUS.UI.General.UserMessage.ShowError(exc.Message + "\n" + exc.StackTrace);
			}
		}

		/// <summary>
		/// The first call creates the window and wires its five events exactly once; later calls
		/// only show the same instance again.
		/// </summary>
		public void ShowSearch(){
			if(_searchWindow==null){
				_searchWindow=new frmGridSearch();
				_searchWindow.FindNextButton.Click +=new System.EventHandler(FindNextButton_Click);
				_searchWindow.TxtSearchCriteria.TextChanged +=new System.EventHandler(TxtSearchCriteria_ValueChanged);
				_searchWindow.ChkMatchCase.CheckedChanged +=new System.EventHandler(ChkMatchCase_CheckedChanged);
				_searchWindow.ChkSearchBackwards.CheckedChanged +=new System.EventHandler(ChkSearchBackwards_CheckedChanged);
				_searchWindow.FormClosing+=new System.Windows.Forms.FormClosingEventHandler(_searchWindow_FormClosing);
				_searchWindow.TopMost=true;
				_searchWindow.ShowInTaskbar=false;			
			}
			// Shown non-modally with this control as owner, so the grid stays usable between Find
			// Next clicks.
			_searchWindow.Show(this);
		}


		private void SortVisibleColumns() {
			// The array is sized to all band 0 columns, hidden ones included. Example: columns A,
			// B, C at visible positions 2, 0, 1 give [B, C, A].
			_sortedColumns = new UltraGridColumn[_ultraGrid1.DisplayLayout.Bands[0].Columns.Count];
			foreach (UltraGridColumn col in _ultraGrid1.DisplayLayout.Bands[0].Columns) {
				_sortedColumns[col.Header.VisiblePosition] = col;
			}
		}

		/// <summary>
		/// Search for the string beginning at the current
		/// active cell position and move forward or backward
		///  depending on the value of _searchForward
		/// </summary>
		/// <param name="searchCriteria">The string to search for</param>
		private void Search(string searchCriteria) {

			// get the visible columns sorted in column order
			SortVisibleColumns();

			// iterate over all the rows and the all the columns
			// and then over all the cells in the grid
			if(_searchForward==true){
				// Forward order is row by row, then left to right by visible position. Example: a
				// previous hit in visible row 3 at position 1 skips rows 0 to 2 and positions 0
				// and 1 of row 3, so the search resumes at row 3, position 2.
				foreach(UltraGridRow row in _ultraGrid1.Rows){
					
					// skip filtered out rows
					if(row.IsFilteredOut == true)
						continue;

					// check for row position after last found cell
					if(_lastSearchCell != null && row.VisibleIndex < _lastSearchCell.Row.VisibleIndex)
						continue;

					// Hidden columns and columns whose data type is named Boolean are never
					// searched in this direction.
					for(int i = 0; i < _sortedColumns.Length; i++){
						UltraGridColumn col = _sortedColumns[i];

						// skip hidden columns
						if(col.Hidden == true || col.DataType.Name=="Boolean")
							continue;

						// Reaching a row below the previous hit clears _lastSearchCell, so every
						// column of that row and of the rows after it is checked again.
						UltraGridCell cell = row.Cells[col];

						// once past the row of the last found cell, every cell is a candidate
						if(_lastSearchCell != null && _lastSearchCell.Row.VisibleIndex < cell.Row.VisibleIndex)
							_lastSearchCell = null;

						// check for column position after last found cell
						if(_lastSearchCell != null && 
							cell.Column.Header.VisiblePosition <= _lastSearchCell.Column.Header.VisiblePosition)
							continue;

						// perform search

						// in case-sensitive mode we can search for the string directly
						if(_matchCase){
							// string.Contains compares ordinally, so only exact case matches count
							// here.
							if(cell.Text.ToString().Contains(searchCriteria)){
								// The hit becomes the active cell and is recorded, and the return
								// stops the search so each click moves to one cell.
								_ultraGrid1.ActiveCell=cell;
								// Make the active cell visible
								_ultraGrid1.PerformAction(UltraGridAction.ToggleCellSel);
								_ultraGrid1.PerformAction(UltraGridAction.ActivateCell);
								_lastSearchCell=cell;
								return;
							}
						}
						else{
							// Both sides are lower-cased before Contains, so "abc" matches "ABC"
							// and "aBc".
							if(cell.Text.ToString().ToLower().Contains(searchCriteria.ToLower())){
								_ultraGrid1.ActiveCell=cell;
								// Make the active cell visible
								_ultraGrid1.PerformAction(UltraGridAction.ToggleCellSel);
								_ultraGrid1.PerformAction(UltraGridAction.ActivateCell);
								_lastSearchCell=cell;
								return;
							}
						}
					}
				}
				
				// Reached when no later cell matches. If the previous hit was in the last searched
				// row, _lastSearchCell stays set and each further click gives this message again.
				// Otherwise it was cleared on the way, so the next click starts from the first
				// row.
				OPUS.UI.General.UserMessage.ShowInformation(_searchWindow,Properties.Resources.frmGridSearch_searchCompleted_Text);
			}
			else{	// Search backwards
				// Walks rows by index from the last one down, mirroring the forward pass with
				// every comparison reversed.
				for(int rowCounter=_ultraGrid1.Rows.Count-1; rowCounter>=0; rowCounter--){
					UltraGridRow row=_ultraGrid1.Rows[rowCounter];
					// skip filtered out rows
					if(row.IsFilteredOut == true)
						continue;
	
					// check for row position after last found cell
					if(_lastSearchCell != null && row.VisibleIndex > _lastSearchCell.Row.VisibleIndex)
						continue;
	
					// Iterate over columns backwards
					for(int i = _sortedColumns.Length-1; i>=0; i--){
						// In this direction columns are skipped when hidden or styled as check
						// boxes, not by data type.
						UltraGridColumn col = _sortedColumns[i];
	
						// skip hidden columns
						if(col.Hidden == true || col.Style==ColumnStyle.CheckBox)
							continue;
	
						// Reaching a row above the previous hit clears _lastSearchCell, so every
						// column of that row is checked again.
						UltraGridCell cell = row.Cells[col];
	
						// once before the row of the last found cell, every cell is a candidate
						if(_lastSearchCell != null && _lastSearchCell.Row.VisibleIndex > cell.Row.VisibleIndex)
							_lastSearchCell = null;

						// check for column position after last found cell
						if(_lastSearchCell != null && 
							cell.Column.Header.VisiblePosition >= _lastSearchCell.Column.Header.VisiblePosition)
							continue;
	
						// perform search
						if(_matchCase){
							// Same match rules as the forward pass: ordinal when matching case,
							// lower-cased otherwise.
							if(cell.Text.ToString().Contains(searchCriteria)){
								_ultraGrid1.ActiveCell=cell;
								// Make the active cell visible
								_ultraGrid1.PerformAction(UltraGridAction.ToggleCellSel);
								_ultraGrid1.PerformAction(UltraGridAction.ActivateCell);
								_lastSearchCell=cell;
								return;
							}
						}
						else{
							if(cell.Text.ToString().ToLower().Contains(searchCriteria.ToLower())){
								_ultraGrid1.ActiveCell=cell;
								// Make the active cell visible
								_ultraGrid1.PerformAction(UltraGridAction.ToggleCellSel);
								_ultraGrid1.PerformAction(UltraGridAction.ActivateCell);
								_lastSearchCell=cell;
								return;
							}
						}
					}
				}
				// Shown when no earlier cell matches.
				OPUS.UI.General.UserMessage.ShowInformation(_searchWindow,"Finished searching");
			}
		}

		/// <summary>
		/// Copies only whole selected rows; selected cells alone copy nothing, and the clipboard is
		/// left unchanged when no row is selected.
		/// </summary>
		private void CopyToClipBoard(){
			System.Text.StringBuilder sb = new System.Text.StringBuilder();
			if(UltraGrid.Selected.Rows.Count>0){
				foreach (UltraGridRow row in UltraGrid.Selected.Rows) {
					foreach (UltraGridCell cell in row.Cells) {
						if(!cell.Column.Hidden){
							// A null value adds two tabs and any other value adds its text and one
							// tab. Example: values "A", null, "C" give "A\t\t\tC\t" and then a
							// newline.
							if(cell.Value==null){
								sb.Append("\t\t");
							}
							else{
								sb.Append(cell.Text.ToString() + "\t");
							}
						}
					}
					sb.Append(System.Environment.NewLine);
				}
				// The whole text goes to the clipboard once, after every selected row has been
				// appended.
				System.Windows.Forms.Clipboard.SetDataObject(sb.ToString());
			}
		}

		/// <summary>
		/// Handles Ctrl+F and Ctrl+C when the user control itself has focus, with no error handler
		/// around them.
		/// </summary>
		private void OpusUltraGrid_KeyDown(object sender, System.Windows.Forms.KeyEventArgs e){
			if(e.KeyCode==System.Windows.Forms.Keys.F && e.Control){
				ShowSearch();
			}
			else if(e.KeyCode==System.Windows.Forms.Keys.C && e.Control){
				CopyToClipBoard();
			}
		}
	}
}
