/*
 * Hosts a user control that edits one personal number in one of three ways: as five small boxes
 * (century, year, month, day, number), as a single masked box, or as one plain text box. It keeps
 * that number in step with the current row of a bound DataSet. Setting SSNControl or FormatCulture
 * runs InitializeControls, which picks SSNFormat, shows the matching boxes and sets their order
 * and tab sequence for the culture; most other methods branch on SSNFormat to decide which boxes
 * to read. Refresh loads the row into the boxes through SSNGetData, and leaving the control writes
 * BirthDate and PersonalNo back through SSNSetData. The Text property formats the boxes by culture
 * on read and parses a string into them on write, and GetConditions turns the current entry into
 * search conditions.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Diagnostics;
using System.Globalization;
using System.Windows.Forms;
using OPUS.UI.General;

namespace OPUS.UI.Main
{
    /// <summary>
    /// Derives from ctrlBase, whose errorProvider and HandleError are used here. Exceptions raised
    /// in layout, loading, saving and formatting are passed to HandleError, while SetFont and
    /// LockControls rethrow them to the caller.
    /// </summary>
    public class OpusSSN : ctrlBase
    {
        /// <summary>
        /// Enum list of available types of SSN format.
        /// </summary>
        protected internal enum SSNType
        {
            /// <summary>
            /// SSN shows txtSSNText alone. BirthDate and PersonalNo use the five boxes in panelSSN,
            /// with BirthDate hiding txtSSNNo. MaskedPNo shows mtxtSSN alone. The layout methods
            /// below set these.
            /// </summary>
            SSN = 1,
            BirthDate = 2,
            PersonalNo = 4,
            MaskedPNo = 8
        }

        private DataSet _objDataSet;
        private string _dataMember, _dataMemberParent, _dataMemberTable;
        /// <summary>
        /// Binding manager for the parent list. It is assigned only when DataMember contains a dot
        /// (through DataMemberParent) or through bmParent. SSNSetData, SSNGetData and GetBirthDate
        /// read its Current row.
        /// </summary>
        private BindingManagerBase _bmParent;
        /// <summary>
        /// Holds five boxes in the visual order of the active culture. SetFormatSE, SetFormatFI and
        /// SetFormatNO fill it. TabIfMaxLength walks it to move focus, and SetWindowsTabOrder
        /// copies each slot's position into TabIndex.
        /// </summary>
        private TextBox[] _tabOrderList;
        private bool _fontBold;
        private bool _locked;
        /// <summary>
        /// When true, AutoFillCentury fills the century box from the two-digit year and the box is
        /// kept out of the tab sequence.
        /// </summary>
        private bool _automaticCentury = false;
        /// <summary>
        /// True while the constructor or Refresh fills the boxes. During that time
        /// DateTextBox_Leave, SSN_Changed and SSN_Focus return early, so text set by the control
        /// itself is not padded, does not move focus and does not raise SSN_TextChanged.
        /// </summary>
        private bool _loadingComponentData = false;
        /// <summary>
        /// Selects which set of boxes is live. The layout methods set it from SSNControl and
        /// FormatCulture.
        /// </summary>
        private SSNType _ssnFormat;
        private SSNControlType _ssnControl;
        private SSNFormatCulture _ssnFormatCulture;
        private bool _dNumberChecked;
        private bool _hNumberChecked;
        private bool _fHNumberChecked;
        private bool _samordNumberChecked;
        public OPUS.UI.General.OpusPanel panelSSN;
        public OPUS.UI.General.OpusTextBox txtSSNYear;
        public OPUS.UI.General.OpusTextBox txtSSNMonth;
        public OPUS.UI.General.OpusTextBox txtSSNCentury;
        public OPUS.UI.General.OpusTextBox txtSSNNo;
        public OPUS.UI.General.OpusTextBox txtSSNDay;
        public OPUS.UI.General.OpusTextBox txtSSNText;
        private System.Windows.Forms.MaskedTextBox mtxtSSN;

        #region Control events

        public event EventHandler SSN_TextChanged;

        #endregion

        #region Constructors & Dispose

        public OpusSSN()
        {
            // Raised first so that TextChanged and Enter handlers fired by InitializeComponent and
            // by the layout code are ignored until the control is built.
            _loadingComponentData = true;

            // Denna anrop krävs av Windows Form Designer.
            InitializeComponent();
            // The array must exist before InitializeControls runs, because the SetFormat methods
            // reached from it write all five slots and then read them back in SetWindowsTabOrder.
            _tabOrderList = new TextBox[5];
            // SSNControl starts as None, so its getter switches it to SSN here, which lays out the
            // personal-number boxes for the current FormatCulture.
            InitializeControls();
            // Whatever layout ran, the century box ends up outside the tab sequence. TabStop false
            // stops Tab from landing on it, but a click still can; TabIfMaxLength also checks
            // TabStop and skips it.
            txtSSNCentury.TabStop = false;

            _loadingComponentData = false;
        }

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            base.Dispose(disposing);
        }

        #endregion


        #region Properties

        /// <summary>
        /// Sets or returns the DataSource property.
        /// </summary>
        public DataSet DataSource
        {
            get { return _objDataSet; }
            set { _objDataSet = value; }
        }

        /// <summary>
        /// Sets or returns the DataMember property.
        /// </summary>
        public string DataMember
        {
            get { return _dataMember; }
            set
            {
                // Stores the name and, when a DataSource is already set, splits it at dots.
                // "Parent.Child" gives DataMemberParent "Parent", which fetches _bmParent, and
                // DataMemberTable "Child"; a name with no dot only sets DataMemberTable. Set
                // DataSource before DataMember, or no binding manager is fetched.
                _dataMember = value;

                if (_objDataSet != null)
                {
                    char[] splitChar = { '.' };
                    string[] arrDataMemberParts = _dataMember.Split(splitChar);
                    // GetUpperBound(0) is the last index, so a value above 0 means at least two
                    // parts. Parts after the second are ignored.
                    if (arrDataMemberParts.GetUpperBound(0) > 0)
                    {
                        DataMemberParent = arrDataMemberParts[0];
                        DataMemberTable = arrDataMemberParts[1];
                    }
                    else
                        DataMemberTable = _dataMember;
                }
            }
        }

        /// <summary>
        /// Sets or returns the DataMemberParentName property.
        /// </summary>
        protected string DataMemberParent
        {
            get { return _dataMemberParent; }
            set
            {
                _dataMemberParent = value;
                // Fetched from this control's BindingContext for the DataSet and parent name;
                // assigning another name replaces the manager.
                _bmParent = BindingContext[_objDataSet, _dataMemberParent];
            }
        }

        /// <summary>
        /// Sets or returns the DataMemberTableName property.
        /// </summary>
        protected string DataMemberTable
        {
            get { return _dataMemberTable; }
            set { _dataMemberTable = value; }
        }

        /// <summary>
        /// Sets or returns the BindingManagerBase property, 
        /// Parent to main table
        /// </summary>
        protected BindingManagerBase bmParent
        {
            get { return _bmParent; }
            set { _bmParent = value; }
        }


        protected internal SSNType SSNFormat
        {
            get { return _ssnFormat; }
            set { _ssnFormat = value; }
        }

        /// <summary>
        /// Sets or returns the type of control if it's a Personal number or Birthdate.
        /// </summary>
        public SSNControlType SSNControl
        {
            get
            {
                // A None value is replaced through the setter rather than the field, so reading
                // the property also runs InitializeControls once before the value is returned.
                if (_ssnControl == SSNControlType.None)
                    SSNControl = SSNControlType.SSN;
                return _ssnControl;
            }
            set
            {
                _ssnControl = value;
                // Every assignment lays out the boxes again, even when the same value is assigned.
                InitializeControls();
            }
        }

        public SSNFormatCulture FormatCulture
        {
            get { return _ssnFormatCulture; }
            // Changing the culture re-runs the layout. It moves boxes and resizes the control, and
            // it may change SSNFormat: Iceland switches to MaskedPNo and an unhandled culture
            // switches to SSN.
            set { _ssnFormatCulture = value; InitializeControls(); }
        }

        /// <summary>
        /// Sets or returns if the font on the text controls is bold.
        /// </summary>
        public bool FontBold
        {
            get { return _fontBold; }
            set
            {
                _fontBold = value;
                // SetFont restyles only the boxes of the current SSNFormat. Set FontBold after
                // SSNControl and FormatCulture, otherwise boxes shown later keep their old style.
                SetFont();
            }
        }

        /// <summary>
        /// Sets or returns if the controls is Locked
        /// </summary>
        public bool Locked
        {
            get { return _locked; }
            // LockControls changes ReadOnly and TabStop only on the boxes of the current
            // SSNFormat. Set Locked after the layout properties so that the shown boxes are the
            // ones locked.
            set { _locked = value; LockControls(); }
        }

        /// <summary>
        /// Sets or returns if it is automatic handling of the Century field.
        /// </summary>
        [Browsable(true)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        [DefaultValue(false)]
        public bool AutoCentury
        {
            get { return _automaticCentury; }
            set
            {
                _automaticCentury = value;
                if (_automaticCentury)
                {
                    // Turning the option on fills an empty century from the year at once. Turning
                    // it off changes neither the century text nor its TabStop.
                    AutoFillCentury();
                    txtSSNCentury.TabStop = false;
                }
            }
        }

        public override string Text
        {
            // Reading Text formats the boxes through GetText instead of returning the stored
            // control text.
            get { return GetText(); }
            set
            {
                base.Text = value;
                // Parse does not set _loadingComponentData, so each box it fills raises
                // SSN_TextChanged.
                Parse(value);
            }
        }
        #endregion




        #region Methods

        public override void Refresh()
        {
            // Reloads from the bound row only when a DataSource and a non-empty DataMember are
            // set; otherwise the boxes keep their current text.
            if (_objDataSet != null && _dataMember != "")
            {
                // Set around SSNGetData and base.Refresh so that the many box assignments neither
                // move focus nor raise SSN_TextChanged.
                _loadingComponentData = true;

                SSNGetData();

                base.Refresh();

                _loadingComponentData = false;
            }
        }

        /// <summary>
        /// Builds Condition objects against the Customer table (alias C) from what is typed,
        /// following SSNFormat: the five boxes, the masked box or the plain text box. Complete
        /// input yields one DisplayedPersonalNo pattern. Partial input yields either a pattern with
        /// % for blank parts or separate BirthDate and PersonalNo conditions. The list comes back
        /// empty only when the masked or plain box is empty.
        /// </summary>
        protected internal ArrayList GetConditions()
        {
            ArrayList conditions = new ArrayList();
            if (SSNFormat == SSNType.BirthDate | SSNFormat == SSNType.PersonalNo)
            {
                string strCentury = txtSSNCentury.Text;
                string strYear = txtSSNYear.Text;
                string strMonth = txtSSNMonth.Text;
                string strDay = txtSSNDay.Text;
                string strSSNNo = txtSSNNo.Text;

                // A two-character century selects the branches that keep the century in the
                // pattern or use the BirthDate column.
                if (strCentury.Length == 2)
                {
                    // With every part complete, century 19, year 87, month 11, day 05 and number
                    // 1234 give the single pattern "19871105_1234", with an underscore placed
                    // between the date and the number.
                    if (strYear.Length == 2 && strMonth.Length == 2 && strDay.Length == 2 && strSSNNo.Length == 4)
                    {
                        OPUS.Data.Main.Condition cond = new OPUS.Data.Main.Condition("DisplayedPersonalNo", OPUS.Data.Main.CondCompareType.Like, 0, OPUS.Data.Main.CondOperandType.Value, "Customer", "C", strCentury + strYear + strMonth + strDay + "_" + strSSNNo);
                        conditions.Add(cond);
                    }
                    else if (strYear.Length == 2)
                    {
                        // When the year is typed but the entry is incomplete, century and year go
                        // to a LEFT condition on BirthDate ("19" + "87" gives "1987"). Month and
                        // day are then added as SUBSTRING3 and SUBSTRING2 conditions, but only
                        // when each earlier part is also complete.
                        OPUS.Data.Main.Condition cond = new OPUS.Data.Main.Condition("BirthDate", OPUS.Data.Main.CondCompareType.Like, 0, OPUS.Data.Main.CondOperandType.Column, "Customer", "C", strCentury + strYear);
                        cond.Function = OPUS.Data.Main.CondFunctionType.LEFT;
                        conditions.Add(cond);
                        if (strMonth.Length == 2)
                        {
                            cond = new OPUS.Data.Main.Condition("BirthDate", OPUS.Data.Main.CondCompareType.Like, 0, OPUS.Data.Main.CondOperandType.Column, "Customer", "C", strMonth);
                            cond.Function = OPUS.Data.Main.CondFunctionType.SUBSTRING3;
                            conditions.Add(cond);
                            if (strDay.Length == 2)
                            {
                                cond = new OPUS.Data.Main.Condition("BirthDate", OPUS.Data.Main.CondCompareType.Like, 0, OPUS.Data.Main.CondOperandType.Column, "Customer", "C", strDay);
                                cond.Function = OPUS.Data.Main.CondFunctionType.SUBSTRING2;
                                conditions.Add(cond);

                                // A five-character number adds a RIGHT condition on PersonalNo
                                // after the three date conditions.
                                if (strSSNNo.Length == 5)
                                {
                                    cond = new OPUS.Data.Main.Condition("PersonalNo", OPUS.Data.Main.CondCompareType.Like, 0, OPUS.Data.Main.CondOperandType.Column, "Customer", "C", strSSNNo);
                                    cond.Function = OPUS.Data.Main.CondFunctionType.RIGHT;
                                    conditions.Add(cond);
                                }

                                if (strSSNNo.Length == 4)
                                {
                                    cond = new OPUS.Data.Main.Condition("PersonalNo", OPUS.Data.Main.CondCompareType.Like, 0, OPUS.Data.Main.CondOperandType.Column, "Customer", "C", strSSNNo);
                                    cond.Function = OPUS.Data.Main.CondFunctionType.RIGHT;
                                    conditions.Add(cond);
                                }

                            }
                        }
                    }
                    else
                    {
                        // Reached when the century is complete but the year is not. Each blank
                        // part becomes %, and a typed number is prefixed with an underscore. For
                        // example, century 19, blank year, month 11, blank day and no number give
                        // "19%11%%".
                        if (strCentury.Length == 0)
                            strCentury = "%";
                        if (strYear.Length == 0)
                            strYear = "%";
                        if (strMonth.Length == 0)
                            strMonth = "%";
                        if (strDay.Length == 0)
                            strDay = "%";
                        if (strSSNNo.Length == 0)
                            strSSNNo = "%";
                        else
                            strSSNNo = "_" + strSSNNo;



                        OPUS.Data.Main.Condition cond = new OPUS.Data.Main.Condition("DisplayedPersonalNo", OPUS.Data.Main.CondCompareType.Like, 0, OPUS.Data.Main.CondOperandType.Value, "Customer", "C", strCentury + strYear + strMonth + strDay + strSSNNo);
                        conditions.Add(cond);
                    }
                }
                else
                {
                    // Without a two-character century the pattern leaves the century out: complete
                    // year, month, day and four-character number give "871105_1234".
                    if (strYear.Length == 2 && strMonth.Length == 2 && strDay.Length == 2 && strSSNNo.Length == 4)
                    {
                        OPUS.Data.Main.Condition cond = new OPUS.Data.Main.Condition("DisplayedPersonalNo", OPUS.Data.Main.CondCompareType.Like, 0, OPUS.Data.Main.CondOperandType.Value, "Customer", "C", strYear + strMonth + strDay + "_" + strSSNNo);
                        conditions.Add(cond);
                    }
                    else
                    {
                        if (strCentury.Length == 0)
                            strCentury = "%";
                        if (strYear.Length == 0)
                            strYear = "%";
                        if (strMonth.Length == 0)
                            strMonth = "%";
                        if (strDay.Length == 0)
                            strDay = "%";
                        if (strSSNNo.Length == 0)
                            strSSNNo = "%";
                        else
                            strSSNNo = "_" + strSSNNo;

                        // For partial entry without a century, blanks become %: an empty century,
                        // year 87 and everything else empty give "%87%%%".
                        OPUS.Data.Main.Condition cond = new OPUS.Data.Main.Condition("DisplayedPersonalNo", OPUS.Data.Main.CondCompareType.Like, 0, OPUS.Data.Main.CondOperandType.Value, "Customer", "C", strCentury + strYear + strMonth + strDay + strSSNNo);
                        conditions.Add(cond);
                    }
                }
            }
            else if (SSNFormat == SSNType.MaskedPNo)
            {
                // The masked text is read as six date characters, the literal at index 6, and the
                // number from index 7 on. "010203-4567" gives the date "010203" and the number
                // "4567".
                if (mtxtSSN.Text.Length > 0)
                {
                    string strSSNNo = "";
                    string strBirthDate = "";
                    strBirthDate = mtxtSSN.Text.ToString().Substring(0, 6).Trim();
                    if (mtxtSSN.Text.Length > 7)
                        strSSNNo = mtxtSSN.Text.ToString().Substring(7, mtxtSSN.Text.Length - 7);
                    // empty stays -1 only when neither part contains a blank; the number is
                    // searched only after the date part was found free of blanks.
                    int empty = 0;
                    empty = strBirthDate.IndexOf(" ");
                    if (empty == -1)
                        empty = strSSNNo.IndexOf(" ");
                    // A complete entry gives one pattern of date, underscore and number, such as
                    // "010203_4567".
                    if (empty == -1 && strBirthDate.Length == 6 && strSSNNo.Length == 4)
                    {
                        OPUS.Data.Main.Condition cond = new OPUS.Data.Main.Condition("DisplayedPersonalNo", OPUS.Data.Main.CondCompareType.Like, 0, OPUS.Data.Main.CondOperandType.Value, "Customer", "C", strBirthDate + "_" + strSSNNo);
                        conditions.Add(cond);
                    }
                    else
                    {
                        // Otherwise each part is matched on its own when it has no inner blank.
                        // The date is used as a prefix ("010203%"), and the number is placed
                        // between "%-" and "%" ("%-4567%").
                        empty = strBirthDate.IndexOf(" ");
                        if (empty == -1 && strBirthDate.Length > 0)
                        {
                            OPUS.Data.Main.Condition cond = new OPUS.Data.Main.Condition("DisplayedPersonalNo", OPUS.Data.Main.CondCompareType.Like, 0, OPUS.Data.Main.CondOperandType.Value, "Customer", "C", strBirthDate + "%");
                            conditions.Add(cond);
                        }
                        empty = strSSNNo.IndexOf(" ");
                        if (empty == -1 && strSSNNo.Length > 0)
                        {
                            OPUS.Data.Main.Condition cond = new OPUS.Data.Main.Condition("DisplayedPersonalNo", OPUS.Data.Main.CondCompareType.Like, 0, OPUS.Data.Main.CondOperandType.Value, "Customer", "C", "%-" + strSSNNo + "%");
                            conditions.Add(cond);
                        }
                    }
                }
            }
            else
            {
                // The plain box is matched as a prefix: "8711" gives "8711%". An empty box adds no
                // condition.
                string ssnNo = txtSSNText.Text;
                if (ssnNo.Length > 0)
                {
                    OPUS.Data.Main.Condition cond = new OPUS.Data.Main.Condition("DisplayedPersonalNo", OPUS.Data.Main.CondCompareType.Like, 0, OPUS.Data.Main.CondOperandType.Value, "Customer", "C", ssnNo + "%");
                    conditions.Add(cond);
                }
            }

            return conditions;
        }


        /// <summary>
        /// Clear all controls
        /// </summary>
        protected internal void ResetData()
        {
            // Clears the boxes of the current SSNFormat, then pushes the cleared state to the
            // bound row through SSNSetData, which returns at once when no DataSource is set.
            if (SSNFormat == SSNType.BirthDate | SSNFormat == SSNType.PersonalNo)
            {
                txtSSNCentury.Text = "";
                txtSSNDay.Text = "";
                txtSSNMonth.Text = "";
                txtSSNNo.Text = "";
                txtSSNYear.Text = "";
            }
            else
            {
                txtSSNText.Text = "";
                mtxtSSN.Clear();
            }
            SSNSetData();
        }


        /// <summary>
        /// Called at the start of each SetFormat method before the slots are filled again.
        /// </summary>
        protected internal void ClearTabOrderList()
        {
            for (int i = 0; i < _tabOrderList.Length; i++)
            {
                this._tabOrderList[i] = null;
            }
        }


        /// <summary>
        /// Reached through SSN_Changed. Once a box holds two characters, focus moves on along
        /// _tabOrderList. In the Norway and Finland order (day, month, century, year, number), two
        /// digits in the month box skip the century box, whose TabStop is false, and select the
        /// year box.
        /// </summary>
        protected internal void TabIfMaxLength(object sender, EventArgs e)
        {
            if (SSNFormat == SSNType.BirthDate || SSNFormat == SSNType.PersonalNo)
            {
                OpusTextBox t = sender as OpusTextBox;
                if (t != null)
                {
                    // Fewer than two characters keep focus in the box, whatever its MaxLength.
                    if (t.Text.Length < 2)
                        return;

                    // The last slot is never searched, so the box placed there, the number box in
                    // every filled layout, does not pass focus on.
                    for (int i = 0; i < _tabOrderList.Length - 1; i++)
                    {
                        if (t.Name == _tabOrderList[i].Name)
                        {
                            // If the next box has no tab stop and i + 2 is past the end of the
                            // list, nothing is selected.
                            if (_tabOrderList[i + 1].TabStop)
                                _tabOrderList[i + 1].Select();
                            else if (i + 2 < _tabOrderList.Length)
                                _tabOrderList[i + 2].Select();
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Sets the font on the text controls.
        /// </summary>
        protected internal virtual void SetFont()
        {
            // Rebuilds each affected box's Font from its current font with only the style changed,
            // so the family and size set in InitializeComponent are kept. SSNFormat chooses
            // between the five boxes and txtSSNText, and layout is suspended on the control and
            // the panel while this happens.
            try
            {
                SuspendLayout();

                switch (SSNFormat)
                {
                    case SSNType.BirthDate:
                    case SSNType.PersonalNo:
                        panelSSN.SuspendLayout();
                        if (FontBold)
                        {
                            txtSSNCentury.Font = new System.Drawing.Font(txtSSNCentury.Font, System.Drawing.FontStyle.Bold);
                            txtSSNYear.Font = new System.Drawing.Font(txtSSNYear.Font, System.Drawing.FontStyle.Bold);
                            txtSSNMonth.Font = new System.Drawing.Font(txtSSNMonth.Font, System.Drawing.FontStyle.Bold);
                            txtSSNDay.Font = new System.Drawing.Font(txtSSNDay.Font, System.Drawing.FontStyle.Bold);
                            txtSSNNo.Font = new System.Drawing.Font(txtSSNNo.Font, System.Drawing.FontStyle.Bold);
                        }
                        else
                        {
                            txtSSNCentury.Font = new System.Drawing.Font(txtSSNCentury.Font, System.Drawing.FontStyle.Regular);
                            txtSSNYear.Font = new System.Drawing.Font(txtSSNYear.Font, System.Drawing.FontStyle.Regular);
                            txtSSNMonth.Font = new System.Drawing.Font(txtSSNMonth.Font, System.Drawing.FontStyle.Regular);
                            txtSSNDay.Font = new System.Drawing.Font(txtSSNDay.Font, System.Drawing.FontStyle.Regular);
                            txtSSNNo.Font = new System.Drawing.Font(txtSSNNo.Font, System.Drawing.FontStyle.Regular);
                        }
                        panelSSN.ResumeLayout(false);
                        break;

                    case SSNType.SSN:
                    case SSNType.MaskedPNo:
                    default:
                        if (FontBold)
                            txtSSNText.Font = new System.Drawing.Font(txtSSNText.Font, System.Drawing.FontStyle.Bold);
                        else
                            txtSSNText.Font = new System.Drawing.Font(txtSSNText.Font, System.Drawing.FontStyle.Regular);
                        break;
                }

                ResumeLayout(false);
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Locks or Unlocks controls.
        /// </summary>
        protected internal virtual void LockControls()
        {
            // Sets ReadOnly and TabStop from Locked on the boxes of the current SSNFormat only.
            try
            {
                switch (SSNFormat)
                {
                    case SSNType.BirthDate:
                    case SSNType.PersonalNo:
                        txtSSNCentury.ReadOnly = Locked;
                        txtSSNYear.ReadOnly = Locked;
                        txtSSNMonth.ReadOnly = Locked;
                        txtSSNDay.ReadOnly = Locked;
                        txtSSNNo.ReadOnly = Locked;
                        // The century box gets a tab stop only when the control is unlocked and
                        // AutoCentury is off; the other four follow Locked alone.
                        txtSSNCentury.TabStop = (!Locked) && (!_automaticCentury);
                        txtSSNYear.TabStop = !Locked;
                        txtSSNMonth.TabStop = !Locked;
                        txtSSNDay.TabStop = !Locked;
                        txtSSNNo.TabStop = !Locked;
                        break;

                    case SSNType.SSN:
                    case SSNType.MaskedPNo:
                    default:
                        txtSSNText.ReadOnly = Locked;
                        txtSSNText.TabStop = !Locked;
                        break;
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Initializes controls.
        /// </summary>
        protected internal virtual void InitializeControls()
        {
            // Dispatches on SSNControl to one of three layout methods; any other SSNControl value
            // leaves the current layout as it is. Exceptions from the layout go to HandleError
            // rather than to the caller.
            try
            {
                switch (SSNControl)
                {
                    case SSNControlType.BirthDate:
                        SetSSNBirthDate();
                        break;

                    case SSNControlType.SSN:
                        SetSSNPersonalNo();
                        break;

                    case SSNControlType.Masked:
                        SetMaskedPersonalNo();
                        break;
                }
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }

        private void SetMaskedPersonalNo()
        {
            SSNFormat = SSNType.MaskedPNo;
            mtxtSSN.Visible = true;
            // Focus returns false and changes nothing when the box cannot take focus yet, as
            // happens during construction.
            mtxtSSN.Focus();
            txtSSNText.Visible = false;
            panelSSN.Visible = false;
        }

        /// <summary>
        /// Shows the five-box panel with the number box, then sizes the control and places the
        /// boxes for the culture. Sweden and GetFromBuild use 108 pixels with a 34-pixel number
        /// box, Norway 118 with 44 for its five-character number, and Finland 108 and 34. Iceland
        /// switches to the masked box, and any other culture falls back to the plain text box with
        /// SSNFormat SSN.
        /// </summary>
        private void SetSSNPersonalNo()
        {
            SSNFormat = SSNType.PersonalNo;
            mtxtSSN.Visible = false;
            txtSSNText.Visible = false;
            panelSSN.Visible = true;
            txtSSNNo.Visible = true;
            switch (FormatCulture)
            {
                case SSNFormatCulture.GetFromBuild:
                case SSNFormatCulture.Sweden:
                    Width = 108;
                    txtSSNNo.Width = 34;
                    SetFormatSE();
                    break;
                case SSNFormatCulture.Norway:
                    Width = 118;
                    txtSSNNo.Width = 44;
                    SetFormatNO();
                    mtxtSSN.Visible = false;
                    txtSSNText.Visible = false;
                    panelSSN.Visible = true;
                    txtSSNNo.Visible = true;
                    break;
                case SSNFormatCulture.Iceland:
                    Width = 108;
                    txtSSNNo.Width = 34;
                    SetFormatIS();
                    // For Iceland, SSNFormat is MaskedPNo, so methods that branch on SSNFormat
                    // read mtxtSSN, as GetText does.
                    SSNFormat = SSNType.MaskedPNo;
                    mtxtSSN.Visible = true;
                    mtxtSSN.Width = 112;
                    txtSSNText.Visible = false;
                    panelSSN.Visible = false;
                    txtSSNNo.Visible = false;
                    break;
                case SSNFormatCulture.Finland:
                    Width = 108;
                    txtSSNNo.Width = 34;
                    SetFormatFI();
                    break;
                default:
                    SetSSNDefault();
                    break;
            }
        }

        /// <summary>
        /// Uses the same panel without the number box, 75 pixels wide. The box order comes from the
        /// culture's SetFormat method, and an unhandled culture falls back to the plain text box.
        /// </summary>
        private void SetSSNBirthDate()
        {
            SSNFormat = SSNType.BirthDate;
            mtxtSSN.Visible = false;
            txtSSNText.Visible = false;
            panelSSN.Visible = true;
            txtSSNNo.Visible = false;
            Width = 75;
            switch (FormatCulture)
            {
                case SSNFormatCulture.GetFromBuild:
                case SSNFormatCulture.Sweden:
                    SetFormatSE();
                    break;
                case SSNFormatCulture.Norway:
                    SetFormatNO();
                    break;
                case SSNFormatCulture.Iceland:
                    SetFormatIS();
                    break;
                case SSNFormatCulture.Finland:
                    SetFormatFI();
                    break;
                default:
                    SetSSNDefault();
                    break;
            }
        }

        /// <summary>
        /// Plain text layout: only txtSSNText is shown and SSNFormat becomes SSN. GetText then
        /// returns the box as typed, and SSNSetData writes nothing for it.
        /// </summary>
        private void SetSSNDefault()
        {
            SSNFormat = SSNType.SSN;
            mtxtSSN.Visible = false;
            txtSSNText.Visible = true;
            panelSSN.Visible = false;
            Width = 114;
        }

        /// <summary>
        /// Swedish layout, left to right: century at 0, year at 15, month at 30, day at 51 and
        /// number at 72. The slot order equals this visual order, and the number takes four
        /// characters.
        /// </summary>
        private void SetFormatSE()
        {
            ClearTabOrderList();

            txtSSNCentury.Left = 0;
            this._tabOrderList[0] = txtSSNCentury;
            // The century gets no tab stop here; SSN_Focus and LockControls may turn it back on
            // when AutoCentury is off.
            txtSSNCentury.TabStop = false;

            txtSSNYear.Left = 15;
            this._tabOrderList[1] = txtSSNYear;

            txtSSNMonth.Left = 30;
            this._tabOrderList[2] = txtSSNMonth;

            txtSSNDay.Left = 51;
            this._tabOrderList[3] = txtSSNDay;

            txtSSNNo.Left = 72;
            this._tabOrderList[4] = txtSSNNo;
            txtSSNNo.MaxLength = 4;

            SetWindowsTabOrder();
        }

        /// <summary>
        /// Finnish order: day, month, century, year, number, so the date reads day first. The
        /// number takes four characters.
        /// </summary>
        private void SetFormatFI()
        {
            ClearTabOrderList();

            txtSSNDay.Left = 0;
            this._tabOrderList[0] = txtSSNDay;

            txtSSNMonth.Left = 21;
            this._tabOrderList[1] = txtSSNMonth;

            txtSSNCentury.Left = 43;
            this._tabOrderList[2] = txtSSNCentury;
            txtSSNCentury.TabStop = false;

            txtSSNYear.Left = 57;
            this._tabOrderList[3] = txtSSNYear;

            txtSSNNo.Left = 72;
            this._tabOrderList[4] = txtSSNNo;
            txtSSNNo.MaxLength = 4;

            SetWindowsTabOrder();
        }

        /// <summary>
        /// Same order and positions as SetFormatFI, but the number box takes five characters.
        /// </summary>
        private void SetFormatNO()
        {
            ClearTabOrderList();

            txtSSNDay.Left = 0;
            this._tabOrderList[0] = txtSSNDay;

            txtSSNMonth.Left = 21;
            this._tabOrderList[1] = txtSSNMonth;

            txtSSNCentury.Left = 43;
            this._tabOrderList[2] = txtSSNCentury;
            txtSSNCentury.TabStop = false;

            txtSSNYear.Left = 57;
            this._tabOrderList[3] = txtSSNYear;

            txtSSNNo.Left = 72;
            this._tabOrderList[4] = txtSSNNo;
            txtSSNNo.MaxLength = 5;

            SetWindowsTabOrder();
        }

        private void SetFormatIS()
        {
        }

        /// <summary>
        /// Copies slot positions into TabIndex (0 to 4). Every slot must hold a box, which the
        /// SetFormat methods ensure before calling it.
        /// </summary>
        private void SetWindowsTabOrder()
        {
            for (int i = 0; i < _tabOrderList.Length; i++)
            {
                _tabOrderList[i].TabIndex = i;
            }
        }

        /// <summary>
        /// Pads a single typed digit with a zero when the year, month or day box loses focus, so
        /// "5" becomes "05" and the yyyyMMdd parses get two digits. InitializeComponent wires only
        /// those three boxes to it.
        /// </summary>
        private void DateTextBox_Leave(object sender, EventArgs e)
        {
            if (_loadingComponentData)
                return;

            if (SSNFormat == SSNType.BirthDate || SSNFormat == SSNType.PersonalNo)
            {
                TextBox tbox = (TextBox)sender;
                if (tbox.Text.Length == 1)
                    tbox.Text = "0" + tbox.Text;
            }
        }

        /// <summary>
        /// Runs when focus leaves the whole control. The century is filled first, so the date that
        /// SSNSetData writes to the row already includes it. The plain SSN layout writes nothing
        /// back.
        /// </summary>
        private void Control_Leave(object sender, EventArgs e)
        {
            if (_automaticCentury)
                AutoFillCentury();

            if (SSNFormat == OpusSSN.SSNType.BirthDate || SSNFormat == OpusSSN.SSNType.PersonalNo || SSNFormat == OpusSSN.SSNType.MaskedPNo)
                SSNSetData();
        }

        private void txtSSNDay_TextChanged(object sender, EventArgs e)
        {
            SSN_Changed(sender, e);
        }

        private void txtSSNMonth_TextChanged(object sender, EventArgs e)
        {
            SSN_Changed(sender, e);
        }

        private void txtSSNCentury_TextChanged(object sender, EventArgs e)
        {
            SSN_Changed(sender, e);
        }

        /// <summary>
        /// With AutoCentury on, every change to the year recomputes the century through
        /// AutoFillCentury(true), replacing a century typed earlier.
        /// </summary>
        private void txtSSNYear_TextChanged(object sender, EventArgs e)
        {
            if (_automaticCentury)
                AutoFillCentury(true);
            SSN_Changed(sender, e);
        }

        private void txtSSNNo_TextChanged(object sender, EventArgs e)
        {
            SSN_Changed(sender, e);
        }

        private void mtxtSSN_TextChanged(object sender, EventArgs e)
        {
            SSN_Changed(sender, e);
        }


        /// <summary>
        /// Shared by every box's TextChanged. It advances focus in the five-box layouts and then
        /// raises SSN_TextChanged with the changed box as sender, unless the control is filling its
        /// own boxes.
        /// </summary>
        private void SSN_Changed(object sender, EventArgs e)
        {
            if (_loadingComponentData)
                return;

            if (SSNFormat == SSNType.BirthDate || SSNFormat == SSNType.PersonalNo)
                TabIfMaxLength(sender, e);

            if (SSN_TextChanged != null)
                SSN_TextChanged(sender, e);
        }

        /// <summary>
        /// Entering a box selects its whole text so that typing replaces it. Entering the year box
        /// gives the century its tab stop back when AutoCentury is off.
        /// </summary>
        private void SSN_Focus(object sender, EventArgs e)
        {
            if (_loadingComponentData)
                return;

            if (SSNFormat == SSNType.BirthDate || SSNFormat == SSNType.PersonalNo)
            {
                ((TextBoxBase)sender).SelectAll();

                // Century field should not be editable if AutoCentury is set
                if (((TextBoxBase)sender).Name == "txtSSNYear")
                {
                    txtSSNCentury.TabStop = (!_automaticCentury);
                }
            }
        }


        /// <summary>
        /// Writes the edited value into the current row of _bmParent as BirthDate and PersonalNo.
        /// It needs a DataSource and a bound _bmParent. With no current row (Position below 0) it
        /// does nothing, and exceptions, such as one from an unassigned _bmParent, go to
        /// HandleError.
        /// </summary>
        protected internal void SSNSetData()
        {
            if (this.DataSource == null)
                return;

            try
            {
                if (_bmParent.Position < 0)
                    return;

                DataRowView rowView = (DataRowView)_bmParent.Current;
                if (SSNFormat == SSNType.BirthDate || SSNFormat == SSNType.PersonalNo)
                {
                    // If the row already holds the same date and number, nothing is written again.
                    if (rowView["BirthDate"] != DBNull.Value && rowView["PersonalNo"] != DBNull.Value && this.GetBirthDate() == (DateTime)rowView["BirthDate"] && txtSSNNo.Text == rowView["PersonalNo"].ToString())
                    {
                        if (rowView.DataView.Table.Columns.Contains("HasSamordNumber") && rowView["HasSamordNumber"] != DBNull.Value && bool.Parse(rowView["HasSamordNumber"].ToString()))
                        {
                            return;
                        }
                        else
                            return;
                    }


                    if (_bmParent.Position >= 0)
                    {
                        DataRowView row = (DataRowView)_bmParent.Current;

                        // An entry with no year, month, day or number clears BirthDate. The
                        // century alone does not count as an entry.
                        if (IsSSNEmpty())
                        {
                            if (row["BirthDate"] != DBNull.Value)
                                row["BirthDate"] = DBNull.Value;
                        }
                        else
                        {
                            // A date that does not parse, even after
                            // GetDateStringFromSamordningsNumber inside IsDateValid, clears
                            // BirthDate instead of keeping the old one.
                            if (IsDateValid())
                                row["BirthDate"] = this.GetBirthDate();
                            else
                                if (row["BirthDate"] != DBNull.Value)
                                    row["BirthDate"] = DBNull.Value;
                        }
                        // The stored value, read through NotDBNullString, is compared with the
                        // trimmed box text, but the untrimmed text is what gets written.
                        if (OPUS.General.Functions.NotDBNullString(row["PersonalNo"]) != txtSSNNo.Text.Trim())
                            row["PersonalNo"] = txtSSNNo.Text;
                    }
                }
                else if (SSNFormat == SSNType.MaskedPNo)
                {
                    // The masked layout takes the number from the characters after the dash and
                    // the date from GetBirthDate.
                    string ssnNo = getSSNNoText();

                    if (rowView["BirthDate"] != DBNull.Value && rowView["PersonalNo"] != DBNull.Value && this.GetBirthDate() == (DateTime)rowView["BirthDate"] && ssnNo == rowView["PersonalNo"].ToString())
                        return;

                    if (_bmParent.Position >= 0)
                    {
                        DataRowView row = (DataRowView)_bmParent.Current;
                        // A date that fails IsDateValid clears BirthDate. The number is written
                        // whenever it differs from the stored one.
                        if (IsDateValid())
                            row["BirthDate"] = this.GetBirthDate();
                        else
                            if (row["BirthDate"] != DBNull.Value)
                                row["BirthDate"] = DBNull.Value;

                        if (OPUS.General.Functions.NotDBNullString(row["PersonalNo"]) != ssnNo)
                            row["PersonalNo"] = ssnNo;
                    }
                }
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
            return;
        }

        /// <summary>
        /// Fills the boxes from the current row. All boxes are cleared first, with the century set
        /// to "19" unless AutoCentury is on, so a row without BirthDate leaves that cleared state.
        /// A BirthDate fills both the five boxes and the masked box, whichever layout is shown.
        /// </summary>
        protected internal virtual void SSNGetData()
        {
            try
            {
                if (!_automaticCentury)
                    txtSSNCentury.Text = "19";
                else
                    txtSSNCentury.Text = "";

                txtSSNYear.Text = "";
                txtSSNMonth.Text = "";
                txtSSNDay.Text = "";
                txtSSNNo.Text = "";
                mtxtSSN.Clear();

                if (SSNFormat == SSNType.SSN)
                    GetDataDefault();

                if (_bmParent.Position > -1)
                {
                    DataRowView rowView = (DataRowView)_bmParent.Current;
                    if (rowView.Row["BirthDate"] != DBNull.Value)
                    {
                        DateTime birthDate = (DateTime)rowView["BirthDate"];

                        // The year is split from its four-digit text: 1987 gives century "19" and
                        // year "87". Month and day are zero-padded to two digits.
                        string century = birthDate.Year.ToString().Substring(0, 2);
                        string year = birthDate.Year.ToString().Substring(2, 2);
                        string month = birthDate.Month.ToString("00");
                        string day = birthDate.Day.ToString("00");
                        bool hasSamordNumber = false;

                        if (rowView.DataView.Table.Columns.Contains("HasSamordNumber") && rowView["HasSamordNumber"] != DBNull.Value)
                            hasSamordNumber = bool.Parse(rowView["HasSamordNumber"].ToString());

                        // With HasSamordNumber true, the shown day is raised by 60, so a stored
                        // day 5 appears as "65". GetBirthDate and IsDateValid take the 60 off
                        // again.
                        if (hasSamordNumber)
                        {
                            int currday = 0;
                            if (int.TryParse(day, out currday))
                            {
                                currday = currday + 60;
                                day = currday.ToString();
                            }
                        }

                        txtSSNCentury.Text = century;
                        txtSSNYear.Text = year;
                        txtSSNMonth.Text = month;
                        txtSSNDay.Text = day;
                        
                        if (rowView.Row["PersonalNo"] != DBNull.Value)
                        {
                            string ssnno = (string)rowView.Row["PersonalNo"];
                            txtSSNNo.Text = ssnno;
                            // The masked box receives day, month, two-digit year and number,
                            // matching its mask; the century is not part of it.
                            mtxtSSN.Text = day + month + year + "-" + ssnno;
                        }
                        else
                        {
                            mtxtSSN.Text = day + month + year;
                        }
                    }
                }
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
            return;
        }

        private void GetDataDefault()
        {
        }

        /// <summary>
        /// Returns the entered birth date, or DateTime.MinValue when none can be built. The five
        /// boxes are read together as yyyyMMdd with the invariant culture. Any exception, including
        /// one from reading the bound row, also yields MinValue.
        /// </summary>
        public DateTime GetBirthDate()
        {
            DateTime birth = DateTime.MinValue;

            try
            {
                if (SSNFormat == SSNType.BirthDate || SSNFormat == SSNType.PersonalNo)
                {
                    string datestring = txtSSNCentury.Text + txtSSNYear.Text + txtSSNMonth.Text + txtSSNDay.Text;
                    // TryParseExact sets the out value to DateTime.MinValue when it fails, and
                    // that is the failure result this method returns.
                    if (!DateTime.TryParseExact(datestring, "yyyyMMdd", DateTimeFormatInfo.InvariantInfo, DateTimeStyles.None, out birth))
                    {
                        // Making sure Samordningsnummer are handled
                        DataRowView rowView = (DataRowView)_bmParent.Current;
                        // The row is consulted only after the plain parse fails. With
                        // HasSamordNumber true, a day of 61 to 91 is lowered by 60 ("75" becomes
                        // "15") and parsed again; other days are parsed unchanged.
                        bool hasSamordNumber = false;
                        if (rowView.DataView.Table.Columns.Contains("HasSamordNumber") && rowView["HasSamordNumber"] != DBNull.Value)
                            hasSamordNumber = bool.Parse(rowView["HasSamordNumber"].ToString());
                        if (hasSamordNumber)
                        {
                            int currday = 0;
                            if (int.TryParse(this.txtSSNDay.Text, out currday))
                            {
                                if (currday >= 61 && currday <= 91)
                                {
                                    string newday = this.txtSSNDay.Text;
                                    currday = currday - 60;
                                    newday = newday.Remove(0, 2);
                                    newday = newday.Insert(0, currday.ToString().PadLeft(2, '0'));
                                    System.DateTime.TryParseExact(this.txtSSNCentury.Text + txtSSNYear.Text + txtSSNMonth.Text + newday, "yyyyMMdd", DateTimeFormatInfo.InvariantInfo, DateTimeStyles.None, out birth);
                                }
                                else
                                    System.DateTime.TryParseExact(this.txtSSNCentury.Text + txtSSNYear.Text + txtSSNMonth.Text + txtSSNDay.Text, "yyyyMMdd", DateTimeFormatInfo.InvariantInfo, DateTimeStyles.None, out birth);
                            }
                        }
                        
                    }
                }
                else if (SSNFormat == SSNType.MaskedPNo)
                {
                    // A full masked text "ddMMyy-NNNN" has 11 characters. Its last digit then
                    // picks the century, 9 giving 1900 and anything else 2000, so "010203-4569" is
                    // parsed as "01021903" with ddMMyyyy. Shorter text parses only its first six
                    // characters as ddMMyy, and the invariant calendar's two-digit-year rule
                    // places the year.
                    if (this.mtxtSSN.Text.Length == 11)
                    {
                        int birthYear = int.Parse(this.mtxtSSN.Text.Substring(4, 2));
                        int century = int.Parse(this.mtxtSSN.Text.Substring(10, 1)) == 9 ? 1900 : 2000;
                        DateTime.TryParseExact(this.mtxtSSN.Text.Substring(0, 4) + (century + birthYear).ToString(), "ddMMyyyy", DateTimeFormatInfo.InvariantInfo, DateTimeStyles.None, out birth);
                    }
                    else
                        DateTime.TryParseExact(this.mtxtSSN.Text.Substring(0, 6), "ddMMyy", DateTimeFormatInfo.InvariantInfo, DateTimeStyles.None, out birth);
                }
            }
            catch
            {
                // Exceptions from Substring on a short masked text, from int.Parse, or from the
                // row lookup all end here.
                birth = DateTime.MinValue;
            }

            return birth;
        }

        public string getSSNNoText()
        {
            return GetSSNNoText();
        }
        /// <summary>
        /// Returns only the number part. The five-box layouts give txtSSNNo. The masked box gives
        /// the characters after the dash, or an empty string when its text has seven characters or
        /// fewer. Other layouts give an empty string.
        /// </summary>
        public string GetSSNNoText()
        {
            string ssnno = "";
            if (SSNFormat == SSNType.BirthDate || SSNFormat == SSNType.PersonalNo)
            {
                ssnno = txtSSNNo.Text;
            }
            else if (SSNFormat == SSNType.MaskedPNo)
            {
                if (mtxtSSN.Text.Length > 7)
                    ssnno = mtxtSSN.Text.Substring(7, mtxtSSN.Text.Length - 7);
            }
            return ssnno;
        }



        /// <summary>
        /// Swedish text: century, year, month, day, then a dash and the number, e.g.
        /// "19871105-1234". The date is added only when year, month and day are all filled, so a
        /// lone number gives "-1234".
        /// </summary>
        private string GetTextSE()
        {
            string ssn = "";
            if (txtSSNYear.Text != "" && txtSSNMonth.Text != "" && txtSSNDay.Text != "")
            {
                ssn = txtSSNCentury.Text;
                ssn = ssn + txtSSNYear.Text;
                ssn = ssn + txtSSNMonth.Text;
                ssn = ssn + txtSSNDay.Text;
            }
            if (txtSSNNo.Text.Length != 0)
            {
                ssn = ssn + "-";
                ssn = ssn + txtSSNNo.Text;
            }
            return ssn;
        }

        /// <summary>
        /// Finnish text: day, month and two-digit year, then a sign chosen by the four-digit year,
        /// then the number. Years 1900 to 1999 give "-", as in "051187-1234". Years 2000 to 2099
        /// give "A", years below 1900 give "+", and from 2100 on no sign is added.
        /// </summary>
        private string GetTextFI()
        {
            string ssn = "";
            if (txtSSNYear.Text != "" && txtSSNMonth.Text != "" && txtSSNDay.Text != "")
            {
                ssn = ssn + txtSSNDay.Text;
                ssn = ssn + txtSSNMonth.Text;
                ssn = ssn + txtSSNYear.Text;
            }

            if (txtSSNCentury.Text != "" && txtSSNYear.Text != "")
            {
                // Convert.ToInt32 throws on non-digit text; GetText catches the exception and
                // returns an empty string.
                if (System.Convert.ToInt32(txtSSNCentury.Text + txtSSNYear.Text) < 1900)
                    ssn = ssn + "+";
                else if (System.Convert.ToInt32(txtSSNCentury.Text + txtSSNYear.Text) < 2000)
                    ssn = ssn + "-";
                else if (System.Convert.ToInt32(txtSSNCentury.Text + txtSSNYear.Text) < 2100)
                    ssn = ssn + "A";
            }

            if (txtSSNNo.Text.Length > 0)
            {
                ssn = ssn + txtSSNNo.Text;
            }
            return ssn;
        }

        /// <summary>
        /// Norwegian text: "dd.MM.yyyy", then a space and the number, e.g. "05.11.1987 12345".
        /// </summary>
        private string GetTextNO()
        {
            string ssn = "";
            if (txtSSNYear.Text != "" && txtSSNMonth.Text != "" && txtSSNDay.Text != "")
            {
                ssn = ssn + txtSSNDay.Text;
                ssn = ssn + ".";
                ssn = ssn + txtSSNMonth.Text;
                ssn = ssn + ".";
                ssn = ssn + txtSSNCentury.Text;
                ssn = ssn + txtSSNYear.Text;
            }
            if (txtSSNNo.Text.Length != 0)
            {
                ssn = ssn + " ";
                ssn = ssn + txtSSNNo.Text;
            }
            return ssn;
        }

        /// <summary>
        /// Returns the masked box's text, turning a text of exactly six blanks and a dash into an
        /// empty string.
        /// </summary>
        private string GetTextIS()
        {
            string ssn = "";
            if (SSNFormat == SSNType.MaskedPNo)
            {
                if (mtxtSSN.Text == "      -")
                    ssn = "";
                else
                    ssn = mtxtSSN.Text;
            }
            else
            {
                ssn = mtxtSSN.Text;
            }

            return ssn;
        }

        private string GetTextDefault()
        {
            return txtSSNText.Text;
        }

        public string getText()
        {
            return GetText();
        }
        /// <summary>
        /// Formats the current entry for the Text property. The plain SSN layout returns txtSSNText
        /// as typed. Other layouts are formatted by FormatCulture: Sweden and GetFromBuild through
        /// GetTextSE, Norway, Iceland and Finland through their own methods, and any other culture
        /// as the plain box. Exceptions go to HandleError and leave the result empty.
        /// </summary>
        public string GetText()
        {
            string ssn = "";

            try
            {
                if (SSNFormat == SSNType.SSN)
                {
                    ssn = GetTextDefault();
                }
                else
                {
                    switch (FormatCulture)
                    {
                        case SSNFormatCulture.GetFromBuild:
                        case SSNFormatCulture.Sweden:
                            ssn = GetTextSE();
                            break;
                        case SSNFormatCulture.Norway:
                            ssn = GetTextNO();
                            break;
                        case SSNFormatCulture.Iceland:
                            ssn = GetTextIS();
                            break;
                        case SSNFormatCulture.Finland:
                            ssn = GetTextFI();
                            break;
                        default:
                            ssn = GetTextDefault();
                            break;
                    }
                }
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }

            return ssn;
        }



        /// <summary>
        /// True when year, month, day and number are all blank after trimming. The century is not
        /// checked, so a century of "19" alone still counts as empty.
        /// </summary>
        public bool IsSSNEmpty()
        {
            return (txtSSNYear.Text.Trim() == "" &&
                txtSSNMonth.Text.Trim() == "" &&
                txtSSNDay.Text.Trim() == "" &&
                txtSSNNo.Text.Trim() == "");
        }
        
        public bool DateIsValid()
        {
            return IsDateValid();
        }
        /// <summary>
        /// An empty entry counts as valid. Otherwise the century must be filled and the digits must
        /// parse as yyyyMMdd, either directly or after GetDateStringFromSamordningsNumber lowers a
        /// day of 61 to 91 by 60. The masked layout checks only its first six characters as ddMMyy,
        /// and the plain layout returns false.
        /// </summary>
        public bool IsDateValid()
        {
            bool checkDate = false;

            if (SSNFormat == SSNType.BirthDate || SSNFormat == SSNType.PersonalNo)
            {
                string century = txtSSNCentury.Text.Trim();
                string year = txtSSNYear.Text.Trim();
                string month = txtSSNMonth.Text.Trim();
                string day = txtSSNDay.Text.Trim();

                if (IsSSNEmpty())
                    checkDate = true;
                else
                {
                    try
                    {
                        if (century != "")
                        {
                            string datestring = century + year + month + day;
                            DateTime date = DateTime.MinValue;
                            checkDate = DateTime.TryParseExact(datestring, "yyyyMMdd", DateTimeFormatInfo.InvariantInfo, DateTimeStyles.None, out date);
                            if (!checkDate)
                            {
                                try
                                {
                                    // The helper returns the string unchanged unless the day is 61
                                    // to 91. A non-numeric day makes it throw, and that exception
                                    // is caught here as invalid.
                                    datestring = GetDateStringFromSamordningsNumber(century, year, month, day, datestring);
                                    checkDate = DateTime.TryParseExact(datestring, "yyyyMMdd", DateTimeFormatInfo.InvariantInfo, DateTimeStyles.None, out date);
                                }
                                catch (Exception)
                                { 
                                    checkDate = false;
                                }
                            }
                        }
                        else
                        {
                            checkDate = false;
                        }
                    }
                    catch
                    {
                        checkDate = false;
                    }
                }
            }
            else if (SSNFormat == SSNType.MaskedPNo)
            {
                // The date part is trimmed first, so a partly filled mask gives a shorter string
                // that fails the exact parse.
                string bday = this.mtxtSSN.Text.Substring(0, 6).Trim();
                DateTime date = DateTime.MinValue;
                checkDate = DateTime.TryParseExact(bday, "ddMMyy", DateTimeFormatInfo.InvariantInfo, DateTimeStyles.None, out date);
            }

            return checkDate;
        }

        /// <summary>
        /// Lowers the first day digit by 4 when it is 4 to 7: century 19, year 87, month 11 and day
        /// "45" give "19871105". Other days return dateString unchanged, and a day shorter than two
        /// characters or containing a non-digit makes Substring or int.Parse throw.
        /// </summary>
        private static string GetDateStringFromDNumber(string century, string year, string month, string day, string dateString)
        {
            int iday1 = int.Parse(day.Substring(0, 1));
            int iday2 = int.Parse(day.Substring(1, 1));
            if (iday1 >= 4 && iday1 <= 7) 
            { 
                iday1 = iday1 - 4; 
                dateString = century + year + month + iday1.ToString() + iday2.ToString();
            }

            return dateString;
        }

        /// <summary>
        /// Lowers the first month digit by 4 when it is 4 or 5: month "51" with century 19, year 87
        /// and day 05 gives "19871105". Other months return dateString unchanged.
        /// </summary>
        private static string GetDateStringFromHNumber(string century, string year, string month, string day, string dateString)
        {
            int imonth1 = int.Parse(month.Substring(0, 1));
            int imonth2 = int.Parse(month.Substring(1, 1));
            if (imonth1 == 4 || imonth1 == 5) 
            { 
                imonth1 = imonth1 - 4;
                dateString = century + year + imonth1.ToString() + imonth2.ToString() + day;
            }
            return dateString;
        }

        /// <summary>
        /// A month of 80 or more loses 80, one from 65 to 79 loses 65, and a day of 40 or more
        /// loses 40. Both are then written with two digits, so month "91" and day "45" end in
        /// "1105". Unlike the other helpers, this one always rebuilds dateString.
        /// </summary>
        private static string GetDateStringFromSyntheticSSN(string century, string year, string month, string day, string dateString)
        {
            int imonth = int.Parse(month);

            if (imonth >= 80)
                imonth = imonth - 80;
            else if (imonth >= 65)
                imonth = imonth - 65;



            int iday = int.Parse(day);
            if (iday >= 40)
                iday = iday - 40;

            dateString = century + year + imonth.ToString("00") + iday.ToString("00");
            return dateString;
        }

        /// <summary>
        /// A day of 61 to 91 loses 60 and is padded to two digits, so "75" gives a string ending in
        /// "15". Other days return dateString as it was passed in.
        /// </summary>
        private static string GetDateStringFromSamordningsNumber(string century, string year, string month, string day, string dateString)
        {
            int iday = int.Parse(day.Substring(0, 2));
            if (iday >= 61 && iday <= 91)
            {
                iday = iday - 60;
                dateString = century + year + month + iday.ToString().PadLeft(2, '0');
            }

            return dateString;
        }

        public void setSSNNo(string number)
        {
            SetSSNNo(number);
        }
        /// <summary>
        /// Writes the number into txtSSNNo, which raises SSN_TextChanged, and then saves straight
        /// to the bound row. In the masked layout, SSNSetData reads the number from mtxtSSN, not
        /// from this box.
        /// </summary>
        public void SetSSNNo(string number)
        {
            txtSSNNo.Text = number;
            SSNSetData();
        }



        public void AutoFillCentury()
        {
            AutoFillCentury(false);
        }
        /// <summary>
        /// Fills the century from the two-digit year. thisYear is the current year minus 2000. A
        /// typed year above it is taken as 19xx and one at or below it as 20xx, so if thisYear were
        /// 25, year 87 would get "19" and year 07 would get "20". Without always, an existing
        /// century is kept; a blank or non-numeric year changes nothing.
        /// </summary>
        private void AutoFillCentury(bool always)
        {
            int thisYear;
            string century, year;
            DateTime dateValue = DateTime.Today;
            dateValue = dateValue.Date;
            thisYear = dateValue.Year - 2000;

            century = txtSSNCentury.Text.Trim();
            year = txtSSNYear.Text.Trim();

            if (year != "" && (century == "" | always))
            {
                int iyear = 0;
                if (int.TryParse(year, out iyear))
                {
                    if (thisYear < iyear)
                        txtSSNCentury.Text = "19";
                    else
                        txtSSNCentury.Text = "20";
                }
            }
        }
        /// <summary>
        /// Sets the century directly: 20 gives "20", and a one-digit value gives a single
        /// character. A negative value clears the box, restores its tab stop unless AutoCentury is
        /// on, and selects the empty box.
        /// </summary>
        public void AutoFillCentury(short century)
        {
            if (century > -1)
                txtSSNCentury.Text = century.ToString();
            else
            {
                txtSSNCentury.Text = "";
                txtSSNCentury.TabStop = !_automaticCentury;
                txtSSNCentury.SelectAll();
            }
        }

        /// <summary>
        /// Splits a personal-number string into the boxes. The length and the position of a
        /// separator choose the layout: 10 is yyMMdd plus number, 11 the same with a separator, 12
        /// yyyyMMdd plus number, and 13 the same with a separator. Any other length, an unparsable
        /// date, or an exception clears every box, masked box included.
        /// </summary>
        private void Parse(string ssn)
        {
            if (ssn != "")
            {
                bool isFH = false;
                DateTime birthDate = DateTime.MinValue;

                string birthDateString = "";
                string personalNo = "";
                bool hasCentury = false;

                // '+' is accepted as a separator as well as '-', and both are split the same way.
                char[] separator = { '-', '+' };
                int separatorPosition;
                int textLength;

                try
                {
                    separatorPosition = ssn.IndexOfAny(separator);
                    textLength = ssn.Length;

                    switch (textLength)
                    {
                        case 10: // YYMMDDXXXX
                            hasCentury = false;

                            if (separatorPosition == -1)
                            {
                                birthDateString = ssn.Substring(0, 6);
                                // Dates are read year first here, while the masked box further
                                // down is filled day first.
                                if (!DateTime.TryParseExact(birthDateString, "yyMMdd", DateTimeFormatInfo.InvariantInfo, DateTimeStyles.None, out birthDate))
                                    birthDate = DateTime.MinValue;
                                personalNo = ssn.Substring(6);
                            }
                            break;

                        case 11: // YYMMDD-XXXX
                            hasCentury = false;
                            if (separatorPosition != -1)
                            {
                                birthDateString = ssn.Substring(0, separatorPosition);
                                if (!DateTime.TryParseExact(birthDateString, "yyMMdd", DateTimeFormatInfo.InvariantInfo, DateTimeStyles.None, out birthDate))
                                    birthDate = DateTime.MinValue;
                                personalNo = ssn.Substring(separatorPosition + 1);
                            }
                            break;

                        case 12: // YYYYMMDDXXXX
                            hasCentury = true;
                            if (separatorPosition == -1)
                            {
                                birthDateString = ssn.Substring(0, 8);
                                if (!DateTime.TryParseExact(birthDateString, "yyyyMMdd", DateTimeFormatInfo.InvariantInfo, DateTimeStyles.None, out birthDate))
                                    birthDate = DateTime.MinValue;
                                personalNo = ssn.Substring(8);
                            }
                            break;

                        case 13: // YYYYMMDD-XXXX
                            hasCentury = true;
                            if (separatorPosition != -1)
                            {
                                birthDateString = ssn.Substring(0, separatorPosition);

                                // In the 13-character form, a day of 61 to 91 is lowered by 60
                                // before parsing and raised again for display, so "19871175-1234"
                                // parses with day 15 and shows day "75".
                                int iDay = int.Parse(birthDateString.Substring(6,2));
                                if (iDay >= 61 && iDay <= 91)
                                {
                                    isFH = true;
                                    iDay = iDay - 60;
                                    birthDateString = birthDateString.Remove(6, 2);
                                    birthDateString = birthDateString.Insert(6, iDay.ToString().PadLeft(2, '0')); 
                                }

                                if (!DateTime.TryParseExact(birthDateString, "yyyyMMdd", DateTimeFormatInfo.InvariantInfo, DateTimeStyles.None, out birthDate))
                                    birthDate = DateTime.MinValue;
                                personalNo = ssn.Substring(separatorPosition + 1);
                            }
                            break;

                        default:
                            birthDate = DateTime.MinValue;
                            personalNo = "";
                            break;
                    }
                }
                catch (Exception exc)
                {
                    Trace.WriteLine("Exception: " + exc.Message);
                    birthDate = DateTime.MinValue;
                    personalNo = "";
                }

                if (birthDate != DateTime.MinValue)
                {
                    // The century comes from the parsed date only for the 12- and 13-character
                    // forms. The shorter forms leave the century box blank, and their two-digit
                    // year is placed by the invariant calendar's two-digit-year rule.
                    string century = hasCentury ? birthDate.Year.ToString().Substring(0, 2) : "";
                    string year = birthDate.Year.ToString().Substring(2, 2);
                    string month = birthDate.Month.ToString("00");
                    string day = birthDate.Day.ToString("00");

                    if (isFH)
                        day = (int.Parse(day) + 60).ToString().PadLeft(2, '0');


                    txtSSNCentury.Text = century;
                    txtSSNYear.Text = year;
                    txtSSNMonth.Text = month;
                    txtSSNDay.Text = day;
                    txtSSNNo.Text = personalNo;
                    if (personalNo != "")
                    {
                        mtxtSSN.Text = day + month + year + "-" + personalNo;
                    }
                    else
                    {
                        mtxtSSN.Text = day + month + year;
                    }
                }
                else
                {
                    txtSSNCentury.Text = "";
                    txtSSNYear.Text = "";
                    txtSSNMonth.Text = "";
                    txtSSNDay.Text = "";
                    txtSSNNo.Text = "";
                    mtxtSSN.Text = "";
                }
            }
            else
            {
                txtSSNCentury.Text = "";
                txtSSNYear.Text = "";
                txtSSNMonth.Text = "";
                txtSSNDay.Text = "";
                txtSSNNo.Text = "";
                mtxtSSN.Text = "";                              
            }
        }

        private void mtxtSSN_MaskInputRejected(object sender, MaskInputRejectedEventArgs e)
        {

        }

        public string getDisplayedSSN()
        {
            return GetDisplayedSSN();
        }

        /// <summary>
        /// Formats by FormatCulture regardless of SSNFormat. Sweden, GetFromBuild and Finland
        /// return txtSSNText as typed. Norway and Iceland build day, month, two-digit year, a dash
        /// and the number from the five boxes. Any other culture also returns txtSSNText.
        /// </summary>
        public string GetDisplayedSSN()
        {
            string ssn = "";
        
            try
            {
                switch (FormatCulture)
                {
                    case SSNFormatCulture.GetFromBuild:
                    case SSNFormatCulture.Sweden:
                        ssn = GetDisplayedSSNSE();
                        break;
                    case SSNFormatCulture.Norway:
                        ssn = GetDisplayedSSNNO();
                        break;
                    case SSNFormatCulture.Iceland:
                        ssn = GetDisplayedSSNIS();
                        break;
                    case SSNFormatCulture.Finland:
                        ssn = GetDisplayedSSNFI();
                        break;
                    default:
                        ssn = GetTextDefault();
                        break;
                }
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }

            return ssn;
        }

        /// <summary>
        /// Day, month and two-digit year without separators, then a dash and the number, e.g.
        /// "051187-12345". The date appears only when all three parts are filled.
        /// </summary>
        private string GetDisplayedSSNNO()
        {
            string ssn = "";
            if (txtSSNYear.Text != "" && txtSSNMonth.Text != "" && txtSSNDay.Text != "")
            {
                ssn = ssn + txtSSNDay.Text;
                ssn = ssn + txtSSNMonth.Text;
                ssn = ssn + txtSSNYear.Text;
            }
            if (txtSSNNo.Text.Length != 0)
            {
                ssn = ssn + "-";
                ssn = ssn + txtSSNNo.Text;
            }
            return ssn;
        }

        private string GetDisplayedSSNSE()
        {
            return GetTextDefault();
        }

        /// <summary>
        /// Same format as GetDisplayedSSNNO, read from the five boxes even when the Iceland layout
        /// shows only the masked box.
        /// </summary>
        private string GetDisplayedSSNIS()
        {
            string ssn = "";
            if (txtSSNYear.Text != "" && txtSSNMonth.Text != "" && txtSSNDay.Text != "")
            {
                ssn = ssn + txtSSNDay.Text;
                ssn = ssn + txtSSNMonth.Text;
                ssn = ssn + txtSSNYear.Text;
            }
            if (txtSSNNo.Text.Length != 0)
            {
                ssn = ssn + "-";
                ssn = ssn + txtSSNNo.Text;
            }
            return ssn;
        }

        private string GetDisplayedSSNFI()
        {
            return GetTextDefault();
        }

        public bool DNumberChecked
        {
            get { return _dNumberChecked; }
            set { _dNumberChecked = value; }
        }

        public bool HNumberChecked
        {
            get { return _hNumberChecked; }
            set { _hNumberChecked = value; }
        }

        public bool FHNumberChecked
        {
            get { return _fHNumberChecked; }
            set { _fHNumberChecked = value; }
        }

        public bool SamordNumberChecked
        {
            get { return _samordNumberChecked; }
            set { _samordNumberChecked = value; }
        }
                
        #endregion

        /// <summary>
        /// Designer layout: the five date boxes sit in panelSSN, which starts hidden, next to
        /// txtSSNText and mtxtSSN with the mask "000000-0000". Every date box and mtxtSSN send
        /// Enter to SSN_Focus and TextChanged to their own handler. Only year, month and day get
        /// DateTextBox_Leave, and txtSSNText has no handlers. SetWindowsTabOrder replaces the
        /// TabIndex values set here, and the control's own Leave goes to Control_Leave.
        /// </summary>
        private void InitializeComponent()
        {
            this.panelSSN = new OPUS.UI.General.OpusPanel();
            this.txtSSNNo = new OPUS.UI.General.OpusTextBox();
            this.txtSSNYear = new OPUS.UI.General.OpusTextBox();
            this.txtSSNMonth = new OPUS.UI.General.OpusTextBox();
            this.txtSSNCentury = new OPUS.UI.General.OpusTextBox();
            this.txtSSNDay = new OPUS.UI.General.OpusTextBox();
            this.txtSSNText = new OPUS.UI.General.OpusTextBox();
            this.mtxtSSN = new System.Windows.Forms.MaskedTextBox();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.panelSSN.SuspendLayout();
            this.SuspendLayout();
            // 
            // panelSSN
            // 
            this.panelSSN.BackColor = System.Drawing.SystemColors.Window;
            this.panelSSN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.panelSSN.Controls.Add(this.txtSSNNo);
            this.panelSSN.Controls.Add(this.txtSSNYear);
            this.panelSSN.Controls.Add(this.txtSSNMonth);
            this.panelSSN.Controls.Add(this.txtSSNCentury);
            this.panelSSN.Controls.Add(this.txtSSNDay);
            this.panelSSN.Location = new System.Drawing.Point(0, 0);
            this.panelSSN.Name = "panelSSN";
            this.panelSSN.Size = new System.Drawing.Size(120, 20);
            this.panelSSN.TabIndex = 9;
            this.panelSSN.Visible = false;
            // 
            // txtSSNNo
            // 
            this.errorProvider.SetAllowEmpty(this.txtSSNNo, true);
            this.errorProvider.SetFieldType(this.txtSSNNo, OPUS.UI.General.FieldType.TextBox);
            this.txtSSNNo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtSSNNo.Location = new System.Drawing.Point(72, -2);
            this.errorProvider.SetMaxSize(this.txtSSNNo, 0);
            this.errorProvider.SetMinSize(this.txtSSNNo, 0);
            this.txtSSNNo.Name = "txtSSNNo";
            this.txtSSNNo.Size = new System.Drawing.Size(44, 20);
            this.txtSSNNo.TabIndex = 4;
            this.txtSSNNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            this.txtSSNNo.Enter += new System.EventHandler(this.SSN_Focus);
            this.txtSSNNo.TextChanged += new System.EventHandler(this.txtSSNNo_TextChanged);
            // 
            // txtSSNYear
            // 
            this.errorProvider.SetAllowEmpty(this.txtSSNYear, true);
            this.txtSSNYear.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.errorProvider.SetFieldType(this.txtSSNYear, OPUS.UI.General.FieldType.TextBox);
            this.txtSSNYear.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtSSNYear.Location = new System.Drawing.Point(57, 1);
            this.txtSSNYear.MaxLength = 2;
            this.errorProvider.SetMaxSize(this.txtSSNYear, 0);
            this.errorProvider.SetMinSize(this.txtSSNYear, 0);
            this.txtSSNYear.Name = "txtSSNYear";
            this.txtSSNYear.Size = new System.Drawing.Size(15, 13);
            this.txtSSNYear.TabIndex = 1;
            this.txtSSNYear.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            this.txtSSNYear.Enter += new System.EventHandler(this.SSN_Focus);
            this.txtSSNYear.Leave += new System.EventHandler(this.DateTextBox_Leave);
            this.txtSSNYear.TextChanged += new System.EventHandler(this.txtSSNYear_TextChanged);
            // 
            // txtSSNMonth
            // 
            this.errorProvider.SetAllowEmpty(this.txtSSNMonth, true);
            this.errorProvider.SetFieldType(this.txtSSNMonth, OPUS.UI.General.FieldType.TextBox);
            this.txtSSNMonth.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtSSNMonth.Location = new System.Drawing.Point(21, -2);
            this.txtSSNMonth.MaxLength = 2;
            this.errorProvider.SetMaxSize(this.txtSSNMonth, 0);
            this.errorProvider.SetMinSize(this.txtSSNMonth, 0);
            this.txtSSNMonth.Name = "txtSSNMonth";
            this.txtSSNMonth.Size = new System.Drawing.Size(22, 20);
            this.txtSSNMonth.TabIndex = 2;
            this.txtSSNMonth.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            this.txtSSNMonth.Enter += new System.EventHandler(this.SSN_Focus);
            this.txtSSNMonth.Leave += new System.EventHandler(this.DateTextBox_Leave);
            this.txtSSNMonth.TextChanged += new System.EventHandler(this.txtSSNMonth_TextChanged);
            // 
            // txtSSNCentury
            // 
            this.errorProvider.SetAllowEmpty(this.txtSSNCentury, true);
            this.txtSSNCentury.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.errorProvider.SetFieldType(this.txtSSNCentury, OPUS.UI.General.FieldType.TextBox);
            this.txtSSNCentury.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtSSNCentury.Location = new System.Drawing.Point(42, 1);
            this.txtSSNCentury.MaxLength = 2;
            this.errorProvider.SetMaxSize(this.txtSSNCentury, 0);
            this.errorProvider.SetMinSize(this.txtSSNCentury, 0);
            this.txtSSNCentury.Name = "txtSSNCentury";
            this.txtSSNCentury.Size = new System.Drawing.Size(15, 13);
            this.txtSSNCentury.TabIndex = 0;
            this.txtSSNCentury.TabStop = false;
            this.txtSSNCentury.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            this.txtSSNCentury.Enter += new System.EventHandler(this.SSN_Focus);
            this.txtSSNCentury.TextChanged += new System.EventHandler(this.txtSSNCentury_TextChanged);
            // 
            // txtSSNDay
            // 
            this.errorProvider.SetAllowEmpty(this.txtSSNDay, true);
            this.errorProvider.SetFieldType(this.txtSSNDay, OPUS.UI.General.FieldType.TextBox);
            this.txtSSNDay.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtSSNDay.Location = new System.Drawing.Point(0, -2);
            this.txtSSNDay.MaxLength = 2;
            this.errorProvider.SetMaxSize(this.txtSSNDay, 0);
            this.errorProvider.SetMinSize(this.txtSSNDay, 0);
            this.txtSSNDay.Name = "txtSSNDay";
            this.txtSSNDay.Size = new System.Drawing.Size(22, 20);
            this.txtSSNDay.TabIndex = 3;
            this.txtSSNDay.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            this.txtSSNDay.Enter += new System.EventHandler(this.SSN_Focus);
            this.txtSSNDay.Leave += new System.EventHandler(this.DateTextBox_Leave);
            this.txtSSNDay.TextChanged += new System.EventHandler(this.txtSSNDay_TextChanged);
            // 
            // txtSSNText
            // 
            this.errorProvider.SetAllowEmpty(this.txtSSNText, true);
            this.errorProvider.SetFieldType(this.txtSSNText, OPUS.UI.General.FieldType.TextBox);
            this.txtSSNText.Location = new System.Drawing.Point(0, 0);
            this.errorProvider.SetMaxSize(this.txtSSNText, 0);
            this.errorProvider.SetMinSize(this.txtSSNText, 0);
            this.txtSSNText.Name = "txtSSNText";
            this.txtSSNText.Size = new System.Drawing.Size(112, 20);
            this.txtSSNText.TabIndex = 10;
            // 
            // mtxtSSN
            // 
            this.mtxtSSN.Location = new System.Drawing.Point(0, 0);
            this.mtxtSSN.Mask = "000000-0000";
            this.mtxtSSN.Name = "mtxtSSN";
            this.mtxtSSN.Size = new System.Drawing.Size(118, 20);
            this.mtxtSSN.TabIndex = 11;
            this.mtxtSSN.MaskInputRejected += new System.Windows.Forms.MaskInputRejectedEventHandler(this.mtxtSSN_MaskInputRejected);
            this.mtxtSSN.Enter += new System.EventHandler(this.SSN_Focus);
            this.mtxtSSN.TextChanged += new System.EventHandler(this.mtxtSSN_TextChanged);
            // 
            // OpusSSN
            // 
            this.Controls.Add(this.panelSSN);
            this.Controls.Add(this.mtxtSSN);
            this.Controls.Add(this.txtSSNText);
            this.Name = "OpusSSN";
            this.Size = new System.Drawing.Size(120, 21);
            this.Load += new System.EventHandler(this.OpusSSN_Load);
            this.Leave += new System.EventHandler(this.Control_Leave);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.panelSSN.ResumeLayout(false);
            this.panelSSN.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        private void OpusSSN_Load(object sender, EventArgs e)
        {

        }
    }
}
