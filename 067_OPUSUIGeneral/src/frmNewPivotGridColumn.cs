/*
 * Shows a modal dialog for defining a new or existing unbound pivot grid column: its name, display
 * format, total check boxes and summary display type. A caller builds the form with either
 * constructor and then calls the ref-parameter ShowDialog overload. The edit constructor only
 * stores its arguments in fields, because the format combo has no items until the Load handler
 * fills it; Load then pushes the stored values into the controls. When Save is pressed, the helper
 * methods turn the selected combo item and radio button back into a format string, an
 * UnboundColumnType and a PivotSummaryDisplayType for the caller.
 */
using System;
using System.Windows.Forms;
using OPUS.BusinessLogic;
using DevExpress.Data.PivotGrid;
using DevExpress.Data;

namespace OPUS.UI.General
{
    public partial class frmNewPivotGridColumn : frmBase
    {
        /// <summary>
        /// Values handed to the edit constructor, held until the Load handler can apply them to the
        /// controls.
        /// </summary>
        string _fieldName;
        string _formatString;
        bool _showSummaryType;
        bool _showTotal;
        bool _showCustomTotal;
        bool _showGrandTotal;
        PivotSummaryDisplayType _summaryType;

        public frmNewPivotGridColumn()
        {
            InitializeComponent();
            _fieldName = "";
            _formatString = "";
            this.Translate(false);
        }

        /// <summary>
        /// Edit mode: the values are applied in Load, not here, since SetExistingValues selects
        /// combo indexes that only exist after Load adds the items.
        /// </summary>
        public frmNewPivotGridColumn(string fieldName, string formatString, bool showSummaryType, bool showTotal, bool showCustomTotal, bool showGrandTotal, PivotSummaryDisplayType summaryType)
        {
            InitializeComponent();
            _fieldName = fieldName;
            _formatString = formatString;
            _showSummaryType = showSummaryType;
            _showTotal = showTotal;
            _showCustomTotal = showCustomTotal;
            _showGrandTotal = showGrandTotal;
            _summaryType = summaryType;
            
            this.Translate(true); 
        }

        /// <summary>
        /// Maps a stored format string back to a combo index. Index i holds item ID i+1, so "n2"
        /// selects index 1 (ID 2) and the empty string selects index 5 (ID 6). Any other string,
        /// including the date-time pattern that ID 5 produces, selects index 3.
        /// </summary>
        private void SetExistingValues(string fieldName, string formatString, PivotSummaryDisplayType summaryType)
        {
            txtName.Text = fieldName;
            txtName.Enabled = false;
            switch (formatString)
            {
                case "n0":
                    cboFormat.SelectedIndex = 0;
                    break;
                case "n2":
                    cboFormat.SelectedIndex = 1;
                    break;
                case "c":
                    cboFormat.SelectedIndex = 2;
                    break;
                case "":
                    cboFormat.SelectedIndex = 5;
                    break;
                default:
                    cboFormat.SelectedIndex = 3;
                    break;
            }
            
            // PivotSummaryDisplayType.Default has no case, which leaves rbDefault checked as the
            // designer set it.
            switch (summaryType)
            {
                case DevExpress.Data.PivotGrid.PivotSummaryDisplayType.AbsoluteVariation:
                    rbAbsolute.Checked = true;
                    break;
                case DevExpress.Data.PivotGrid.PivotSummaryDisplayType.PercentOfColumn:
                    rbPercentOfCol.Checked = true;
                    break;
                case DevExpress.Data.PivotGrid.PivotSummaryDisplayType.PercentOfRow:
                    rbPercentOfRow.Checked = true;
                    break;
                case DevExpress.Data.PivotGrid.PivotSummaryDisplayType.PercentVariation:
                    rbPercentVariation.Checked = true;
                    break;
            }

            chkSummaryType.Checked = _showSummaryType;
            chkTotal.Checked = _showTotal;
            chkCustomTotal.Checked = _showCustomTotal;
            chkGrandTotal.Checked = _showGrandTotal;
            
        }

        /// <summary>
        /// Writes the ref arguments only when Save was pressed and the trimmed name is not blank. A
        /// blank name turns OK into Cancel, and on Cancel every ref argument keeps the value the
        /// caller passed in.
        /// </summary>
        public DialogResult ShowDialog(ref string columnName, ref string formatString, ref UnboundColumnType columnType, ref bool showSummaryType, ref bool showTotal, ref bool showCustomTotal, ref bool showGrandTotal, ref PivotSummaryDisplayType summaryType)
        {
            this.ShowDialog();
            if (this.DialogResult == DialogResult.OK)
            {
                // Reading the controls after ShowDialog returns works because the form is hidden,
                // not disposed.
                if (txtName.Text.Trim() == "")
                    this.DialogResult = DialogResult.Cancel;
                else
                {
                    columnName = txtName.Text.Trim();
                    formatString = GetFormatString();
                    columnType = GetFormatType();
                    showSummaryType = chkSummaryType.Checked;
                    showTotal = chkTotal.Checked;
                    showCustomTotal = chkCustomTotal.Checked;
                    showGrandTotal = chkGrandTotal.Checked;
                    summaryType = GetSummaryType();
                }
            }
            return this.DialogResult;
        }

        /// <summary>
        /// Adds the six items with IDs 1 to 6 in index order, which SetExistingValues,
        /// GetFormatString and GetFormatType all depend on.
        /// </summary>
        private void frmNewPivotGridColumn_Load(object sender, EventArgs e)
        {
            cboFormat.Items.Add(new CboItemOpus(1, Properties.Resources.frmNewPivotGridColumn_Datatype1));
            cboFormat.Items.Add(new CboItemOpus(2, Properties.Resources.frmNewPivotGridColumn_Datatype2));
            cboFormat.Items.Add(new CboItemOpus(3, Properties.Resources.frmNewPivotGridColumn_Datatype3));
            cboFormat.Items.Add(new CboItemOpus(4, Properties.Resources.frmNewPivotGridColumn_Datatype4));
            cboFormat.Items.Add(new CboItemOpus(5, Properties.Resources.frmNewPivotGridColumn_Datatype5));
            cboFormat.Items.Add(new CboItemOpus(6, Properties.Resources.frmNewPivotGridColumn_Datatype6));

            // An edit form built with an empty name and an empty format is handled the same way as
            // a new column.
            if ((_fieldName != "") || (_formatString != ""))
                SetExistingValues(_fieldName, _formatString, _summaryType);
            else
                cboFormat.SelectedIndex = 1;
            // This runs before the form is visible, so the Shown handler sets focus again.
            this.txtName.Focus();
            this.Refresh();
        }

        /// <summary>
        /// Turns the selected item's ID into a format string. IDs 4 and 5 use the sv-SE short date
        /// pattern, and ID 5 appends a space and the sv-SE short time pattern. The cast expects an
        /// item to be selected, which Load makes sure of.
        /// </summary>
        private string GetFormatString()
        {
            switch (((CboItemOpus)(cboFormat.SelectedItem)).ID)
            {
                case 1: return "n0";
                case 2: return "n2";
                case 3: return "c";
                case 4: 
                    return new System.Globalization.CultureInfo("sv-SE").DateTimeFormat.ShortDatePattern;
                case 5: 
                    System.Globalization.DateTimeFormatInfo dtf = new System.Globalization.CultureInfo("sv-SE", false).DateTimeFormat;
                    return dtf.ShortDatePattern + " " + dtf.ShortTimePattern;
                case 6: return "";
                default: return "n0";
            }
        }

        /// <summary>
        /// Chooses the unbound column data type from the same item ID: ID 1 gives Integer, IDs 2
        /// and 3 give Decimal, IDs 4 and 5 give DateTime, and ID 6 gives String.
        /// </summary>
        private UnboundColumnType GetFormatType()
        {
            switch (((CboItemOpus)(cboFormat.SelectedItem)).ID)
            {
                case 1: return UnboundColumnType.Integer;
                case 2: return UnboundColumnType.Decimal;
                case 3: return UnboundColumnType.Decimal;
                case 4: return UnboundColumnType.DateTime;
                case 5: return UnboundColumnType.DateTime;
                case 6: return UnboundColumnType.String;
                default: return UnboundColumnType.Object;
            }
        }

        /// <summary>
        /// All five radio buttons are in groupBox3, so at most one can be checked. If rbDefault or
        /// none is checked, the result stays Default.
        /// </summary>
        private PivotSummaryDisplayType GetSummaryType()
        {
            PivotSummaryDisplayType _summaryType = PivotSummaryDisplayType.Default;
            if (rbAbsolute.Checked)
                _summaryType = PivotSummaryDisplayType.AbsoluteVariation;
            else 
                if (rbPercentOfCol.Checked)
                    _summaryType = PivotSummaryDisplayType.PercentOfColumn;
            else 
                    if (rbPercentOfRow.Checked)
                    _summaryType = PivotSummaryDisplayType.PercentOfRow;
            else
                    if (rbPercentVariation.Checked)
                    _summaryType = PivotSummaryDisplayType.PercentVariation;

            return _summaryType;
        }


        #region Events
        
        /// <summary>
        /// Setting DialogResult on a modal form closes it and ends the ShowDialog call in the
        /// overload above.
        /// </summary>
        private void btnCancel_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;
        }

        /// <summary>
        /// Closes the dialog with OK. The blank-name check happens afterwards, in the ShowDialog
        /// overload.
        /// </summary>
        private void btnSave_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.OK;
        }

        private void frmNewPivotGridColumn_Shown(object sender, EventArgs e)
        {
            this.txtName.Focus();
            this.Refresh();
        }
        #endregion

        #region Language
        /// <summary>
        /// Replaces the designer's placeholder texts with localized resource strings. The edit flag
        /// only decides which window title is used.
        /// </summary>
        private void Translate(bool edit)
        {
            btnCancel.Text = Properties.Resources.ResText_Cancel;
            btnSave.Text = Properties.Resources.ResText_Save;
            
            lblColumnName.Text = Properties.Resources.frmNewPivotGridColumn_lblColumnName;
            lblColumnType.Text = Properties.Resources.frmNewPivotGridColumn_lblColumnType;

            if (edit)
                this.Text = Properties.Resources.frmNewPivotGridColumn_Text_edit;
            else
                this.Text = Properties.Resources.frmNewPivotGridColumn_Text_new;

            chkSummaryType.Text = OPUS.UI.General.Properties.Resources.frmNewPivotGridColumn_chkSummaryType;
            chkCustomTotal.Text = OPUS.UI.General.Properties.Resources.frmNewPivotGridColumn_chkCustomTotal;
            chkGrandTotal.Text = OPUS.UI.General.Properties.Resources.frmNewPivotGridColumn_chkGrandTotal;
            chkTotal.Text = OPUS.UI.General.Properties.Resources.frmNewPivotGridColumn_chkTotal;
            rbAbsolute.Text = OPUS.UI.General.Properties.Resources.frmNewPivotGridColumn_rbAbsolute;
            rbDefault.Text = OPUS.UI.General.Properties.Resources.frmNewPivotGridColumn_rbDefault;
            rbPercentOfCol.Text = OPUS.UI.General.Properties.Resources.frmNewPivotGridColumn_rbPercentOfCol;
            rbPercentOfRow.Text = OPUS.UI.General.Properties.Resources.frmNewPivotGridColumn_rbPercentOfRow;
            rbPercentVariation.Text = OPUS.UI.General.Properties.Resources.frmNewPivotGridColumn_rbPercentVariation;
            groupBox2.Text = OPUS.UI.General.Properties.Resources.frmNewPivotGridColumn_groupBox2;
            groupBox3.Text = OPUS.UI.General.Properties.Resources.frmNewPivotGridColumn_groupBox3;
        }
        #endregion
    }
}
