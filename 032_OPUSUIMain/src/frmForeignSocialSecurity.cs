/*
 * Runs the dialog that lists a patient's foreign social security documents and edits the selected
 * one, acting as both view and prompt for ForeignSocialSecurityPresenter, which makes the
 * decisions. User events from the grid, the buttons, the combos and the inputs are forwarded to
 * the presenter, and the presenter calls back through the Show and Confirm methods to refill the
 * grid, the details table, the footer and the buttons. The _loading flag is shared state: a
 * programmatic fill sets it so that the change events it raises are not sent back to the
 * presenter. The constructor must run Translate before anything indexes the field rows, and OnLoad
 * sizes the details box from every possible field state before the presenter loads.
 */
namespace OPUS.UI.Main
{
    using System;
    using System.Collections.Generic;
    using System.Drawing;
    using System.Linq;
    using System.Windows.Forms;
    using OPUS.BusinessLogic.DA.ADO;
    using OPUS.BusinessLogic.Enums;
    using OPUS.BusinessLogic.Helpers;
    using OPUS.BusinessLogic.Presenters;
    using OPUS.Global;
    using OPUS.UI.General;
    using OPUS.UI.Main.EeaDocument;
    
    /// <summary>
    /// The foreign social security modal dialog of a patient. This form
    /// handles the events and does the GUI job; the business logic is in the
    /// presenter. Part of the user interface layer.
    /// </summary>
    public partial class frmForeignSocialSecurity : frmBase, IForeignSocialSecurityView, IForeignSocialSecurityPrompt
    {
        // The date display format, used everywhere in the dialog.
        private const string DateFormat = "dd.MM.yyyy";
        
        // The patient ID status, handed over by a constructor parameter.
        private readonly EeaIdStatus _idStatus;
        
        // The presenter
        private readonly ForeignSocialSecurityPresenter _presenter;
        
        // Are we programmatically setting values at the moment?
        private bool _loading;
        
        // The nation and document type rows of the field table (used for
        // enabling the inputs).
        private FieldRow _nationRow;
        private FieldRow _documentTypeRow;
        
        // The rows containing a single textbox or date picker, in the order
        // of the field enumeration.
        private List<FieldRow> _documentFieldRows;
        
        /// <summary>
        /// Select box item which knows its code.
        /// </summary>
        private sealed class CodeItem
        {
            public CodeItem(string code, string text)
            {
                Code = code;
                Text = text;
            }
            
            public string Code { get; private set; }

            public string Text { get; private set; }

            /// <summary>
            /// The ComboBox displays an item through ToString, so the list shows Text, while
            /// NationCode and DocumentTypeCode read Code back from the selected item.
            /// </summary>
            public override string ToString()
            {
                return Text;
            }
        }

        /// <summary>
        /// One row of the field table (caption label, input, hint).
        /// </summary>
        private sealed class FieldRow
        {
            public CaptionLabel Caption;
            public Control Input;
            /// <summary>
            /// Hint is null for the nation and document type rows; each entry of _documentFieldRows
            /// has one, and ShowFields relies on that.
            /// </summary>
            public Label Hint;
        }

        /// <summary>
        /// Caption of an input with an optional required mark. The asterisk
        /// is painted in red.
        /// </summary>
        private sealed class CaptionLabel : Label
        {
            /// <summary>
            /// NoPadding makes MeasureText return the bare text width, so the caption, the asterisk
            /// and the colon painted by DrawPart sit flush against each other.
            /// </summary>
            private const TextFormatFlags Flags = TextFormatFlags.SingleLine |
                TextFormatFlags.VerticalCenter | TextFormatFlags.NoPadding;
            
            private readonly string _caption;
            
            private bool _required;

            public CaptionLabel(string caption)
            {
                _caption = caption;
                AutoSize = true;
                BackColor = Color.Transparent;
                UpdateText();
            }

            public bool Required
            {
                get
                {
                    return _required;
                }
                set
                {
                    _required = value;
                    UpdateText();
                    Invalidate();
                }
            }

            private void UpdateText()
            {
                // Text still holds the whole string including the asterisk, so AutoSize measures
                // the full caption even though the visible drawing comes from OnPaint.
                Text = _caption + (_required ? "*" : "") + ":";
            }
            
            /// <summary>
            /// base.OnPaint is not called, so Label never draws Text itself; the three parts are
            /// drawn one after another, each starting where the previous one ended. A disabled
            /// caption is grayed, but the asterisk stays red.
            /// </summary>
            protected override void OnPaint(PaintEventArgs e)
            {
                Color foreColor = Enabled ? ForeColor : SystemColors.GrayText;
                int x = DrawPart(e.Graphics, _caption, 0, foreColor);
                if (_required) x = DrawPart(e.Graphics, "*", x, Color.Red);
                DrawPart(e.Graphics, ":", x, foreColor);
            }

            /// <summary>
            /// Draws text starting at x and returns the x where the next part begins. Example: a
            /// caption 40 pixels wide followed by a 6-pixel asterisk puts the colon at x 46.
            /// </summary>
            private int DrawPart(Graphics graphics, string text, int x, Color color)
            {
                var rectangle = new Rectangle(x, 0, ClientSize.Width - x, ClientSize.Height);
                TextRenderer.DrawText(graphics, text, Font, rectangle, color, Flags);
                return x + TextRenderer.MeasureText(graphics, text, Font, rectangle.Size, Flags).Width;
            }
        }

        /// <summary>
        /// A new modal is created for each patient.
        /// </summary>
        public frmForeignSocialSecurity(
            int actorID, string patientName, EeaIdStatus idStatus)
        {
            // InitializeComponent must come first. Translate adds captions into tlpFields at the
            // rows of the inputs that InitializeComponent creates, and it fills
            // _documentFieldRows, which the loop below walks.
            InitializeComponent();
            _idStatus = idStatus;
            Translate(patientName);
            FillNations();

            // Limit the date pickers to the range the database accepts and
            // hook the change handlers of the document field inputs.
            var opusGlobal = OpusGlobal.Instance();
            // Each date picker gets the 1900-01-01 to 2079-06-06 bounds and a ValueChanged hook,
            // and each of the four textboxes gets a TextChanged hook. Both kinds route to
            // Input_Changed.
            foreach (FieldRow fieldRow in _documentFieldRows)
            {
                var datePicker = fieldRow.Input as DateTimePicker;
                if (datePicker != null)
                {
                    datePicker.MinDate = new DateTime(1900, 1, 1);
                    datePicker.MaxDate = new DateTime(2079, 6, 6);
                    datePicker.ValueChanged += Input_Changed;
                }
                else
                {
                    fieldRow.Input.TextChanged += Input_Changed;
                }
            }

            // The presenter is built last, after every handler is hooked. It receives this form
            // twice, as view and as prompt, together with today's date and the active user's ID
            // and full name.
            _presenter = new ForeignSocialSecurityPresenter(this, this,
                new NoPatientEeaDocumentAccessor(), new EeaDocumentAuditLog(),
                actorID, idStatus, DateTime.Today, opusGlobal.ActiveUser.UserID,
                opusGlobal.ActiveUser.FullName);
        }

        protected override void OnLoad(EventArgs e)
        {
            base.OnLoad(e);
            // FixDetailsHeight needs the _presenter that the constructor created, because it asks
            // for the possible field states. It runs before Load so the dialog is sized once. If
            // loading fails, the error is reported and the dialog closes instead of showing a
            // half-filled form.
            FixDetailsHeight();
            try
            {
                _presenter.Load();
            }
            catch (Exception ex)
            {
                HandleError(ex);
                Close();
            }
        }

        // Sets the texts from the resources, builds the caption column of the
        // field table and sets the fonts and colors.
        private void Translate(string patientName)
        {
            Text = Properties.Resources.frmPatient_Eea_Button + " - " + patientName;
            lblIdStatus.Text = Properties.Resources.frmForeignSocialSecurity_IdStatus + " " +
                EeaMessages.ForIdStatus(_idStatus);
            lblDocuments.Text = Properties.Resources.frmForeignSocialSecurity_Documents;
            lblDocuments.Font = new Font(lblDocuments.Font, FontStyle.Bold);
            // The group box's regular font is captured before the box turns bold, then set
            // explicitly on the table and on the placeholder, which would otherwise inherit the
            // bold font from their parent.
            Font font = grpDetails.Font; // the small label font
            grpDetails.Font = new Font(font, FontStyle.Bold);
            tlpFields.Font = font;
            lblNoSelection.Font = font;
            cmdNewDocument.Text = Properties.Resources.frmForeignSocialSecurity_NewDocument;
            cmdSetCurrent.Text = Properties.Resources.frmForeignSocialSecurity_SetCurrent;
            cmdCloseDocument.Text = Properties.Resources.frmForeignSocialSecurity_CloseDocument;
            cmdDeleteDocument.Text = Properties.Resources.frmForeignSocialSecurity_Delete;
            colDocument.HeaderText = Properties.Resources.frmForeignSocialSecurity_Document;
            colNation.HeaderText = Properties.Resources.frmForeignSocialSecurity_Country;
            colValidFrom.HeaderText = EeaMessages.ForField(EeaField.ValidFrom);
            colValidTo.HeaderText = EeaMessages.ForField(EeaField.ValidTo);
            colStatus.HeaderText = Properties.Resources.frmForeignSocialSecurity_Status;
            lblEmpty.Text = Properties.Resources.frmForeignSocialSecurity_Empty;
            lblNoSelection.Text = Properties.Resources.frmForeignSocialSecurity_NoSelection;

            // AddFieldRow finds each caption's table row from its input, so these calls depend on
            // the layout built by InitializeComponent. The nation and document type captions
            // always show the required asterisk.
            _nationRow = AddFieldRow(Properties.Resources.frmForeignSocialSecurity_Nation,
                cboNation, null);
            _documentTypeRow = AddFieldRow(Properties.Resources.frmForeignSocialSecurity_DocumentType,
                cboDocumentType, null);
            _nationRow.Caption.Required = true;
            _documentTypeRow.Caption.Required = true;
            // ShowFields turns each EeaField value into a position in this list, so the entries
            // must stay in the enumeration's order.
            _documentFieldRows = new List<FieldRow>
            {
                AddFieldRow(EeaMessages.ForField(EeaField.EeaId), txtEeaId, lblEeaIdHint),
                AddFieldRow(EeaMessages.ForField(EeaField.EeaCardId), txtEeaCardId, lblEeaCardIdHint),
                AddFieldRow(EeaMessages.ForField(EeaField.InstitutionName), txtInstitutionName, lblInstitutionNameHint),
                AddFieldRow(EeaMessages.ForField(EeaField.InstitutionNo), txtInstitutionNo, lblInstitutionNoHint),
                AddFieldRow(EeaMessages.ForField(EeaField.ValidFrom), dtpValidFrom, lblValidFromHint),
                AddFieldRow(EeaMessages.ForField(EeaField.ValidTo), dtpValidTo, lblValidToHint),
                AddFieldRow(EeaMessages.ForField(EeaField.IssueDate), dtpIssueDate, lblIssueDateHint),
            };

            // Category badge: a symbol font for the info mark.
            lblCategory.Font = new Font("Segoe UI Symbol", lblCategory.Font.Size);

            // Info message colors.
            lblInfo.BackColor = Color.FromArgb(217, 234, 247);
            lblInfo.ForeColor = Color.FromArgb(26, 79, 128);
            cmdSave.Text = Properties.Resources.frmForeignSocialSecurity_Save;
            cmdClose.Text = General.Properties.Resources.cmdClose_Text;
            lblStatus.Font = new Font(lblStatus.Font, FontStyle.Bold);
        }

        /// <summary>
        /// Places a right-anchored caption in column 0 of the input's row and makes the hint italic
        /// if there is one. The input must already be inside tlpFields, because GetRow supplies the
        /// row.
        /// </summary>
        private FieldRow AddFieldRow(string captionText, Control input, Label hint)
        {
            var caption = new CaptionLabel(captionText) { Anchor = AnchorStyles.Right };
            tlpFields.Controls.Add(caption, 0, tlpFields.GetRow(input));
            if (hint != null)
            {
                hint.Font = new Font(hint.Font, FontStyle.Italic);
            }
            return new FieldRow { Caption = caption, Input = input, Hint = hint };
        }

        private static string GetNationText(string code)
        {
            InsuringNation nation = EeaCodeSets.GetNation(code);
            // An unknown code falls back to the bare code, so a document whose nation is missing
            // from the code set still shows something in the grid.
            return nation != null ? nation.Code + " - " + nation.Name : code;
        }

        private void FillNations()
        {
            // Set during the fill so that any SelectedIndexChanged raised by the combo is ignored.
            _loading = true;
            cboNation.Items.Clear();
            foreach (InsuringNation nation in EeaCodeSets.Nations)
            {
                cboNation.Items.Add(new CodeItem(nation.Code, GetNationText(nation.Code)));
            }
            _loading = false;
        }

        // --- IForeignSocialSecurityView ---

        public string NationCode
        {
            // Null when nothing is selected, for example after SelectNation found no matching
            // code.
            get { return cboNation.SelectedItem != null ? ((CodeItem)cboNation.SelectedItem).Code : null; }
        }

        public string DocumentTypeCode
        {
            get { return cboDocumentType.SelectedItem != null ? ((CodeItem)cboDocumentType.SelectedItem).Code : null; }
        }

        public string EeaId { get { return txtEeaId.Text; } }

        public string EeaCardId { get { return txtEeaCardId.Text; } }

        public string InstitutionName { get { return txtInstitutionName.Text; } }

        public string InstitutionNo { get { return txtInstitutionNo.Text; } }

        public DateTime? ValidFrom { get { return (DateTime?)dtpValidFrom.Value; } }

        public DateTime? ValidTo { get { return (DateTime?)dtpValidTo.Value; } }

        public DateTime? IssueDate { get { return (DateTime?)dtpIssueDate.Value; } }
        
        public void ShowLastChanged(DateTime? lastChanged)
        {
            // Without a date the label shows only the caption, with no date after it.
            lblControlDate.Text = Properties.Resources.frmForeignSocialSecurity_ControlDate + 
                (lastChanged.HasValue ? " " + lastChanged.Value.ToString(DateFormat) : "");
        }

        public void ShowDocuments(IList<EeaDocumentRow> rows, int? selectedKey)
        {
            // Clearing, adding and selecting rows all raise SelectionChanged. With _loading set,
            // those events stop in the handler, and the finally block clears the flag even if
            // adding a row fails.
            _loading = true;
            try
            {
                gridDocuments.Rows.Clear();
                foreach (EeaDocumentRow row in rows)
                {
                    // Cell values follow the column order: current mark, document type, nation,
                    // valid from, valid to, status. A missing date or status becomes an empty
                    // cell.
                    int index = gridDocuments.Rows.Add(
                        row.IsCurrent ? "★" : "",
                        EeaMessages.ForDocumentType(row.DocumentTypeCode),
                        GetNationText(row.NationCode),
                        row.ValidFrom.HasValue ? row.ValidFrom.Value.ToString(DateFormat) : "",
                        row.ValidTo.HasValue ? row.ValidTo.Value.ToString(DateFormat) : "",
                        row.Status.HasValue ? EeaMessages.ForStatus(row.Status.Value) : "");
                    DataGridViewRow gridRow = gridDocuments.Rows[index];
                    // Tag holds the document key, which gridDocuments_SelectionChanged and the
                    // selection lookup below read back.
                    gridRow.Tag = row.Key;
                    if (row.IsClosed) gridRow.DefaultCellStyle.ForeColor = SystemColors.GrayText;
                }
                // No row stays selected unless selectedKey matches one in the lookup below.
                gridDocuments.ClearSelection();
                bool empty = rows.Count == 0;
                lblEmpty.Visible = empty;
                // Brought to the front so the empty message covers the part of the grid it
                // overlaps.
                lblEmpty.BringToFront();

                // The New document button is bold when there are no documents.
                cmdNewDocument.Font = new Font(cmdNewDocument.Font,
                    empty ? FontStyle.Bold : FontStyle.Regular);

                // A null selectedKey matches no row, so nothing is selected. Setting CurrentCell
                // also makes the selected document the grid's current row.
                DataGridViewRow selected = gridDocuments.Rows.Cast<DataGridViewRow>()
                    .FirstOrDefault(r => (int)r.Tag == selectedKey);
                if (selected != null)
                {
                    selected.Selected = true;
                    gridDocuments.CurrentCell = selected.Cells[colDocument.Index];
                }
            }
            finally
            {
                _loading = false;
            }
        }

        private void gridDocuments_SelectionChanged(object sender, EventArgs e)
        {
            // Ignored while ShowDocuments refills the grid. With MultiSelect off, at most one row
            // is selected; its Tag key goes to the presenter, or null when there is none.
            if (_loading) return;
            try
            {
                _presenter.SelectDocument(
                    gridDocuments.SelectedRows.Count > 0
                        ? (int?)gridDocuments.SelectedRows[0].Tag
                        : null);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
        
        private void cmdNewDocument_Click(object sender, EventArgs e)
        {
            try
            {
                _presenter.NewDocument();
                // Focus moves to the nation combo, the first input, after the presenter has shown
                // the new document.
                cboNation.Focus();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void cmdSetCurrent_Click(object sender, EventArgs e)
        {
            // As in every handler here, an exception from the presenter is reported through
            // HandleError and the dialog stays open.
            try { _presenter.SetCurrent(); }
            catch (Exception ex) { HandleError(ex); }
        }

        private void cmdCloseDocument_Click(object sender, EventArgs e)
        {
            try { _presenter.CloseDocument(); }
            catch (Exception ex) { HandleError(ex); }
        }

        private void cmdDeleteDocument_Click(object sender, EventArgs e)
        {
            try { _presenter.DeleteDocument(); }
            catch (Exception ex) { HandleError(ex); }
        }
        
        public void ShowNoSelection()
        {
            // Resets the details area to the placeholder state: the fields, status panel and Save
            // are hidden, and the document buttons are disabled. The set-current caption is
            // restored because ShowDocument may have replaced it.
            tlpFields.Visible = false;
            lblNoSelection.Visible = true;
            pnlStatus.Visible = false;
            grpDetails.Text = Properties.Resources.frmForeignSocialSecurity_Details;
            cmdSetCurrent.Enabled = false;
            cmdSetCurrent.Text = Properties.Resources.frmForeignSocialSecurity_SetCurrent;
            cmdCloseDocument.Enabled = false;
            cmdDeleteDocument.Enabled = false;
            cmdSave.Visible = false;
        }

        public void ShowDocument(EeaDocumentDetails details)
        {
            // Filling the inputs raises their change events; _loading keeps those events from
            // reaching the presenter as if they were user edits.
            _loading = true;
            try
            {
                OPUS.BusinessLogic.Entities.EeaDocument document = details.Document;
                bool readOnly = details.ReadOnly;

                tlpFields.Visible = true;
                lblNoSelection.Visible = false;
                pnlStatus.Visible = true;
                grpDetails.Text = Properties.Resources.frmForeignSocialSecurity_Details +
                    (readOnly ? " " + Properties.Resources.frmForeignSocialSecurity_ReadOnly : "");
                cmdSetCurrent.Enabled = details.CanSetCurrent;
                // For the current document the button shows the is-current caption; whether it is
                // enabled comes separately from CanSetCurrent.
                cmdSetCurrent.Text = details.IsCurrent
                    ? Properties.Resources.frmForeignSocialSecurity_IsCurrent
                    : Properties.Resources.frmForeignSocialSecurity_SetCurrent;
                cmdCloseDocument.Enabled = details.CanClose;

                // Deleting is always allowed.
                cmdDeleteDocument.Enabled = true;
                cmdSave.Visible = !readOnly;

                // The document type combo is not set here; ShowDocumentTypes sets it.
                SelectNation(document.NationCode);
                txtEeaId.Text = document.EeaId;
                txtEeaCardId.Text = document.EeaCardId;
                txtInstitutionName.Text = document.InstitutionName;
                txtInstitutionNo.Text = document.InstitutionNo;
                dtpValidFrom.Value = document.ValidFrom;
                dtpValidTo.Value = document.ValidTo;
                dtpIssueDate.Value = document.IssueDate;

                // A read-only document has its inputs disabled.
                _nationRow.Input.Enabled = !readOnly;
                _documentTypeRow.Input.Enabled = !readOnly;
                foreach (FieldRow fieldRow in _documentFieldRows)
                {
                    fieldRow.Input.Enabled = !readOnly;
                }

                // The resource is used as a format string, with the registering user's name as
                // argument 0 and the registration date in dd.MM.yyyy as argument 1.
                lblRegistered.Text = string.Format(
                    Properties.Resources.frmForeignSocialSecurity_Registered,
                    document.RegisteredByName, document.RegisteredDate.ToString(DateFormat));
            }
            finally
            {
                _loading = false;
            }
        }

        // Selects the nation item with the given code, or none.
        private void SelectNation(string code)
        {
            // Clearing first means an unknown or null code leaves no item selected; otherwise the
            // first matching item is selected.
            cboNation.SelectedIndex = -1;
            for (int i = 0; i < cboNation.Items.Count; i++)
            {
                if (((CodeItem)cboNation.Items[i]).Code == code)
                {
                    cboNation.SelectedIndex = i;
                    return;
                }
            }
        }

        public void ShowDocumentTypes(IList<string> documentTypes, string selected)
        {
            // The previous flag is restored rather than cleared, so a call made while another fill
            // has _loading set does not end that fill's suppression.
            bool wasLoading = _loading;
            _loading = true;
            cboDocumentType.Items.Clear();
            foreach (string documentType in documentTypes)
            {
                cboDocumentType.Items.Add(new CodeItem(documentType,
                    EeaMessages.ForDocumentType(documentType)));
            }
            // IndexOf returns -1 for a type that is not in the list, which, like null, leaves the
            // combo empty.
            cboDocumentType.SelectedIndex = selected == null ? -1 : documentTypes.IndexOf(selected);
            _loading = wasLoading;
        }

        public void ShowFields(EeaFieldStates fields)
        {
            ShowCategoryBadge(fields.NationCategory);
            lblInfo.Text = EeaMessages.ForInfo(fields.InfoMessage);
            // Layout is suspended while rows are shown or hidden and is performed once at the end.
            tlpFields.SuspendLayout();
            // The info box is shown only when the message is not None.
            lblInfo.Visible = fields.InfoMessage != EeaInfoMessage.None;
            foreach (EeaFieldState state in fields.Fields)
            {
                // The enum value is used as the list position. For example, a state for the field
                // whose value is 4 reaches the valid-from row. Caption, input and hint are hidden
                // together, and the hint also stays hidden when its text is empty.
                FieldRow row = _documentFieldRows[(int)state.Field];
                row.Hint.Text = EeaMessages.ForHint(state);
                row.Caption.Required = state.Required;
                row.Caption.Visible = state.Shown;
                row.Input.Visible = state.Shown;
                row.Hint.Visible = state.Shown && row.Hint.Text.Length > 0;
            }
            tlpFields.ResumeLayout(true);
        }
        
        private void ShowCategoryBadge(InsuringNationCategory? category)
        {
            // With no category the badge is hidden, and its last colors, text and tooltip are left
            // as they were.
            lblCategory.Visible = category.HasValue;
            if (!category.HasValue) return;
            switch (category.Value)
            {
                // Eea and EuropeanCountry share one palette. Switzerland uses the same background
                // and text colors as lblInfo. Every other category takes the default palette.
                case InsuringNationCategory.Eea:
                    lblCategory.BackColor = Color.FromArgb(223, 240, 216); lblCategory.BorderColor = Color.FromArgb( 92, 184,  92); lblCategory.ForeColor = Color.FromArgb( 45, 106,  45); break;
                case InsuringNationCategory.EuropeanCountry:
                    lblCategory.BackColor = Color.FromArgb(223, 240, 216); lblCategory.BorderColor = Color.FromArgb( 92, 184,  92); lblCategory.ForeColor = Color.FromArgb( 45, 106,  45); break;
                case InsuringNationCategory.Switzerland:
                    lblCategory.BackColor = Color.FromArgb(217, 234, 247); lblCategory.BorderColor = Color.FromArgb( 58, 126, 191); lblCategory.ForeColor = Color.FromArgb( 26,  79, 128); break;
                default:
                    lblCategory.BackColor = Color.FromArgb(255, 243, 205); lblCategory.BorderColor = Color.FromArgb(240, 173,  78); lblCategory.ForeColor = Color.FromArgb(122,  80,   0); break;
            }
            lblCategory.Text = EeaMessages.ForCategory(category.Value) + " ⓘ";
            toolTip.SetToolTip(lblCategory, EeaMessages.ForCategoryTooltip(category.Value));
            // Repaints the badge so the new border color shows.
            lblCategory.Invalidate();
        }

        /// <summary>
        /// The visible fields depend on the selected pair, but the dialog must
        /// not jump when the selection changes. The maximum of the preferred
        /// height of the table, over all the field states the presenter may
        /// display, is used.
        /// </summary>
        private void FixDetailsHeight()
        {
            // Each ShowFields call changes which rows are visible, so the table's preferred height
            // is read after each one. Example: with the table at top 19 and a tallest state of 250
            // pixels, the box becomes 277 high, and the 120 floor applies when the states give
            // nothing taller. The status panel and the client height follow the box, so the
            // bottom-anchored buttons move with them.
            int height = 0;
            foreach (EeaFieldStates states in _presenter.GetPossibleFieldStates())
            {
                ShowFields(states);
                height = Math.Max(height, tlpFields.PreferredSize.Height);
            }
            grpDetails.Height = Math.Max(120, tlpFields.Top + height + 8);
            pnlStatus.Top = grpDetails.Bottom + 6;
            ClientSize = new Size(ClientSize.Width, pnlStatus.Bottom + 48);
        }

        public void ShowValidFromDefault(DateTime? validFrom)
        {
            // Set without raising the change handling.
            bool wasLoading = _loading;
            _loading = true;
            dtpValidFrom.Value = validFrom;
            // Restoring the old value rather than clearing it keeps the suppression of any
            // enclosing fill in place.
            _loading = wasLoading;
        }

        public void ShowFooter(EeaDocumentFooter footer)
        {
            // The button is widened to fit its own text, keeping its right
            // edge.
            cmdSave.Text = footer.SaveWithWarnings
                ? Properties.Resources.frmForeignSocialSecurity_SaveWithWarnings
                : Properties.Resources.frmForeignSocialSecurity_Save;
            // Example: with the right edge at 589, cmdClose 81 wide and text 100 pixels wide, the
            // width becomes 116 and Left becomes 473. A short text never makes Save narrower than
            // Close.
            int right = cmdSave.Right;
            cmdSave.Width = Math.Max(cmdClose.Width,
                TextRenderer.MeasureText(cmdSave.Text, cmdSave.Font).Width + 16);
            cmdSave.Left = right - cmdSave.Width;

            string text = EeaMessages.ForFooter(footer, DateFormat);
            switch (footer.Status)
            {
                // No status keeps the form's own colors. Checking and Pending share one palette,
                // Closed is gray, and every other status gets the palette also used for the Eea
                // badge.
                case null:                           SetFooter(text, BackColor, ForeColor); break;
                case EeaDocumentStatus.Checking:
                case EeaDocumentStatus.Pending:      SetFooter(text, Color.FromArgb(255, 243, 205), Color.FromArgb(122, 80, 0)); break;
                case EeaDocumentStatus.Closed:       SetFooter(text, Color.FromArgb(235, 235, 235), SystemColors.GrayText); break;
                default:                             SetFooter(text, Color.FromArgb(223, 240, 216), Color.FromArgb(45, 106, 45)); break;
            }
        }

        /// <summary>
        /// Only the panel takes the background color and only the status label takes the text
        /// color, so lblRegistered keeps its own gray.
        /// </summary>
        private void SetFooter(string text, Color backColor, Color foreColor)
        {
            lblStatus.Text = text;
            lblStatus.ForeColor = foreColor;
            pnlStatus.BackColor = backColor;
        }
        
        public void ShowValidationError(EeaValidationError error)
        {
            UserMessage.ShowWarning(this, EeaMessages.ForError(error));
        }

        /// <summary>
        /// The exception is created and never thrown; it only brings HandleError's usual
        /// concurrency message to the user.
        /// </summary>
        public void ShowConflict()
        {
            // Shown by the general error handling of the base form.
            HandleError(new System.Data.DBConcurrencyException());
        }

        public bool ConfirmSetCurrent()
        {
            // Only a Yes answer returns true, and the second button is preselected. ConfirmClose
            // and ConfirmDelete follow the same rule with their own messages.
            return UserMessage.ShowQuestion(this, EeaMessages.ConfirmSetCurrent, MessageBoxDefaultButton.Button2)
                == DialogResult.Yes;
        }

        public bool ConfirmClose()
        {
            return UserMessage.ShowQuestion(this, EeaMessages.ConfirmClose, MessageBoxDefaultButton.Button2)
                == DialogResult.Yes;
        }

        public bool ConfirmDelete()
        {
            return UserMessage.ShowQuestion(this, EeaMessages.ConfirmDelete, MessageBoxDefaultButton.Button2)
                == DialogResult.Yes;
        }

        private void cboNation_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Ignored while a fill is running, such as FillNations at start-up or SelectNation
            // inside ShowDocument.
            if (_loading) return;
            try
            {
                _presenter.NationChanged();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void cboDocumentType_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Also ignored during ShowDocumentTypes, whose Items.Clear and SelectedIndex change
            // raise this event.
            if (_loading) return;
            try
            {
                _presenter.DocumentTypeChanged();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void Input_Changed(object sender, EventArgs e)
        {
            // Shared by the four textboxes and the three date pickers hooked in the constructor;
            // values set under _loading never reach the presenter.
            if (_loading) return;
            try
            {
                _presenter.InputChanged();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
        
        private void cmdSave_Click(object sender, EventArgs e)
        {
            try { _presenter.Save(); }
            catch (Exception ex) { HandleError(ex); }
        }

        /// <summary>
        /// Creates and places the controls. tlpFields has 17 rows in three columns: row 0 holds the
        /// nation and the category badge, row 1 the document type, and row 2 the info box, followed
        /// by an input row and a hint row for each of the seven document fields. Column 0 stays
        /// empty until AddFieldRow adds the captions. cmdClose is also the CancelButton, with
        /// DialogResult Cancel, so Escape closes the dialog.
        /// </summary>
        private void InitializeComponent()
        {
            this.lblIdStatus = new OPUS.UI.General.OpusLabel();
            this.lblControlDate = new OPUS.UI.General.OpusLabel();
            this.lblDocuments = new OPUS.UI.General.OpusLabel();
            this.cmdNewDocument = new OPUS.UI.General.OpusButton();
            this.cmdSetCurrent = new OPUS.UI.General.OpusButton();
            this.cmdCloseDocument = new OPUS.UI.General.OpusButton();
            this.cmdDeleteDocument = new OPUS.UI.General.OpusButton();
            this.gridDocuments = new OPUS.UI.General.OpusDataGridView();
            this.colCurrent = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colDocument = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colNation = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colValidFrom = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colValidTo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colStatus = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.lblEmpty = new OPUS.UI.General.OpusLabel();
            this.grpDetails = new OPUS.UI.General.OpusGroupBox();
            this.tlpFields = new System.Windows.Forms.TableLayoutPanel();
            this.cboNation = new OPUS.UI.General.OpusComboBox();
            this.lblCategory = new OPUS.UI.General.OpusLabel();
            this.cboDocumentType = new OPUS.UI.General.OpusComboBox();
            this.lblInfo = new OPUS.UI.General.OpusLabel();
            this.txtEeaId = new OPUS.UI.General.OpusTextBox();
            this.lblEeaIdHint = new OPUS.UI.General.OpusLabel();
            this.txtEeaCardId = new OPUS.UI.General.OpusTextBox();
            this.lblEeaCardIdHint = new OPUS.UI.General.OpusLabel();
            this.txtInstitutionName = new OPUS.UI.General.OpusTextBox();
            this.lblInstitutionNameHint = new OPUS.UI.General.OpusLabel();
            this.txtInstitutionNo = new OPUS.UI.General.OpusTextBox();
            this.lblInstitutionNoHint = new OPUS.UI.General.OpusLabel();
            // Don't mess about with the data types, we are dealing with date
            // boundaries here. The highest date this control can accept is
            // 06.06.2079.
            this.dtpValidFrom = new OPUS.UI.General.OpusDateTimePickerNullable();
            this.lblValidFromHint = new OPUS.UI.General.OpusLabel();
            this.dtpValidTo = new OPUS.UI.General.OpusDateTimePickerNullable();
            this.lblValidToHint = new OPUS.UI.General.OpusLabel();
            this.dtpIssueDate = new OPUS.UI.General.OpusDateTimePickerNullable();
            this.lblIssueDateHint = new OPUS.UI.General.OpusLabel();
            this.lblNoSelection = new OPUS.UI.General.OpusLabel();
            this.pnlStatus = new OPUS.UI.General.OpusPanel();
            this.lblStatus = new OPUS.UI.General.OpusLabel();
            this.lblRegistered = new OPUS.UI.General.OpusLabel();
            this.cmdSave = new OPUS.UI.General.OpusButton();
            this.cmdClose = new OPUS.UI.General.OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridDocuments)).BeginInit();
            this.grpDetails.SuspendLayout();
            this.tlpFields.SuspendLayout();
            this.pnlStatus.SuspendLayout();
            this.SuspendLayout();
            // lblIdStatus
            this.lblIdStatus.AutoSize = true;
            this.lblIdStatus.Location = new System.Drawing.Point(12, 10);
            this.lblIdStatus.Name = "lblIdStatus";
            this.lblIdStatus.Size = new System.Drawing.Size(55, 13);
            this.lblIdStatus.TabIndex = 0;
            this.lblIdStatus.Text = "ID-status:";
            // lblControlDate
            this.lblControlDate.AutoSize = true;
            this.lblControlDate.Location = new System.Drawing.Point(300, 10);
            this.lblControlDate.Name = "lblControlDate";
            this.lblControlDate.Size = new System.Drawing.Size(70, 13);
            this.lblControlDate.TabIndex = 1;
            this.lblControlDate.Text = "Kontrolldato:";
            // lblDocuments
            this.lblDocuments.AutoSize = true;
            this.lblDocuments.Location = new System.Drawing.Point(12, 42);
            this.lblDocuments.Name = "lblDocuments";
            this.lblDocuments.Size = new System.Drawing.Size(66, 13);
            this.lblDocuments.TabIndex = 2;
            this.lblDocuments.Text = "Dokumenter";
            // cmdNewDocument
            this.cmdNewDocument.BackColor = System.Drawing.Color.Transparent;
            this.cmdNewDocument.DockingControl = null;
            this.cmdNewDocument.Location = new System.Drawing.Point(300, 36);
            this.cmdNewDocument.Name = "cmdNewDocument";
            this.cmdNewDocument.Size = new System.Drawing.Size(100, 23);
            this.cmdNewDocument.TabIndex = 3;
            this.cmdNewDocument.Text = "Nytt dokument";
            this.cmdNewDocument.UseVisualStyleBackColor = false;
            this.cmdNewDocument.Click += new System.EventHandler(this.cmdNewDocument_Click);
            // cmdSetCurrent
            this.cmdSetCurrent.BackColor = System.Drawing.Color.Transparent;
            this.cmdSetCurrent.DockingControl = null;
            this.cmdSetCurrent.Location = new System.Drawing.Point(403, 36);
            this.cmdSetCurrent.Name = "cmdSetCurrent";
            this.cmdSetCurrent.Size = new System.Drawing.Size(125, 23);
            this.cmdSetCurrent.TabIndex = 4;
            this.cmdSetCurrent.Text = "Sett som gjeldende";
            this.cmdSetCurrent.UseVisualStyleBackColor = false;
            this.cmdSetCurrent.Click += new System.EventHandler(this.cmdSetCurrent_Click);
            // cmdCloseDocument
            this.cmdCloseDocument.BackColor = System.Drawing.Color.Transparent;
            this.cmdCloseDocument.DockingControl = null;
            this.cmdCloseDocument.Location = new System.Drawing.Point(531, 36);
            this.cmdCloseDocument.Name = "cmdCloseDocument";
            this.cmdCloseDocument.Size = new System.Drawing.Size(70, 23);
            this.cmdCloseDocument.TabIndex = 5;
            this.cmdCloseDocument.Text = "Avslutt";
            this.cmdCloseDocument.UseVisualStyleBackColor = false;
            this.cmdCloseDocument.Click += new System.EventHandler(this.cmdCloseDocument_Click);
            // cmdDeleteDocument
            this.cmdDeleteDocument.BackColor = System.Drawing.Color.Transparent;
            this.cmdDeleteDocument.DockingControl = null;
            this.cmdDeleteDocument.Location = new System.Drawing.Point(604, 36);
            this.cmdDeleteDocument.Name = "cmdDeleteDocument";
            this.cmdDeleteDocument.Size = new System.Drawing.Size(72, 23);
            this.cmdDeleteDocument.TabIndex = 6;
            this.cmdDeleteDocument.Text = "Slett";
            this.cmdDeleteDocument.UseVisualStyleBackColor = false;
            this.cmdDeleteDocument.Click += new System.EventHandler(this.cmdDeleteDocument_Click);
            // gridDocuments
            this.gridDocuments.AllowUserToAddRows = false;
            this.gridDocuments.AllowUserToDeleteRows = false;
            this.gridDocuments.AllowUserToResizeRows = false;
            this.gridDocuments.BackgroundColor = System.Drawing.SystemColors.Window;
            this.gridDocuments.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.gridDocuments.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colCurrent,
            this.colDocument,
            this.colNation,
            this.colValidFrom,
            this.colValidTo,
            this.colStatus});
            this.gridDocuments.Location = new System.Drawing.Point(12, 64);
            this.gridDocuments.MultiSelect = false;
            this.gridDocuments.Name = "gridDocuments";
            this.gridDocuments.ReadOnly = true;
            this.gridDocuments.RowHeadersVisible = false;
            this.gridDocuments.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing;
            this.gridDocuments.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.gridDocuments.Size = new System.Drawing.Size(664, 118);
            this.gridDocuments.TabIndex = 7;
            this.gridDocuments.SelectionChanged += new System.EventHandler(this.gridDocuments_SelectionChanged);
            // colCurrent
            this.colCurrent.HeaderText = "";
            this.colCurrent.Name = "colCurrent";
            this.colCurrent.ReadOnly = true;
            this.colCurrent.Width = 24;
            // colDocument
            this.colDocument.HeaderText = "Dokument";
            this.colDocument.Name = "colDocument";
            this.colDocument.ReadOnly = true;
            this.colDocument.Width = 90;
            // colNation
            this.colNation.HeaderText = "Land";
            this.colNation.Name = "colNation";
            this.colNation.ReadOnly = true;
            this.colNation.Width = 170;
            // colValidFrom
            this.colValidFrom.HeaderText = "Gyldig fra";
            this.colValidFrom.Name = "colValidFrom";
            this.colValidFrom.ReadOnly = true;
            this.colValidFrom.Width = 85;
            // colValidTo
            this.colValidTo.HeaderText = "Gyldig til";
            this.colValidTo.Name = "colValidTo";
            this.colValidTo.ReadOnly = true;
            this.colValidTo.Width = 85;
            // colStatus
            this.colStatus.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.colStatus.HeaderText = "Status";
            this.colStatus.Name = "colStatus";
            this.colStatus.ReadOnly = true;
            // lblEmpty
            this.lblEmpty.BackColor = System.Drawing.SystemColors.Window;
            this.lblEmpty.ForeColor = System.Drawing.SystemColors.GrayText;
            this.lblEmpty.Location = new System.Drawing.Point(14, 100);
            this.lblEmpty.Name = "lblEmpty";
            this.lblEmpty.Size = new System.Drawing.Size(660, 40);
            this.lblEmpty.TabIndex = 8;
            this.lblEmpty.Text = "Ingen utenlandsk trygderett registrert";
            this.lblEmpty.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lblEmpty.Visible = false;
            // grpDetails
            this.grpDetails.Controls.Add(this.tlpFields);
            this.grpDetails.Controls.Add(this.lblNoSelection);
            this.grpDetails.Location = new System.Drawing.Point(12, 188);
            this.grpDetails.Name = "grpDetails";
            this.grpDetails.Size = new System.Drawing.Size(664, 316);
            this.grpDetails.TabIndex = 9;
            this.grpDetails.TabStop = false;
            this.grpDetails.Text = "Detaljer – valgt dokument";
            // tlpFields
            this.tlpFields.AutoSize = true;
            this.tlpFields.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.tlpFields.ColumnCount = 3;
            this.tlpFields.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150F));
            this.tlpFields.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tlpFields.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tlpFields.Controls.Add(this.cboNation, 1, 0);
            this.tlpFields.Controls.Add(this.lblCategory, 2, 0);
            this.tlpFields.Controls.Add(this.cboDocumentType, 1, 1);
            this.tlpFields.Controls.Add(this.lblInfo, 1, 2);
            this.tlpFields.Controls.Add(this.txtEeaId, 1, 3);
            this.tlpFields.Controls.Add(this.lblEeaIdHint, 1, 4);
            this.tlpFields.Controls.Add(this.txtEeaCardId, 1, 5);
            this.tlpFields.Controls.Add(this.lblEeaCardIdHint, 1, 6);
            this.tlpFields.Controls.Add(this.txtInstitutionName, 1, 7);
            this.tlpFields.Controls.Add(this.lblInstitutionNameHint, 1, 8);
            this.tlpFields.Controls.Add(this.txtInstitutionNo, 1, 9);
            this.tlpFields.Controls.Add(this.lblInstitutionNoHint, 1, 10);
            this.tlpFields.Controls.Add(this.dtpValidFrom, 1, 11);
            this.tlpFields.Controls.Add(this.lblValidFromHint, 1, 12);
            this.tlpFields.Controls.Add(this.dtpValidTo, 1, 13);
            this.tlpFields.Controls.Add(this.lblValidToHint, 1, 14);
            this.tlpFields.Controls.Add(this.dtpIssueDate, 1, 15);
            this.tlpFields.Controls.Add(this.lblIssueDateHint, 1, 16);
            this.tlpFields.Location = new System.Drawing.Point(6, 19);
            this.tlpFields.Name = "tlpFields";
            this.tlpFields.RowCount = 17;
            this.tlpFields.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpFields.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpFields.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpFields.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpFields.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpFields.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpFields.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpFields.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpFields.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpFields.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpFields.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpFields.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpFields.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpFields.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpFields.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpFields.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpFields.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpFields.Size = new System.Drawing.Size(500, 300);
            this.tlpFields.TabIndex = 0;
            // cboNation
            this.cboNation.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.cboNation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboNation.Name = "cboNation";
            this.cboNation.Size = new System.Drawing.Size(220, 21);
            this.cboNation.TabIndex = 1;
            this.cboNation.SelectedIndexChanged += new System.EventHandler(this.cboNation_SelectedIndexChanged);
            // lblCategory
            this.lblCategory.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.lblCategory.AutoSize = true;
            this.lblCategory.Name = "lblCategory";
            this.lblCategory.Padding = new System.Windows.Forms.Padding(3, 0, 3, 0);
            this.lblCategory.TabIndex = 2;
            // cboDocumentType
            this.cboDocumentType.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.cboDocumentType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboDocumentType.Name = "cboDocumentType";
            this.cboDocumentType.Size = new System.Drawing.Size(120, 21);
            this.cboDocumentType.TabIndex = 4;
            this.cboDocumentType.SelectedIndexChanged += new System.EventHandler(this.cboDocumentType_SelectedIndexChanged);
            // lblInfo
            this.lblInfo.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.lblInfo.AutoSize = true;
            this.tlpFields.SetColumnSpan(this.lblInfo, 2);
            this.lblInfo.MaximumSize = new System.Drawing.Size(480, 0);
            this.lblInfo.Name = "lblInfo";
            this.lblInfo.Padding = new System.Windows.Forms.Padding(4, 2, 4, 2);
            this.lblInfo.TabIndex = 5;
            this.lblInfo.Visible = false;
            // txtEeaId
            this.txtEeaId.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.txtEeaId.MaxLength = 40;
            this.txtEeaId.Name = "txtEeaId";
            this.txtEeaId.Size = new System.Drawing.Size(160, 20);
            this.txtEeaId.TabIndex = 7;
            // lblEeaIdHint
            this.lblEeaIdHint.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.lblEeaIdHint.AutoSize = true;
            this.tlpFields.SetColumnSpan(this.lblEeaIdHint, 2);
            this.lblEeaIdHint.ForeColor = System.Drawing.SystemColors.GrayText;
            this.lblEeaIdHint.Margin = new System.Windows.Forms.Padding(3, 0, 3, 3);
            this.lblEeaIdHint.Visible = false;
            this.lblEeaIdHint.Name = "lblEeaIdHint";
            this.lblEeaIdHint.TabIndex = 8;
            // txtEeaCardId
            this.txtEeaCardId.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.txtEeaCardId.MaxLength = 40;
            this.txtEeaCardId.Name = "txtEeaCardId";
            this.txtEeaCardId.Size = new System.Drawing.Size(220, 20);
            this.txtEeaCardId.TabIndex = 10;
            // lblEeaCardIdHint
            this.lblEeaCardIdHint.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.lblEeaCardIdHint.AutoSize = true;
            this.tlpFields.SetColumnSpan(this.lblEeaCardIdHint, 2);
            this.lblEeaCardIdHint.ForeColor = System.Drawing.SystemColors.GrayText;
            this.lblEeaCardIdHint.Margin = new System.Windows.Forms.Padding(3, 0, 3, 3);
            this.lblEeaCardIdHint.Visible = false;
            this.lblEeaCardIdHint.Name = "lblEeaCardIdHint";
            this.lblEeaCardIdHint.TabIndex = 11;
            // txtInstitutionName
            this.txtInstitutionName.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.txtInstitutionName.MaxLength = 100;
            this.txtInstitutionName.Name = "txtInstitutionName";
            this.txtInstitutionName.Size = new System.Drawing.Size(220, 20);
            this.txtInstitutionName.TabIndex = 13;
            // lblInstitutionNameHint
            this.lblInstitutionNameHint.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.lblInstitutionNameHint.AutoSize = true;
            this.tlpFields.SetColumnSpan(this.lblInstitutionNameHint, 2);
            this.lblInstitutionNameHint.ForeColor = System.Drawing.SystemColors.GrayText;
            this.lblInstitutionNameHint.Margin = new System.Windows.Forms.Padding(3, 0, 3, 3);
            this.lblInstitutionNameHint.Visible = false;
            this.lblInstitutionNameHint.Name = "lblInstitutionNameHint";
            this.lblInstitutionNameHint.TabIndex = 14;
            // txtInstitutionNo
            this.txtInstitutionNo.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.txtInstitutionNo.MaxLength = 40;
            this.txtInstitutionNo.Name = "txtInstitutionNo";
            this.txtInstitutionNo.Size = new System.Drawing.Size(120, 20);
            this.txtInstitutionNo.TabIndex = 16;
            // lblInstitutionNoHint
            this.lblInstitutionNoHint.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.lblInstitutionNoHint.AutoSize = true;
            this.tlpFields.SetColumnSpan(this.lblInstitutionNoHint, 2);
            this.lblInstitutionNoHint.ForeColor = System.Drawing.SystemColors.GrayText;
            this.lblInstitutionNoHint.Margin = new System.Windows.Forms.Padding(3, 0, 3, 3);
            this.lblInstitutionNoHint.Visible = false;
            this.lblInstitutionNoHint.Name = "lblInstitutionNoHint";
            this.lblInstitutionNoHint.TabIndex = 17;
            // dtpValidFrom
            this.dtpValidFrom.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.dtpValidFrom.Format = System.Windows.Forms.DateTimePickerFormat.Short;
            this.dtpValidFrom.Name = "dtpValidFrom";
            this.dtpValidFrom.Size = new System.Drawing.Size(100, 20);
            this.dtpValidFrom.TabIndex = 19;
            // lblValidFromHint
            this.lblValidFromHint.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.lblValidFromHint.AutoSize = true;
            this.tlpFields.SetColumnSpan(this.lblValidFromHint, 2);
            this.lblValidFromHint.ForeColor = System.Drawing.SystemColors.GrayText;
            this.lblValidFromHint.Margin = new System.Windows.Forms.Padding(3, 0, 3, 3);
            this.lblValidFromHint.Visible = false;
            this.lblValidFromHint.Name = "lblValidFromHint";
            this.lblValidFromHint.TabIndex = 20;
            // dtpValidTo
            this.dtpValidTo.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.dtpValidTo.Format = System.Windows.Forms.DateTimePickerFormat.Short;
            this.dtpValidTo.Name = "dtpValidTo";
            this.dtpValidTo.Size = new System.Drawing.Size(100, 20);
            this.dtpValidTo.TabIndex = 22;
            // lblValidToHint
            this.lblValidToHint.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.lblValidToHint.AutoSize = true;
            this.tlpFields.SetColumnSpan(this.lblValidToHint, 2);
            this.lblValidToHint.ForeColor = System.Drawing.SystemColors.GrayText;
            this.lblValidToHint.Margin = new System.Windows.Forms.Padding(3, 0, 3, 3);
            this.lblValidToHint.Visible = false;
            this.lblValidToHint.Name = "lblValidToHint";
            this.lblValidToHint.TabIndex = 23;
            // dtpIssueDate
            this.dtpIssueDate.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.dtpIssueDate.Format = System.Windows.Forms.DateTimePickerFormat.Short;
            this.dtpIssueDate.Name = "dtpIssueDate";
            this.dtpIssueDate.Size = new System.Drawing.Size(100, 20);
            this.dtpIssueDate.TabIndex = 25;
            // lblIssueDateHint
            this.lblIssueDateHint.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.lblIssueDateHint.AutoSize = true;
            this.tlpFields.SetColumnSpan(this.lblIssueDateHint, 2);
            this.lblIssueDateHint.ForeColor = System.Drawing.SystemColors.GrayText;
            this.lblIssueDateHint.Margin = new System.Windows.Forms.Padding(3, 0, 3, 3);
            this.lblIssueDateHint.Visible = false;
            this.lblIssueDateHint.Name = "lblIssueDateHint";
            this.lblIssueDateHint.TabIndex = 26;
            // lblNoSelection
            this.lblNoSelection.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblNoSelection.ForeColor = System.Drawing.SystemColors.GrayText;
            this.lblNoSelection.Name = "lblNoSelection";
            this.lblNoSelection.TabIndex = 1;
            this.lblNoSelection.Text = "Velg eller opprett et dokument for å se detaljer";
            this.lblNoSelection.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lblNoSelection.Visible = false;
            // pnlStatus
            this.pnlStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlStatus.Controls.Add(this.lblStatus);
            this.pnlStatus.Controls.Add(this.lblRegistered);
            this.pnlStatus.Location = new System.Drawing.Point(12, 510);
            this.pnlStatus.Name = "pnlStatus";
            this.pnlStatus.Size = new System.Drawing.Size(664, 42);
            this.pnlStatus.TabIndex = 10;
            // lblStatus
            this.lblStatus.AutoSize = true;
            this.lblStatus.Location = new System.Drawing.Point(8, 5);
            this.lblStatus.Name = "lblStatus";
            this.lblStatus.TabIndex = 0;
            // lblRegistered
            this.lblRegistered.AutoSize = true;
            this.lblRegistered.ForeColor = System.Drawing.SystemColors.GrayText;
            this.lblRegistered.Location = new System.Drawing.Point(8, 22);
            this.lblRegistered.Name = "lblRegistered";
            this.lblRegistered.TabIndex = 1;
            // cmdSave
            this.cmdSave.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdSave.BackColor = System.Drawing.Color.Transparent;
            this.cmdSave.DockingControl = null;
            this.cmdSave.Location = new System.Drawing.Point(508, 565);
            this.cmdSave.Name = "cmdSave";
            this.cmdSave.Size = new System.Drawing.Size(81, 23);
            this.cmdSave.TabIndex = 11;
            this.cmdSave.Text = "Lagre";
            this.cmdSave.UseVisualStyleBackColor = false;
            this.cmdSave.Click += new System.EventHandler(this.cmdSave_Click);
            // cmdClose
            this.cmdClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdClose.BackColor = System.Drawing.Color.Transparent;
            this.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdClose.DockingControl = null;
            this.cmdClose.Location = new System.Drawing.Point(595, 565);
            this.cmdClose.Name = "cmdClose";
            this.cmdClose.Size = new System.Drawing.Size(81, 23);
            this.cmdClose.TabIndex = 12;
            this.cmdClose.Text = "Lukk";
            this.cmdClose.UseVisualStyleBackColor = false;
            // frmForeignSocialSecurity
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.cmdClose;
            this.ClientSize = new System.Drawing.Size(688, 600);
            this.Controls.Add(this.lblEmpty);
            this.Controls.Add(this.lblIdStatus);
            this.Controls.Add(this.lblControlDate);
            this.Controls.Add(this.lblDocuments);
            this.Controls.Add(this.cmdNewDocument);
            this.Controls.Add(this.cmdSetCurrent);
            this.Controls.Add(this.cmdCloseDocument);
            this.Controls.Add(this.cmdDeleteDocument);
            this.Controls.Add(this.gridDocuments);
            this.Controls.Add(this.grpDetails);
            this.Controls.Add(this.pnlStatus);
            this.Controls.Add(this.cmdSave);
            this.Controls.Add(this.cmdClose);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmForeignSocialSecurity";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Utenlandsk trygderett";
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridDocuments)).EndInit();
            this.grpDetails.ResumeLayout(false);
            this.tlpFields.ResumeLayout(false);
            this.tlpFields.PerformLayout();
            this.pnlStatus.ResumeLayout(false);
            this.pnlStatus.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
