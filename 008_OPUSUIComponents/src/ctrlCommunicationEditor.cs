/*
 * A WinForms user control for editing a letter as four RTF sections: header, address, body and
 * footer. It runs in one of two modes. In template mode it loads a template row through the main
 * web service, shows its name, format, type, visibility and optional standard font, and saves the
 * sections as XML in the row's TemplateContentXML column. In item mode it builds a document from a
 * template or from a saved item, replaces bracketed and localized placeholder tags with patient,
 * guardian, business, employee, booking or absence data, writes a journal record for new items,
 * and saves and/or prints the result. The _new and _editing flags track unsaved work, and
 * CheckEditing offers to save before loaded data is replaced. Several handlers check _loading so
 * that filling controls in code is not counted as an edit, and the format combo drives RepaintGui,
 * which hides and moves the section boxes.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Text;
using System.Windows.Forms;

using OPUS.Global;
using OPUS.Data.Main;
using OPUS.UI.General;
using OPUS.General;
using OPUS.UI.Components.Properties;
using System.IO;
using System.Xml;
using System.Data.SqlClient;
using OPUS.Main;

namespace OPUS.UI.Components
{
    /// <summary>
    /// Communication editor for templates and communication items
    /// </summary>
    public partial class ctrlCommunicationEditor : ctrlBase
    {
        #region Delegates

        /// <summary>
        /// Handler signature for TmplTypeChanged; the event args carry the
        /// CommunicationTemplateType the editor currently holds.
        /// </summary>
        public delegate void OpusDataEventHandler(object sender, DataEventArgs<CommunicationTemplateType> e);

        /// <summary>
        /// Raised by New, CopyCurrentToNew and SetTemplateType after tmplType is set, so listeners
        /// can react to the type of the template now loaded.
        /// </summary>
        public event OpusDataEventHandler TmplTypeChanged;

        /// <summary>
        /// Raises TmplTypeChanged with the current tmplType. Callers must assign tmplType first,
        /// because the value is read at the moment the event is raised.
        /// </summary>
        private void FireTmplTypeChanged()
        {
            // Skips raising when nothing has subscribed, since invoking a null delegate would
            // throw.
            if (TmplTypeChanged != null)
            {
                TmplTypeChanged(this, new DataEventArgs<CommunicationTemplateType>(tmplType));
            }
        }

        #endregion

        #region Field
        /// <summary>
        /// Selects template or item behavior. EnableControls, RepaintGui, New, Save and the GUID
        /// setters all branch on it, so it must be set through Mode before data is loaded. Its
        /// default is Template, the enum's zero value.
        /// </summary>
        private CommunicationEditorMode _mode;

        /// <summary>
        /// True while the loaded data has no stored row yet. In that state Save, SetTemplateData
        /// and SetItemData create a new row instead of updating row 0.
        /// </summary>
        private bool _new = false;
        /// <summary>
        /// Set by change handlers, including those raised while data is filled in code. Together
        /// with _new it makes CheckEditing prompt and lets Save run.
        /// </summary>
        private bool _editing = false;

        /// <summary>
        /// GUID of the template shown. Guid.Empty means none is loaded; CopyCurrentToNew checks for
        /// it, and New and Delete reset to it.
        /// </summary>
        private Guid _communicationTemplateGUID;
        /// <summary>
        /// GUID of the item last loaded or saved; Save stores the saved item's GUID here.
        /// </summary>
        private Guid _communicationItemGUID;

        /// <summary>
        /// Box that receives tags from HandleTagSelected; the Enter handlers replace it with
        /// whichever section box got focus last. Until then it is a standalone RichTextBox that is
        /// not part of this control.
        /// </summary>
        private RichTextBox _lastFocusRtb = new RichTextBox();
        /// <summary>
        /// Holds the CommunicationTemplate table, whose row 0 is the template being edited. Save
        /// sends the result of GetChanges on this set to the service.
        /// </summary>
        private DataSet _dsTemplate = new DataSet();
        /// <summary>
        /// Holds the DentalRecordCommunicationItem table for item mode, whose row 0 is the item
        /// being saved. Save replaces this set between patients when it works through a batch.
        /// </summary>
        private DataSet _dsItem = new DataSet();
        /// <summary>
        /// Patient rows (table "Patient") for a batch. When this is set, Save and the GUID setters
        /// produce one item per row.
        /// </summary>
        private DataSet _dsSearchResult;
        /// <summary>
        /// Set while controls are filled in code; handlers that check it skip marking edits,
        /// reloading employees and reapplying fonts. It starts true because the constructor's own
        /// setup raises handlers.
        /// </summary>
        private bool _loading = true;
        /// <summary>
        /// Shared application instance that supplies the active user, business and employee and the
        /// web service.
        /// </summary>
        private OpusGlobal _opusGlb = OpusGlobal.Instance();

        /// <summary>
        /// Booking ID for an absentee letter. SetAbsenteeLetterData sets it, and it is passed to
        /// the service when absent-time tags are filled.
        /// </summary>
        private int _absentBookingID = 0;
        /// <summary>
        /// Journal ID supplied with an absentee letter; WriteToRecord returns it instead of
        /// inserting a record.
        /// </summary>
        private int _journalID = 0;

        /// <summary>
        /// Copies of the four sections' RTF, captured by Save before tag replacement. When _editing
        /// is set, GetItemData restores the boxes from them, so each patient in a batch starts from
        /// the same unreplaced text.
        /// </summary>
        private String Header;
        private String Address;
        private String Body;
        private String Footer;

        /// <summary>
        /// Type of the loaded template. It decides which address placeholders are the default,
        /// which tags are replaced, and whether a template number is assigned.
        /// </summary>
        private CommunicationTemplateType tmplType;
        /// <summary>
        /// Format chosen in cboTemplateFormat. RepaintGui lays out the section boxes from it, and
        /// rtbContent_TextChanged checks it for recall cards.
        /// </summary>
        private CommunicationTemplateFormat tmplFormat;

        /// <summary>
        /// Context menu shared by all four boxes; its Tag names the box that was last
        /// right-clicked.
        /// </summary>
        private ContextMenu cmsRTFMenu;

        /// <summary>
        /// Set by rtbContent_KeyDown and read by rtbContent_TextChanged: bPaste when the last key
        /// was Ctrl+V, bBack when it was Delete or Backspace.
        /// </summary>
        private bool bPaste = false;
        private bool bBack = false;

        #endregion

        #region Constructor

        /// <summary>
        /// Builds the control in this order: designer setup, translated texts, disabled inputs, the
        /// format and font lists, then the context menu and the extra mouse hooks.
        /// </summary>
        public ctrlCommunicationEditor()
        {
            // Raised before InitializeComponent because filling the lists selects items and fires
            // handlers that would otherwise mark the editor edited or apply fonts.
            _loading = true;
            InitializeComponent();

            // Runs after InitializeComponent so the resource strings replace the designer's
            // captions.
            Translate();
            // Disables editing until New or a GUID setter loads data. With _mode still Template,
            // the template fields stay visible.
            EnableControls(false);
            // Selecting the first format fires cboFormatType_SelectedIndexChanged, which gives
            // tmplFormat and the layout their first values.
            FillFormatType();
            // Must run after InitializeComponent, because it fills cboFontType.
            FillFontType();

            //Right clicky
            InitContextMenuStrip();

            // These MouseUp handlers attach the shared menu and record where the click happened;
            // item_Click needs both to find its target box.
            rtbHeader.MouseUp += new MouseEventHandler(rtbHeader_MouseUp);
            rtbAddress.MouseUp += new MouseEventHandler(rtbAddress_MouseUp);
            rtbContent.MouseUp += new MouseEventHandler(rtbContent_MouseUp);
            rtbFooter.MouseUp += new MouseEventHandler(rtbFooter_MouseUp);
            rtbContent.KeyDown += new KeyEventHandler(rtbContent_KeyDown);

            // Cleared after setup so a freshly built control reports nothing to save.
            _editing = false;
            _new = false;

            // Lowered last so that later user actions are tracked.
            _loading = false;
        }

        /// <summary>
        /// Hooks the shared menu to the footer box. The box keeps the mouse event in its Tag and
        /// the menu's Tag points back at the box; item_Click reads both.
        /// </summary>
        void rtbFooter_MouseUp(object sender, MouseEventArgs e)
        {
            rtbFooter.ContextMenu = cmsRTFMenu;
            rtbFooter.Tag = e;
            cmsRTFMenu.Tag = rtbFooter;
        }

        /// <summary>
        /// Same hookup for the body box.
        /// </summary>
        void rtbContent_MouseUp(object sender, MouseEventArgs e)
        {
            rtbContent.ContextMenu = cmsRTFMenu;
            rtbContent.Tag = e;
            cmsRTFMenu.Tag = rtbContent;

        }

        /// <summary>
        /// Same hookup for the address box.
        /// </summary>
        void rtbAddress_MouseUp(object sender, MouseEventArgs e)
        {
            rtbAddress.ContextMenu = cmsRTFMenu;
            rtbAddress.Tag = e;
            cmsRTFMenu.Tag = rtbAddress;

        }

        /// <summary>
        /// Same hookup for the header box.
        /// </summary>
        void rtbHeader_MouseUp(object sender, MouseEventArgs e)
        {
            rtbHeader.ContextMenu = cmsRTFMenu;
            rtbHeader.Tag = e;
            cmsRTFMenu.Tag = rtbHeader;

        }

        #endregion

        #region Context Menu Strip

        /// <summary>
        /// Builds the right-click menu: an "add cells" item with five children labelled 1 to 5,
        /// whose Tags hold the cell count as an int that item_Click unboxes.
        /// </summary>
        private void InitContextMenuStrip()
        {
            cmsRTFMenu = new ContextMenu();
            // create menu items
            MenuItem mniRTF_AddCell = new MenuItem(Resources.ctrlCommunication_ContextMenu_AddCells);

            // Tags must be boxed ints, because item_Click casts mi.Tag straight to int.
            MenuItem mniRTF_Add_1_Cell = new MenuItem("1");
            mniRTF_Add_1_Cell.Tag = 1;
            MenuItem mniRTF_Add_2_Cell = new MenuItem("2");
            mniRTF_Add_2_Cell.Tag = 2;
            MenuItem mniRTF_Add_3_Cell = new MenuItem("3");
            mniRTF_Add_3_Cell.Tag = 3;
            MenuItem mniRTF_Add_4_Cell = new MenuItem("4");
            mniRTF_Add_4_Cell.Tag = 4;
            MenuItem mniRTF_Add_5_Cell = new MenuItem("5");
            mniRTF_Add_5_Cell.Tag = 5;

            // All five children share one handler, which reads the count from the clicked item's
            // Tag.
            mniRTF_Add_1_Cell.Click += new EventHandler(item_Click);
            mniRTF_Add_2_Cell.Click += new EventHandler(item_Click);
            mniRTF_Add_3_Cell.Click += new EventHandler(item_Click);
            mniRTF_Add_4_Cell.Click += new EventHandler(item_Click);
            mniRTF_Add_5_Cell.Click += new EventHandler(item_Click);


            // The parent item goes on the menu and the children on the parent. This gives
            // item_Click its path from child to parent item to ContextMenu.
            cmsRTFMenu.MenuItems.Add(mniRTF_AddCell);
            mniRTF_AddCell.MenuItems.Add(mniRTF_Add_1_Cell);
            mniRTF_AddCell.MenuItems.Add(mniRTF_Add_2_Cell);
            mniRTF_AddCell.MenuItems.Add(mniRTF_Add_3_Cell);
            mniRTF_AddCell.MenuItems.Add(mniRTF_Add_4_Cell);
            mniRTF_AddCell.MenuItems.Add(mniRTF_Add_5_Cell);
        }

        /// <summary>
        /// Appends an RTF table row with the chosen number of equal cells to the box that was
        /// right-clicked, by splicing raw RTF into the box's Rtf string.
        /// </summary>
        void item_Click(object sender, System.EventArgs e)
        {
            try
            {


                // The sender is one of the numbered children, and its Tag is the cell count.
                MenuItem mi = (MenuItem)sender;
                Int32 numberOfCell = (int)mi.Tag;
                // Walks from the child to the "add cells" item to the ContextMenu and takes the
                // box the MouseUp handler stored in the menu's Tag. If no MouseUp has run, the
                // cast fails and the catch below logs it.
                OpusFullRichTextBox label = (OpusFullRichTextBox)((MenuItem)((MenuItem)sender).Parent).Parent.Tag;

                MouseEventArgs loc = (MouseEventArgs)label.Tag;
                Int32 charIndex = label.GetCharIndexFromPosition(loc.Location);

                // In RTF, \trowd starts a row definition and each \cellx sets a cell's right edge.
                // Each \pard\intbl ... \cell pair then fills one cell, and \row ends the row.
                String row = "\\trowd";
                StringBuilder sb = new StringBuilder();
                sb.AppendLine(row);

                for (int i = 1; i <= numberOfCell; i++)
                {
                    // The division is integer and runs first, so every edge is a whole multiple.
                    // Example: a width of 600 and 3 cells gives (600 - 8) / 3 = 197, and edges of
                    // 2955, 5910 and 8865.
                    double test = i * ((label.Width - 8) / numberOfCell) * 15;
                    sb.AppendLine("\\cellx" + test.ToString());
                }
                // Writes one empty in-table paragraph and \cell per cell, so the number of filled
                // cells matches the number of \cellx edges.
                for (int i = 1; i <= numberOfCell; i++)
                {
                    sb.AppendLine("\\pard\\intbl");
                    sb.AppendLine("\\cell");
                }
                sb.AppendLine("\\pard\\intbl");
                sb.AppendLine("\\row");


                // The default insertion point is just after the first "uc1" in the RTF. If "uc1"
                // is absent, IndexOf gives -1 and the point becomes position 2.
                Int32 uc1Index = label.Rtf.IndexOf("uc1", 0);
                uc1Index = uc1Index + 3;

                // When the text already contains "row" anywhere, for example from the \row of an
                // earlier table, the new row goes after its last occurrence. This appends tables
                // one after another.
                if (label.Rtf.LastIndexOf("row") != -1)
                {
                    uc1Index = label.Rtf.LastIndexOf("row") + 3;

                }
                // Assigning Rtf re-parses the whole document and raises TextChanged, which marks
                // the editor edited.
                label.Rtf = label.Rtf.Insert(uc1Index, sb.ToString());


            }
            catch (Exception exc)
            {

                // Any failure here, such as no target box or RTF the box rejects, is only written
                // to the console, and the box keeps its previous content.
                Console.WriteLine("Couldn't create cell in ctrlCommunicationEditor: {0}", exc.Message);
            }
        }

        #endregion

        #region Public Functions


        /// <summary>
        /// Enable / Disable all controls related to the template maintenance
        /// </summary>
        /// <param name="enable"></param>
        public void EnableControls(bool enable)
        {
            // Enabled state and visibility are set separately: enable controls editing, while
            // _mode alone decides which template fields are shown.
            txtTemplateName.Enabled = enable;
            cboTemplateFormat.Enabled = enable;
            rtbHeader.Enabled = enable;
            rtbAddress.Enabled = enable;
            rtbContent.Enabled = enable;
            rtbFooter.Enabled = enable;
            cboBusiness.Enabled = enable;
            cboEmployee.Enabled = enable;

            // The split container is reset to show the name/format panel and hide the font panel,
            // whatever the value of enable.
            splitContainerFormat.Panel1Collapsed = false;
            splitContainerFormat.Panel2Collapsed = true;
            this.btnShowTemplateInfo.Enabled = enable;
            this.btnCustomizeFormat.Enabled = enable;
            chkInactive.Enabled = enable;

            // Item mode hides both group boxes and every template field, leaving only the four
            // section boxes. Template mode shows them all again.
            if (_mode == CommunicationEditorMode.CommunicationItem)
            {
                txtTemplateName.Visible = false;
                cboTemplateFormat.Visible = false;

                lblTemplateName.Visible = false;
                lblFormatType.Visible = false;

                lblBusiness.Visible = false;
                cboBusiness.Visible = false;
                lblEmployee.Visible = false;
                cboEmployee.Visible = false;

                lblTmplType.Visible = false;
                txtTmlpType.Visible = false;

                grpTmlp.Visible = false;

                grpVisibleFor.Visible = false;
            }
            else
            {
                txtTemplateName.Visible = true;
                cboTemplateFormat.Visible = true;
                lblTemplateName.Visible = true;
                lblFormatType.Visible = true;

                lblBusiness.Visible = true;
                cboBusiness.Visible = true;
                lblEmployee.Visible = true;
                cboEmployee.Visible = true;

                lblTmplType.Visible = true;
                txtTmlpType.Visible = true;

                grpTmlp.Visible = true;

                grpVisibleFor.Visible = true;
            }
        }


        /// <summary>
        /// Empties the four sections and the name only. The datasets and flags are not touched, so
        /// callers reset those themselves.
        /// </summary>
        private void ClearControls()
        {
            // Assigning Rtf raises TextChanged, which marks _editing; New and the GUID setters set
            // the flags again afterwards.
            rtbHeader.Rtf = string.Empty;
            rtbAddress.Rtf = string.Empty;
            rtbContent.Rtf = string.Empty;
            rtbFooter.Rtf = string.Empty;
            txtTemplateName.Text = string.Empty;
        }


        /// <summary>
        /// New communication template basted on template type
        /// </summary>
        /// <param name="type"></param>
        public void New(CboItemOpus<CommunicationTemplateType> type)
        {
            // Gives the user a chance to save pending work before it is replaced.
            CheckEditing();

            EnableControls(true);
            ClearControls();

            // Guid.Empty marks a template that is not stored yet; CopyCurrentToNew reads this.
            _communicationTemplateGUID = Guid.Empty;
            if (_mode == CommunicationEditorMode.CommunicationItem)
            {
                // Loads a dataset by a freshly generated GUID, from the item service in item mode.
                // Because _new is set, SetTemplateData later adds the new row to this set.
                _dsTemplate = OpusGlobal.Instance().MainWebService.GetDentalRecordCommunicationItemByGUID(Guid.NewGuid());
            }
            else
            {
                _dsTemplate = OpusGlobal.Instance().MainWebService.GetCommunicationTemplateByGUID(Guid.NewGuid());
            }
            // Fills the four sections with default RTF. The address default depends on the type
            // argument, so this does not rely on tmplType.
            SetDefaultText(type);
            // The combos are loaded only on first use; on later calls they keep their current
            // selection.
            FillCboBusiness();
            FillCboEmployee();
            txtTmlpType.Text = type.DisplayedName.ToString();

            // tmplType is assigned before the event so listeners read the new type.
            tmplType = type.Value;
            FireTmplTypeChanged();

            txtTemplateName.Text = string.Empty;
            chkInactive.Checked = false;

            // Set last because the default text and combo changes above raise handlers that set
            // _editing. The editor ends as new but unedited, and Save still runs because _new is
            // set.
            _new = true;
            _editing = false;
            txtTemplateName.Focus();
        }

        /// <summary>
        /// Starts a new template from the one on screen. The section text, format and settings
        /// stay, while a fresh dataset and _new make Save insert a new row. Nothing happens when no
        /// template is loaded.
        /// </summary>
        public void CopyCurrentToNew()
        {
            if (_communicationTemplateGUID != Guid.Empty)
            {
                // Any pending save for the original happens before its GUID is dropped.
                CheckEditing();

                EnableControls(true);

                // Clearing the GUID and swapping the dataset detach the copy from the original
                // row, so saving the copy does not overwrite the original.
                _communicationTemplateGUID = Guid.Empty;
                if (_mode == CommunicationEditorMode.CommunicationItem)
                {
                    _dsTemplate = OpusGlobal.Instance().MainWebService.GetDentalRecordCommunicationItemByGUID(Guid.NewGuid());
                }
                else
                {
                    _dsTemplate = OpusGlobal.Instance().MainWebService.GetCommunicationTemplateByGUID(Guid.NewGuid());
                }
                FireTmplTypeChanged();

                // Example: "Recall" becomes "Recall_Copy". Unlike New, this keeps the existing
                // name as the base.
                txtTemplateName.Text += "_Copy";

                _new = true;
                _editing = false;
                txtTemplateName.Focus();
            }
        }

        /// <summary>
        /// Check if the template has been changed. 
        /// If so, ask the user if he will save the changes
        /// </summary>
        public void CheckEditing()
        {
            // Check if template needs saving
            if (_new || _editing)
            {
                // Answering Yes saves and returns early. Save clears _new and _editing only when
                // it succeeds, so a failed validation leaves both flags set.
                if (DialogResult.Yes == UserMessage.ShowWarningQuestion(General.Properties.Resources.ResText_SaveChangesQuestion))
                {
                    Save(false, true);
                    return;
                }
                else if (_dsTemplate != null && _dsTemplate.HasChanges())
                {
                    // When the dataset holds changes, those are discarded and the boxes keep their
                    // text.
                    _dsTemplate.RejectChanges();
                }
                else
                {
                    // Otherwise the edits exist only in the controls, so the stored row is loaded
                    // back into them.
                    GetTemplateData();
                }
                // Both flags are cleared only on the No path.
                _editing = false;
                _new = false;
            }
        }

        /// <summary>
        /// Fills the four sections with default RTF built around localized placeholder texts, which
        /// the tag-replacement methods later search for. It also unchecks the standard font and
        /// marks the editor edited.
        /// </summary>
        public void SetDefaultText(OPUS.UI.General.CboItemOpus<OPUS.Main.CommunicationTemplateType> type)
        {
            // Unchecking first keeps the RTF's own fonts. While the box is checked, each
            // TextChanged would overwrite them with the chosen standard font.
            chkStandardFont.Checked = false;


            // Header: a one-row, three-cell table with the date placeholder in the last cell.
            string defaultHeaderRtf = "{\\rtf1\\ansi\\ansicpg1252\\deff0{\\fonttbl{\\f0\\fswiss\\fprq2\\fcharset0 Arial;}{\\f1\\fnil\\fcharset0 Arial;}}\r\n\\viewkind4\\uc1\\trowd\\trgaph70";

            defaultHeaderRtf += "\\cellx2962";
            defaultHeaderRtf += "\\cellx6033";
            defaultHeaderRtf += "\\cellx9104";

            defaultHeaderRtf += "\\pard\\intbl";
            defaultHeaderRtf += "\\cell";
            defaultHeaderRtf += "\\pard\\intbl";
            defaultHeaderRtf += "\\cell";
            defaultHeaderRtf += "\\pard\\intbl";
            // The resource text is inserted as is. Before searching the Rtf string, the
            // replacement methods pass the same placeholder texts through EncodeCharacters.
            defaultHeaderRtf += OPUS.UI.Components.Properties.Resources.ctrlCommunication_General_Date;
            defaultHeaderRtf += "\\pard\\intbl";

            defaultHeaderRtf += "\\cell";
            defaultHeaderRtf += "\\row";
            defaultHeaderRtf += "}";

            rtbHeader.Rtf = defaultHeaderRtf;

            // Address: three lines (name, street, postal code and city) separated by \line.
            // Other-recipient templates get the other-recipient placeholders; every other type
            // gets the patient ones.
            string defaultAddressRtf = "{\\rtf1\\ansi\\deff0{\\fonttbl{\\f0\\fnil\\fcharset0 Arial;}}\r\n\\viewkind4\\uc1\\pard\\lang1053\\fs17";

            if (type.Value == CommunicationTemplateType.OtherRecieverTemplate)
            {
                defaultAddressRtf += Resources.ctrlCommunication_Other_Recipient_Displayed_Name;
                defaultAddressRtf += @"\line" + Resources.ctrlCommunication_Other_Recipient_Address1;
                defaultAddressRtf += @"\line" + Resources.ctrlCommunication_Other_Recipient_Postal_Code + " " + Resources.ctrlCommunication_Other_Recipient_City;
                defaultAddressRtf += "}";
                rtbAddress.Rtf = defaultAddressRtf;
            }
            else
            {
                defaultAddressRtf += Resources.ctrlCommunication_Patient_Displayed_Name;
                defaultAddressRtf += @"\line" + Resources.ctrlCommunication_Patient_Address1;
                defaultAddressRtf += @"\line " + Resources.ctrlCommunication_Patient_Postal_Code + " " + Resources.ctrlCommunication_Patient_City;
                defaultAddressRtf += "}";
                rtbAddress.Rtf = defaultAddressRtf;
            }

           
            // Body: a single empty paragraph.
            string defaultBodyRtf = "{\\rtf1\\ansi\\deff0{\\fonttbl{\\f0\\fnil\\fcharset0 Arial;}}\r\n\\viewkind4\\uc1\\pard\\lang1053\\fs17\\par";

            defaultBodyRtf += "}";
            rtbContent.Rtf = defaultBodyRtf;


            // Footer: a three-column table with the business name, organisation number, address
            // and postal code/city, followed by a centered line with the page placeholder.
            string defaultBusinessRtf = "{\\rtf1\\ansi\\ansicpg1252\\deff0{\\fonttbl{\\f0\\fswiss\\fprq2\\fcharset0 Arial;}{\\f1\\fnil\\fcharset0 Arial;}}" +
                                "\r\n\\viewkind4\\uc1\\trowd\\trgaph70\\trleft-108\\cellx3150\\cellx6300\\cellx9450";

            defaultBusinessRtf += "\\pard\\intbl\\sl276\\slmult1\\lang1053\\f0\\fs16 " + Resources.ctrlCommunication_Business_Name;

            defaultBusinessRtf += "\\cell\\cell " + Resources.ctrlCommunication_Business_OrgNo;

            defaultBusinessRtf += "\\cell\\row\r\n\\intbl " + Resources.ctrlCommunication_Business_Address1;
            defaultBusinessRtf += "\\cell\\cell ";
            defaultBusinessRtf += "\\cell\\row\r\n\\intbl " + Resources.ctrlCommunication_Business_Postal_Code + " " + Resources.ctrlCommunication_Business_City;

            defaultBusinessRtf += "\\cell\\cell\\cell\\row\r\n" +
                                  "\\pard\\sa200\\sl276\\slmult1\\qc " + Resources.ctrlCommunication_General_Page + "\\lang29\\f1\\par\r\n}\r\n";

            rtbFooter.Rtf = defaultBusinessRtf;

            // Marks the defaults as unsaved; New later clears _editing but sets _new.
            _editing = true;
        }

        #endregion

        #region Private Function

        /// <summary>
        /// Loads the business list only while DataSource is null, then selects the active business.
        /// _loading is raised meanwhile so the selection change does not trigger FillCboEmployee,
        /// and is then restored to its earlier value.
        /// </summary>
        private void FillCboBusiness()
        {
            if (cboBusiness.DataSource == null)
            {
                bool tmp = _loading;
                _loading = true;
                LoadComboBox.LoadCboBusiness(ref cboBusiness, true, false, false);
                cboBusiness.SelectedValue = OpusGlobal.Instance().ActiveBusiness.ActorID;
                _loading = tmp;
            }
        }
        /// <summary>
        /// Loads employees for the selected business. On first load it selects the active employee,
        /// or the first entry if that employee is not listed. On later calls it reloads the list
        /// for the newly chosen business without selecting anyone.
        /// </summary>
        private void FillCboEmployee()
        {
            if (cboEmployee.DataSource == null)
            {
                OpusGlobal opusGlb = OpusGlobal.Instance();
                // Passes -1 when no business is selected yet.
                int activeBusiness = (cboBusiness.SelectedValue != null) ? ((int)cboBusiness.SelectedValue) : (-1);

                // Has the same effect as setting _loading to true. Either way, _loading ends false
                // after the load, whatever its value on entry.
                if (!_loading)
                {
                    _loading = true;
                }
                LoadComboBox.LoadCboEmployee(ref cboEmployee, activeBusiness, true, false, false, false);
                _loading = false;

                cboEmployee.SelectedValue = opusGlb.ActiveEmployee.ActorID;
                // When no item has that value, SelectedValue leaves SelectedIndex at -1; the first
                // employee is then picked if the list is not empty.
                if (cboEmployee.SelectedIndex == -1 && cboEmployee.Items.Count > 0)
                {
                    cboEmployee.SelectedIndex = 0;
                }
            }
            else
            {
                // This cast requires a selected business; a null SelectedValue throws here.
                int employeeBusinessID = (int)cboBusiness.SelectedValue;
                if (!_loading)
                {
                    _loading = true;
                }
                LoadComboBox.LoadCboEmployee(ref cboEmployee, employeeBusinessID, true, false, false, false);
                _loading = false;
            }

        }

        /// <summary>
        /// cboFormatType_SelectedIndexChanged casts these IDs (1 to 5) to
        /// CommunicationTemplateFormat, and SetTemplateData stores them as TemplateFormat. Each ID
        /// must therefore equal the matching enum value.
        /// </summary>
        private void FillFormatType()
        {
            cboTemplateFormat.Items.Add(new CboItemOpus(1, General.Properties.Resources.ResCommunication_TemplateTypeLetterWindowLeft));
            cboTemplateFormat.Items.Add(new CboItemOpus(2, General.Properties.Resources.ResCommunication_TemplateTypeLetterWindowRight));
            cboTemplateFormat.Items.Add(new CboItemOpus(3, General.Properties.Resources.ResCommunication_TemplateTypeStandard));
            cboTemplateFormat.Items.Add(new CboItemOpus(4, General.Properties.Resources.ResCommunication_TemplateTypePM));
            cboTemplateFormat.Items.Add(new CboItemOpus(5, General.Properties.Resources.ResCommunication_TemplateTypeRecallCards));

            // ValueMember and DisplayMember name properties of CboItemOpus; the items are added
            // directly, not bound.
            cboTemplateFormat.ValueMember = "ID";
            cboTemplateFormat.DisplayMember = "DisplayedName";
            // Selecting index 0 fires the format handler, which sets tmplFormat and repaints.
            cboTemplateFormat.SelectedIndex = 0;
        }

        /// <summary>
        /// Fills cboFontType with the name of every installed font family, then selects a default.
        /// </summary>
        private void FillFontType()
        {
            try
            {
                System.Drawing.Text.InstalledFontCollection installedFontCollection = new System.Drawing.Text.InstalledFontCollection();
                foreach (FontFamily f in installedFontCollection.Families)
                {
                    cboFontType.Items.Add(f.Name);
                }

                SelectFirstFont();
            }
            catch (Exception e)
            {
                // Errors are passed to HandleError, and the list may be left partly filled.
                HandleError(e);
            }
        }

        /// <summary>
        /// Selects the first font, then prefers Times New Roman at size 12 when it is installed.
        /// Each selection fires cboFontType_SelectedIndexChanged, which applies the font only when
        /// _loading is false.
        /// </summary>
        private void SelectFirstFont()
        {
            //select first font available
              if (cboFontType.Items.Count > 0)
                {
                    cboFontType.SelectedIndex = 0;

                    //select standard font
                    if (cboFontType.Items.Contains("Times New Roman"))
                    {
                        cboFontType.SelectedItem = "Times New Roman";
                        numericFontSize.Value = 12;
                    }
                }
        }

        /// <summary>
        /// Copies the controls into the template row: a new row for new templates, row 0 otherwise.
        /// Section text is stored as the XML of a dsCommunicationContent Content row in
        /// TemplateContentXML.
        /// </summary>
        private void SetTemplateData()
        {
            try
            {
                DataRow drTemplate;
                if (_new)
                {
                    // A new row gets a fresh GUID and the active user. It is added to the table
                    // only at the end, after every column is set.
                    drTemplate = _dsTemplate.Tables["CommunicationTemplate"].NewRow();
                    drTemplate["CommunicationTemplateGUID"] = Guid.NewGuid();
                    drTemplate["User_ID"] = _opusGlb.ActiveUser.UserID;
                    // Absentee templates are numbered one past the maximum the service returns, so
                    // a maximum of 7 gives 8. Other types leave TemplateNo unset.
                    if (this.tmplType == OPUS.Main.CommunicationTemplateType.AbsentTimeTemplate)
                    {
                        Int32 maxTemplateNo = _opusGlb.MainWebService.GetMaxTemplateNo();
                        drTemplate["TemplateNo"] = maxTemplateNo + 1;
                    }
                }
                else
                {
                    drTemplate = _dsTemplate.Tables["CommunicationTemplate"].Rows[0];
                }

                dsCommunicationContent dsXML = new dsCommunicationContent();
                // A new DataRow holds DBNull in columns without a default. For a new row this
                // branch therefore builds the XML from scratch, unless the column defines a
                // default.
                if (drTemplate["TemplateContentXML"] == System.DBNull.Value)
                {
                    DataRow xmlRow = dsXML.Tables["Content"].NewRow();
                    SetContentValues(xmlRow);

                    dsXML.Tables["Content"].Rows.Add(xmlRow);
                    string xml = dsXML.GetXml();
                    drTemplate["TemplateContentXML"] = xml;
                }
                else
                {
                    // For existing content the stored XML is read back, so Content columns other
                    // than the ones set here keep their values. Only the first Content row is
                    // updated.
                    string xmlString = (String)drTemplate["TemplateContentXML"];
                    // DTDs are ignored when the stored XML is read.
                    dsXML.ReadXml(new XmlTextReader(new StringReader(xmlString)) { DtdProcessing = DtdProcessing.Ignore });

                    DataRow _xmlRow;
                    if (dsXML.Tables["Content"].Rows.Count == 0)
                    {
                        _xmlRow = dsXML.Tables["Content"].NewRow();
                    }
                    else
                    {
                        _xmlRow = dsXML.Tables["Content"].Rows[0];
                    }
                    SetContentValues(_xmlRow);

                    string xml = dsXML.GetXml();
                    drTemplate["TemplateContentXML"] = xml;
                }

                drTemplate["TemplateName"] = txtTemplateName.Text;
                // Stores the format ID, not the list index; GetTemplateData maps it back to an
                // index.
                drTemplate["TemplateFormat"] = ((CboItemOpus)cboTemplateFormat.SelectedItem).ID;

                // Both casts need a selected value. If either combo has none, the exception is
                // caught below and shown, and the row is left partly filled.
                drTemplate["Business_ID"] = (int)cboBusiness.SelectedValue;
                drTemplate["Employee_ID"] = (int)cboEmployee.SelectedValue;
                drTemplate["TemplateType"] = (int)this.tmplType;
                // Stores the opposite of the Inactive box.
                drTemplate["Active"] = !chkInactive.Checked;

                if (_new)
                {
                    _dsTemplate.Tables["CommunicationTemplate"].Rows.Add(drTemplate);
                }
            }
            catch (System.Exception e)
            {
                // Errors are shown but not rethrown, so Save goes on to send whatever changes the
                // dataset holds.
                UserMessage.ShowError(this, e.Message);
            }
        }


        /// <summary>
        /// Item counterpart of SetTemplateData: it fills row 0 of DentalRecordCommunicationItem, or
        /// a new row, and its CommunicationContentXML from the section boxes.
        /// </summary>
        private void SetItemData()
        {
            try
            {
                DataRow drItem;
                if (_new)
                {
                    drItem = _dsItem.Tables["DentalRecordCommunicationItem"].NewRow();
                    drItem["DentalRecordCommunicationItemGUID"] = Guid.NewGuid();
                    // A new item is linked to the current template GUID. It takes its name and
                    // type from template row 0 when that row exists.
                    drItem["CommunicationTemplate_GUID"] = _communicationTemplateGUID;
                    if (_dsTemplate.Tables["CommunicationTemplate"].Rows.Count > 0)
                    {
                        DataRow drTemplate = _dsTemplate.Tables["CommunicationTemplate"].Rows[0];
                        drItem["CommunicationName"] = drTemplate["TemplateName"];
                        drItem["CommunicationType"] = drTemplate["TemplateType"];
                    }
                }
                else
                {
                    drItem = _dsItem.Tables["DentalRecordCommunicationItem"].Rows[0];
                }

                dsCommunicationContent dsXML = new dsCommunicationContent();
                // Uses the same build-or-update logic as for templates, applied to
                // CommunicationContentXML.
                if (drItem["CommunicationContentXML"] == System.DBNull.Value)
                {
                    DataRow xmlRow = dsXML.Tables["Content"].NewRow();
                    SetContentValues(xmlRow);

                    dsXML.Tables["Content"].Rows.Add(xmlRow);
                    string xml = dsXML.GetXml();
                    drItem["CommunicationContentXML"] = xml;
                }
                else
                {
                    string xmlString = (String)drItem["CommunicationContentXML"];
                    dsXML.ReadXml(new XmlTextReader(new StringReader(xmlString)) { DtdProcessing = DtdProcessing.Ignore });

                    DataRow _xmlRow;
                    if (dsXML.Tables["Content"].Rows.Count == 0)
                    {
                        _xmlRow = dsXML.Tables["Content"].NewRow();
                    }
                    else
                    {
                        _xmlRow = dsXML.Tables["Content"].Rows[0];
                    }
                    SetContentValues(_xmlRow);

                    string xml = dsXML.GetXml();
                    drItem["CommunicationContentXML"] = xml;
                }

                // The new row is added only after its content is set. Save then writes
                // DentalRecord_ID into row 0, so this row must be row 0.
                if (_new)
                {
                    _dsItem.Tables["DentalRecordCommunicationItem"].Rows.Add(drItem);
                }
            }
            catch (System.Exception e)
            {
                UserMessage.ShowError(this, e.Message);
            }
        }

        /// <summary>
        /// Sets values in current datarow
        /// </summary>
        /// <param name="_xmlRow"></param>
        private void SetContentValues(DataRow _xmlRow)
        {
            // Hidden boxes are stored as empty strings, so the chosen format, which RepaintGui
            // uses to hide sections, decides which sections keep their text.
            if (rtbHeader.Visible)
            {
                _xmlRow["Header"] = rtbHeader.Rtf;
            }
            else
            {
                _xmlRow["Header"] = string.Empty;
            }

            if (rtbAddress.Visible)
            {
                _xmlRow["Address"] = rtbAddress.Rtf;
            }
            else
            {
                _xmlRow["Address"] = string.Empty;
            }

            if (rtbContent.Visible)
            {
                _xmlRow["Body"] = rtbContent.Rtf;
            }
            else
            {
                _xmlRow["Body"] = string.Empty;
            }

            if (rtbFooter.Visible)
            {
                _xmlRow["Footer"] = rtbFooter.Rtf;
            }
            else
            {
                _xmlRow["Footer"] = string.Empty;
            }

            // With the standard font checked, the font is stored as "family;size;", so Arial at 12
            // gives "Arial;12;". GetTemplateData and GetItemData parse this value back.
            if (chkStandardFont.Checked)
            {
                if (_xmlRow.Table.Columns.Contains("DefaultFont"))
                {
                    _xmlRow["DefaultFont"] = cboFontType.SelectedItem.ToString() + ";" + numericFontSize.Value.ToString() + ";";
                }
                else
                {
                    // The column is added on demand, for content XML that does not have it yet.
                    _xmlRow.Table.Columns.Add("DefaultFont");
                    _xmlRow["DefaultFont"] = cboFontType.SelectedItem.ToString() + ";" + numericFontSize.Value.ToString() + ";";
                }
            }
            else
            {
                // Unchecking removes the column, so the serialized XML has no DefaultFont and
                // loading falls back to SelectFirstFont.
                if (_xmlRow.Table.Columns.Contains("DefaultFont"))
                {
                    _xmlRow.Table.Columns.Remove("DefaultFont");
                }
            }
        }


        /// <summary>
        /// Loads row 0 of the template dataset into the controls: name, format, business and
        /// employee, type, inactive flag and the four sections, then any stored standard font. Does
        /// nothing when the dataset is null or empty.
        /// </summary>
        private void GetTemplateData()
        {
            try
            {
                if (_dsTemplate != null && _dsTemplate.Tables["CommunicationTemplate"].Rows.Count > 0)
                {
                    DataRow drTemplate = _dsTemplate.Tables["CommunicationTemplate"].Rows[0];

                    txtTemplateName.Text = Functions.NotDBNullString(drTemplate["TemplateName"]);

                    // Searches the combo for the index of the stored format ID. The last match
                    // wins, and index 0 is kept when nothing matches; for example, ID 3 sits at
                    // index 2.
                    int itemInListIndex = 0;
                    int index = 0;

                    if (cboTemplateFormat.Items.Count > 0)
                    {
                        itemInListIndex = 0;
                        index = 0;
                        foreach (CboItemOpus item in cboTemplateFormat.Items)
                        {
                            if (item.ID == Functions.NotDBNullInt(drTemplate["TemplateFormat"]))
                            {
                                itemInListIndex = index;
                            }
                            index++;
                        }
                        // Changing the index fires the format handler, which repaints for the
                        // loaded format.
                        cboTemplateFormat.SelectedIndex = itemInListIndex;

                    }

                    // SetBusinessAndEmployee loads the lists first and then selects the business
                    // before the employee.
                    SetBusinessAndEmployee(drTemplate);
                    SetTemplateType(drTemplate);


                    // The stored Active value maps to the opposite of the Inactive box.
                    chkInactive.Checked = !(Functions.NotDBNullBool(drTemplate["Active"]));

                    dsCommunicationContent dsXML = new dsCommunicationContent();
                    if (drTemplate["TemplateContentXML"] != System.DBNull.Value)
                    {
                        string xmlString = (String)drTemplate["TemplateContentXML"];
                        dsXML.ReadXml(new XmlTextReader(new StringReader(xmlString)) { DtdProcessing = DtdProcessing.Ignore });

                        if (dsXML.Tables["Content"].Rows.Count > 0)
                        {
                            // Only the first Content row is used.
                            DataRow _xmlRow = dsXML.Tables["Content"].Rows[0];

                            rtbHeader.Rtf = Functions.NotDBNullString(_xmlRow["Header"]);
                            rtbAddress.Rtf = Functions.NotDBNullString(_xmlRow["Address"]);
                            rtbContent.Rtf = Functions.NotDBNullString(_xmlRow["Body"]);
                            rtbFooter.Rtf = Functions.NotDBNullString(_xmlRow["Footer"]);

                            try
                            {
                                // _loading is raised so that setting the font list and size does
                                // not apply fonts one at a time, and checking the box does not ask
                                // the user. SetStandardFont then applies the result once.
                                _loading = true;
                                if (_xmlRow.Table.Columns.Contains("DefaultFont") && _xmlRow["DefaultFont"] != System.DBNull.Value)
                                {

                                    // Example: "Arial;12;" gives the family "Arial", the text up
                                    // to the first semicolon. The rest, ";12;", has its semicolons
                                    // turned to spaces to give " 12 ", which decimal.Parse accepts
                                    // as 12.
                                    string fontType = Functions.NotDBNullString(_xmlRow["DefaultFont"]).Substring(0, Functions.NotDBNullString(_xmlRow["DefaultFont"]).IndexOf(";"));
                                    string fontSize = Functions.NotDBNullString(_xmlRow["DefaultFont"]).Substring(Functions.NotDBNullString(_xmlRow["DefaultFont"]).IndexOf(";")).Replace(';',' ');
                                    cboFontType.SelectedItem = fontType;
                                    numericFontSize.Value = decimal.Parse(fontSize);
                                    chkStandardFont.Checked = true;
                                    SetStandardFont();
                                }
                                else
                                {
                                    // Without a stored font the list goes back to the default
                                    // font, and the boxes keep the formatting in their RTF.
                                    chkStandardFont.Checked = false;
                                    SelectFirstFont();
                                }
                                 _loading = false;
                            }
                            catch (Exception e)
                            {
                                // A value that fails to parse leaves the standard font unchecked
                                // and is only logged.
                                chkStandardFont.Checked = false;
                                _loading = false;
                                Console.WriteLine(e.Message);
                                //no font type 
                            }
                        }

                    }
                }
            }
            catch (System.Exception e)
            {
                // Other failures, such as unreadable XML, are shown to the user, and the controls
                // keep whatever was loaded up to that point.
                UserMessage.ShowError(this, e.Message);
            }
        }

        /// <summary>
        /// Applies the chosen family and size to all four boxes through ChooseDefaultFont, which
        /// does nothing unless the standard font is checked. The local variable exists because
        /// ChooseDefaultFont takes its argument by ref.
        /// </summary>
        private void SetStandardFont()
        {
            object sender = rtbHeader;
            ChooseDefaultFont(ref sender);

            sender = rtbAddress;
            ChooseDefaultFont(ref sender);

            sender = rtbContent;
            ChooseDefaultFont(ref sender);

            sender = rtbFooter;
            ChooseDefaultFont(ref sender);
        }

        /// <summary>
        /// Makes sure both lists are loaded, then selects the row's business and employee IDs,
        /// business first so the employee list matches it.
        /// </summary>
        private void SetBusinessAndEmployee(DataRow _dr)
        {
            FillCboBusiness();
            FillCboEmployee();

            cboBusiness.SelectedValue = Functions.NotDBNullInt(_dr["Business_ID"]);
            cboEmployee.SelectedValue = Functions.NotDBNullInt(_dr["Employee_ID"]);


        }

        /// <summary>
        /// Reads the stored type number into tmplType, shows its localized name (empty for types
        /// that have none) and raises TmplTypeChanged.
        /// </summary>
        private void SetTemplateType(DataRow _dr)
        {
            // The value is parsed from its text form, so a DBNull column, whose text is empty,
            // throws here.
            this.tmplType = (CommunicationTemplateType)int.Parse(_dr["TemplateType"].ToString());

            switch (tmplType)
            {
                case CommunicationTemplateType.AbsentTimeTemplate:
                    txtTmlpType.Text = General.Properties.Resources.frmCommunicationTemplate_AbsenteeLetter;
                    break;
                case CommunicationTemplateType.OtherRecieverTemplate:
                    txtTmlpType.Text = General.Properties.Resources.ResLblCommunication_TmplTypeAR;
                    break;
                case CommunicationTemplateType.BookingTemplate:
                    txtTmlpType.Text = General.Properties.Resources.ResLblCommunication_TmplTypeBook;
                    break;
                case CommunicationTemplateType.DefaultTemplate:
                    txtTmlpType.Text = General.Properties.Resources.ResLblCommunication_TmplTypeStd;
                    break;
                default:
                    txtTmlpType.Text = string.Empty;
                    break;
            }
            FireTmplTypeChanged();
        }

     
        /// <summary>
        /// Loads the content to show or print in item mode and returns it as a one-row copy of the
        /// Content table. It returns null on error or when nothing is found. index selects the
        /// patient row in DsSearchResult for tag replacement; -1 means none.
        /// </summary>
        private DataTable GetItemData(int index)
        {
            DataTable content = null;
            try
            {
                if (_dsItem != null)
                {
                    //found item data
                    if (_dsItem.Tables["DentalRecordCommunicationItem"].Rows.Count > 0)
                    {
                        // For an existing item, its template is loaded by the GUID the item refers
                        // to, to supply the format.
                        DataRow drItem = _dsItem.Tables["DentalRecordCommunicationItem"].Rows[0];
                        // The template reference is parsed from its text form; a value that is not
                        // a GUID throws, and the catch below handles it.
                        _communicationTemplateGUID = new Guid(Functions.NotDBNullString(drItem["CommunicationTemplate_GUID"]));
                        _dsTemplate = OpusGlobal.Instance().MainWebService.GetCommunicationTemplateByGUID(_communicationTemplateGUID);
                        
                        if (_dsTemplate.Tables["CommunicationTemplate"].Rows.Count > 0)
                        {
                            DataRow drTemplate = _dsTemplate.Tables["CommunicationTemplate"].Rows[0];

                            int itemInListIndex = 0;
                            int _index = 0;

                            if (cboTemplateFormat.Items.Count > 0)
                            {
                                itemInListIndex = 0;
                                _index = 0;
                                foreach (CboItemOpus item in cboTemplateFormat.Items)
                                {
                                    if (item.ID == Functions.NotDBNullInt(drTemplate["TemplateFormat"]))
                                    {
                                        itemInListIndex = _index;
                                    }
                                    _index++;
                                }
                                cboTemplateFormat.SelectedIndex = itemInListIndex;
                                // Called directly so the handler runs even when the index does not
                                // change. The layout and the public format event then always
                                // follow the loaded template.
                                cboFormatType_SelectedIndexChanged(this, new System.EventArgs());
                            }
                        }

                        dsCommunicationContent dsXML = new dsCommunicationContent();
                        if (drItem["CommunicationContentXML"] != System.DBNull.Value)
                        {
                            string xmlString = (String)drItem["CommunicationContentXML"];
                            dsXML.ReadXml(new XmlTextReader(new StringReader(xmlString)) { DtdProcessing = DtdProcessing.Ignore });

                            if (dsXML.Tables["Content"].Rows.Count > 0)
                            {
                                DataRow _xmlRow = dsXML.Tables["Content"].Rows[0];
                                // Clone copies only the schema, and ImportRow then adds a copy of
                                // the content row, so the returned table is separate from dsXML.
                                content = dsXML.Tables["Content"].Clone();
                                content.ImportRow(_xmlRow);
                                // A stored item is shown as it was saved, and no tag replacement
                                // runs in this branch.
                                rtbHeader.Rtf = Functions.NotDBNullString(_xmlRow["Header"]);
                                rtbAddress.Rtf = Functions.NotDBNullString(_xmlRow["Address"]);
                                rtbContent.Rtf = Functions.NotDBNullString(_xmlRow["Body"]);
                                rtbFooter.Rtf = Functions.NotDBNullString(_xmlRow["Footer"]);
                                // Parses the same "family;size;" value as GetTemplateData, but
                                // without raising _loading, so the font handlers run as each value
                                // is set.
                                if (_xmlRow.Table.Columns.Contains("DefaultFont") && _xmlRow["DefaultFont"] != System.DBNull.Value)
                                {

                                    string fontType = Functions.NotDBNullString(_xmlRow["DefaultFont"]).Substring(0, Functions.NotDBNullString(_xmlRow["DefaultFont"]).IndexOf(";"));
                                    string fontSize = Functions.NotDBNullString(_xmlRow["DefaultFont"]).Substring(Functions.NotDBNullString(_xmlRow["DefaultFont"]).IndexOf(";")).Replace(';', ' ');
                                    cboFontType.SelectedItem = fontType;
                                    numericFontSize.Value = decimal.Parse(fontSize);
                                    chkStandardFont.Checked = true;
                                    SetStandardFont();
                                }
                                else
                                {
                                    chkStandardFont.Checked = false;
                                    SelectFirstFont();
                                }
                            }
                        }
                    }
                    //coud not find item data
                    else if (_dsTemplate.Tables["CommunicationTemplate"].Rows.Count > 0)
                    {
                        //new item data should be added
                        _new = true;

                        // No item exists yet, so the content comes from the template, and _new
                        // makes Save create the item row.
                        DataRow drTemplate = _dsTemplate.Tables["CommunicationTemplate"].Rows[0];
                        int itemInListIndex = 0;
                        int _index = 0;

                        if (cboTemplateFormat.Items.Count > 0)
                        {
                            itemInListIndex = 0;
                            _index = 0;
                            foreach (CboItemOpus item in cboTemplateFormat.Items)
                            {
                                if (item.ID == Functions.NotDBNullInt(drTemplate["TemplateFormat"]))
                                {
                                    itemInListIndex = _index;
                                }
                                _index++;
                            }
                            cboTemplateFormat.SelectedIndex = itemInListIndex;
                            cboFormatType_SelectedIndexChanged(this, new System.EventArgs());
                        }
                        dsCommunicationContent dsXML = new dsCommunicationContent();
                        if (drTemplate["TemplateContentXML"] != System.DBNull.Value)
                        {
                            string xmlString = (String)drTemplate["TemplateContentXML"];
                            dsXML.ReadXml(new XmlTextReader(new StringReader(xmlString)) { DtdProcessing = DtdProcessing.Ignore });

                            if (dsXML.Tables["Content"].Rows.Count > 0)
                            {
                                DataRow _xmlRow = dsXML.Tables["Content"].Rows[0];
                                content = dsXML.Tables["Content"].Clone();
                                content.ImportRow(_xmlRow);

                                // When _editing is set, the boxes are reset from the text Save
                                // captured rather than from the stored template. This keeps the
                                // user's edits and gives each patient unreplaced placeholders.
                                if (_editing)
                                {
                                    rtbHeader.Rtf = Header;
                                    rtbAddress.Rtf = Address;
                                    rtbContent.Rtf = Body;
                                    rtbFooter.Rtf = Footer;
                                    DataRow drToPrint = content.Rows[0];
                                    // Replacement writes each section into the box and into
                                    // drToPrint, which is the returned row. With ReplaceTaggs
                                    // false, the row keeps the template's stored sections.
                                    ReplaceTagsWithData(index, ref drToPrint);
                                  
                                }
                                else
                                {
                                    // Otherwise the template's stored sections and font are shown,
                                    // and their tags are replaced.
                                    rtbHeader.Rtf = Functions.NotDBNullString(_xmlRow["Header"]);
                                    rtbAddress.Rtf = Functions.NotDBNullString(_xmlRow["Address"]);
                                    rtbContent.Rtf = Functions.NotDBNullString(_xmlRow["Body"]);
                                    rtbFooter.Rtf = Functions.NotDBNullString(_xmlRow["Footer"]);
                                    
                                    if (_xmlRow.Table.Columns.Contains("DefaultFont") && _xmlRow["DefaultFont"] != System.DBNull.Value)
                                    {

                                        string fontType = Functions.NotDBNullString(_xmlRow["DefaultFont"]).Substring(0, Functions.NotDBNullString(_xmlRow["DefaultFont"]).IndexOf(";"));
                                        string fontSize = Functions.NotDBNullString(_xmlRow["DefaultFont"]).Substring(Functions.NotDBNullString(_xmlRow["DefaultFont"]).IndexOf(";")).Replace(';', ' ');
                                        cboFontType.SelectedItem = fontType;
                                        numericFontSize.Value = decimal.Parse(fontSize);
                                        chkStandardFont.Checked = true;
                                        SetStandardFont();
                                    }
                                    else
                                    {
                                        chkStandardFont.Checked = false;
                                        SelectFirstFont();
                                    }

                                    DataRow drToPrint = content.Rows[0]; 
                                    ReplaceTagsWithData(index, ref drToPrint);
                                    
                                }
                            }
                        }
                    }
                }
                return content;
            }
            catch (System.Exception e)
            {
                // Errors are shown, and null is returned.
                UserMessage.ShowError(this, e.Message);
                return null;
            }
        }

        /// <summary>
        /// Rewrites certain accented capitals as RTF \'hh escapes, so a localized placeholder can
        /// be matched in an Rtf string where such letters appear in escaped form. Null or empty
        /// text gives "".
        /// </summary>
        private static string EncodeCharacters(string text)
        {
            if (string.IsNullOrEmpty(text))
            {
              return "";
            }
            // Each call maps one letter to its escape; letters not listed are left unchanged.
            return text.Replace("Ä", @"\'c4").Replace("Å", @"\'c5").Replace("Æ", @"\'c6").Replace("Í", @"\'cd").Replace("Ð", @"\'d0").Replace("Ó", @"\'d3").Replace("Ö", @"\'d6").Replace("Ø", @"\'d8").Replace("Ú", @"\'da");
        }

        /// <summary>
        /// Replaces tags in all four boxes for one recipient and stores each result both in the box
        /// and in the matching column of drToPrint. Does nothing unless ReplaceTaggs is set.
        /// </summary>
        private void ReplaceTagsWithData(int index, ref DataRow drToPrint)
        {
            if (!ReplaceTaggs)
            {
                return;
            }
            Customer patient = null;
            Int64 bookingID = 0;
           
            // The patient comes from the batch row at index, else from ActorID, else from the
            // active customer. A test print with none of these leaves patient null, and the
            // replacement methods then skip patient and guardian tags.
            if(index > -1)//printing multiple persons
            {
                DataRow dr = _dsSearchResult.Tables["Patient"].Rows[index];
                patient = _opusGlb.GetCustomer(Functions.NotDBNullInt(dr["ActorID"])).Data;
                if (tmplType == CommunicationTemplateType.BookingTemplate)
                {
                    // For booking templates the batch row's BookingID is used; TryParse leaves 0
                    // when the value is missing or not a number.
                    Int64.TryParse(dr["BookingID"].ToString(), out bookingID);
                }
            }
            else if (_actorID > 0)
            {
                //AR or AL
                patient = (PatientBase) _opusGlb.GetCustomer(_actorID).Data;
            }
            else if(!_printTest)
            {
                patient = (PatientBase) _opusGlb.ActiveCustomer;
            }
            
            // Real booking and absentee letters take business and employee data from the data set
            // the service returns. Test prints and all other types use the active business and
            // employee.
            if (tmplType == CommunicationTemplateType.BookingTemplate ||
                tmplType == CommunicationTemplateType.AbsentTimeTemplate)
            {
                if (!_printTest)
                {
                    DataSet ds;
                    // The booking ID comes from the batch row, while absentee letters use the
                    // booking ID from SetAbsenteeLetterData.
                    if (tmplType == CommunicationTemplateType.BookingTemplate)
                    {
                        ds =
                        _opusGlb.MainWebService.GetBookingDataForCommunicationItem(bookingID);
                    }
                    else
                    {
                        ds =
                            _opusGlb.MainWebService.GetAbsentBookingDataForCommunicationItem(_absentBookingID);
                    }


                    // Each box is replaced in place, and its new RTF is copied to the print row.
                    rtbHeader.Rtf = ReplaceTextForCommunicationTemplate(patient, rtbHeader.Rtf, ds);
                    drToPrint["Header"] = rtbHeader.Rtf;
                    rtbAddress.Rtf = ReplaceTextForCommunicationTemplate(patient, rtbAddress.Rtf, ds);
                    drToPrint["Address"] = rtbAddress.Rtf;
                    rtbContent.Rtf = ReplaceTextForCommunicationTemplate(patient, rtbContent.Rtf, ds);
                    drToPrint["Body"] = rtbContent.Rtf;
                    rtbFooter.Rtf = ReplaceTextForCommunicationTemplate(patient, rtbFooter.Rtf, ds);
                    drToPrint["Footer"] = rtbFooter.Rtf;
                }
                else
                {
                    // Test prints of booking or absentee letters skip the service call, so their
                    // booking and absence tags stay in place.
                    rtbHeader.Rtf = ReplaceTextForCommunicationTemplate(_opusGlb.ActiveBusiness, _opusGlb.ActiveEmployee, patient, rtbHeader.Rtf);
                    drToPrint["Header"] = rtbHeader.Rtf;
                    rtbAddress.Rtf = ReplaceTextForCommunicationTemplate(_opusGlb.ActiveBusiness, _opusGlb.ActiveEmployee, patient, rtbAddress.Rtf);
                    drToPrint["Address"] = rtbAddress.Rtf;
                    rtbContent.Rtf = ReplaceTextForCommunicationTemplate(_opusGlb.ActiveBusiness, _opusGlb.ActiveEmployee, patient, rtbContent.Rtf);
                    drToPrint["Body"] = rtbContent.Rtf;
                    rtbFooter.Rtf = ReplaceTextForCommunicationTemplate(_opusGlb.ActiveBusiness, _opusGlb.ActiveEmployee, patient, rtbFooter.Rtf);
                    drToPrint["Footer"] = rtbFooter.Rtf;
                }
            }
            else
            {
                rtbHeader.Rtf = ReplaceTextForCommunicationTemplate(_opusGlb.ActiveBusiness, _opusGlb.ActiveEmployee, patient, rtbHeader.Rtf);
                drToPrint["Header"] = rtbHeader.Rtf;
                rtbAddress.Rtf = ReplaceTextForCommunicationTemplate(_opusGlb.ActiveBusiness, _opusGlb.ActiveEmployee, patient, rtbAddress.Rtf);
                drToPrint["Address"] = rtbAddress.Rtf;
                rtbContent.Rtf = ReplaceTextForCommunicationTemplate(_opusGlb.ActiveBusiness, _opusGlb.ActiveEmployee, patient, rtbContent.Rtf);
                drToPrint["Body"] = rtbContent.Rtf;
                rtbFooter.Rtf = ReplaceTextForCommunicationTemplate(_opusGlb.ActiveBusiness, _opusGlb.ActiveEmployee, patient, rtbFooter.Rtf);
                drToPrint["Footer"] = rtbFooter.Rtf;
            }
        }

        /// <summary>
        /// Replaces tags using business and employee objects, in this order: patient (skipped in
        /// test prints), guardian and invoice guardian (only for a PatientBase), business,
        /// employee, date, then other-recipient tags for that template type outside test prints.
        /// </summary>
        private String ReplaceTextForCommunicationTemplate(OPUS.Data.Main.Business business, OPUS.Data.Main.Employee employee, 
            OPUS.Data.Main.Customer customer, String stringToReplace)
        {
            if (!_printTest)
            {
                stringToReplace = ReplaceTextCTPatient(customer, stringToReplace);
            }
            // The is test is false for null, so a null patient skips the guardian tags.
            if (customer is PatientBase)
            {
                stringToReplace = ReplaceTextGuardian((PatientBase)customer, stringToReplace);
                stringToReplace = ReplaceTextCTGuardianInvoice((PatientBase)customer, stringToReplace);
            }          
            stringToReplace = ReplaceTextCTBusiness(business, stringToReplace);
            stringToReplace = ReplaceTextCTEmployee(employee, stringToReplace);
            stringToReplace = ReplaceTextCTCustomTags(stringToReplace);
            
            if(tmplType == CommunicationTemplateType.OtherRecieverTemplate && !_printTest)
            { 
                stringToReplace = ReplaceTextCTAlternativeRecipient(stringToReplace);
            }

            return stringToReplace;
        }

        /// <summary>
        /// Variant for real booking and absentee letters. Business and employee values come from
        /// the service's data set, and booking or absence tags are filled from its first row.
        /// </summary>
        private String ReplaceTextForCommunicationTemplate(OPUS.Data.Main.Customer customer, 
            String stringToReplace,  DataSet ds)
        {
            if (!_printTest)
            {
                stringToReplace = ReplaceTextCTPatient(customer, stringToReplace);
            }
            
            if (customer is PatientBase)
            {
                stringToReplace = ReplaceTextGuardian((PatientBase)customer, stringToReplace);
                stringToReplace = ReplaceTextCTGuardianInvoice((PatientBase) customer, stringToReplace);
            }
            stringToReplace = ReplaceTextCTBusiness(ds, stringToReplace);
            stringToReplace = ReplaceTextCTEmployee(ds, stringToReplace);
            stringToReplace = ReplaceTextCTCustomTags(stringToReplace);
            // Only booking and absentee letters reach this method, so the else branch handles
            // booking tags.
            if (tmplType == CommunicationTemplateType.AbsentTimeTemplate)
            {
                stringToReplace = ReplaceTextCTAbsentTimeTags(ds, stringToReplace);
            }
            else
            {
                stringToReplace = ReplaceTextCTBookingTags(ds, stringToReplace);
            }
            return stringToReplace;
        }

        /// <summary>
        /// Each value replaces two forms of its tag: the fixed bracketed name and the localized
        /// placeholder text after EncodeCharacters. String.Replace removes the tag when the value
        /// is null.
        /// </summary>
        private String ReplaceTextCTPatient(Customer c, String textToReplace)
        {
            textToReplace = textToReplace.Replace("[PATIENT_DISPLAYED_PERSONAL_NUMBER]", c.DisplayedPersonalNo);
            textToReplace = textToReplace.Replace("[PATIENT_DISPLAYED_NAME]", c.DisplayedName);
            textToReplace = textToReplace.Replace("[PATIENT_FIRSTNAME]", c.FirstName);
            textToReplace = textToReplace.Replace("[PATIENT_LASTNAME]", c.LastName);
            textToReplace = textToReplace.Replace("[PATIENT_ADDRESS1]", c.Address1);
            textToReplace = textToReplace.Replace("[PATIENT_ADDRESS2]", c.Address2);


            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Patient_Displayed_PersonalNo), c.DisplayedPersonalNo);
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Patient_Displayed_Name), c.DisplayedName);
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Patient_FirstName), c.FirstName);
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Patient_LastName), c.LastName);
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Patient_Address1), c.Address1);
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Patient_Address2), c.Address2);


            textToReplace = textToReplace.Replace("[PATIENT_POSTAL_CODE]", c.PostalCode);
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Patient_Postal_Code), c.PostalCode);
            textToReplace = textToReplace.Replace("[PATIENT_CITY]", c.City);
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Patient_City), c.City);

            return textToReplace;
        }

        /// <summary>
        /// Builds a bracketed tag from a format text in which {0} stands for the guardian number;
        /// for example "X{0}" with 2 gives "[X2]".
        /// </summary>
        private string GuardianTag(string text, int guardianNr)
        {
            return "[" + string.Format(text, guardianNr) + "]";
        }

        /// <summary>
        /// Replaces the tags for guardian 1 and guardian 2, in fixed and localized form, with the
        /// patient's guardian fields. tmp1 to tmp7 hold the localized tags for one guardian at a
        /// time.
        /// </summary>
        private String ReplaceTextGuardian(OPUS.Data.Main.PatientBase p, String textToReplace)
        {
          
            String tmp1;
            String tmp2;
            String tmp3;
            String tmp4;
            String tmp5;
            String tmp6;
            String tmp7;

            tmp1 = GuardianTag(OPUS.UI.General.Properties.Resources.ResText_Guardian_Displayed_Name, 1);
            tmp2 = GuardianTag(General.Properties.Resources.ResText_Guardian_Firstname, 1);
            tmp3 = GuardianTag(General.Properties.Resources.ResText_Guardian_Lastname, 1);
            tmp4 = GuardianTag(General.Properties.Resources.ResText_Guardian_Address1, 1);
            tmp5 = GuardianTag(General.Properties.Resources.ResText_Guardian_Address2, 1);
            tmp6 = GuardianTag(General.Properties.Resources.ResText_Guardian_Postalcode, 1);
            tmp7 = GuardianTag(General.Properties.Resources.ResText_Guardian_City, 1);

            textToReplace = textToReplace.Replace("[GUARDIAN1_FIRSTNAME]", p.Guardian1FirstName);
            textToReplace = textToReplace.Replace("[GUARDIAN1_LASTNAME]", p.Guardian1LastName);
            textToReplace = textToReplace.Replace("[GUARDIAN1_ADDRESS1]", p.Guardian1Address1);
            textToReplace = textToReplace.Replace("[GUARDIAN1_ADDRESS2]", p.Guardian1Address2);


            textToReplace = textToReplace.Replace(EncodeCharacters(tmp1), p.Guardian1DisplayedName);
            textToReplace = textToReplace.Replace(EncodeCharacters(tmp2), p.Guardian1FirstName);
            textToReplace = textToReplace.Replace(EncodeCharacters(tmp3), p.Guardian1LastName);
            textToReplace = textToReplace.Replace(EncodeCharacters(tmp4), p.Guardian1Address1);
            textToReplace = textToReplace.Replace(EncodeCharacters(tmp5), p.Guardian1Address2);


            textToReplace = textToReplace.Replace("[GUARDIAN1_POSTAL_CODE]", p.Guardian1PostalCode);
            textToReplace = textToReplace.Replace(EncodeCharacters(tmp6), p.Guardian1PostalCode);
            textToReplace = textToReplace.Replace("[GUARDIAN1_CITY]", p.Guardian1City);
            textToReplace = textToReplace.Replace(EncodeCharacters(tmp7), p.Guardian1City);

            //Guardian2

            tmp1 = GuardianTag(General.Properties.Resources.ResText_Guardian_Displayed_Name, 2);
            // The same seven localized tags are rebuilt for guardian 2 and used below.
            tmp2 = GuardianTag(General.Properties.Resources.ResText_Guardian_Firstname, 2);
            tmp3 = GuardianTag(General.Properties.Resources.ResText_Guardian_Lastname, 2);
            tmp4 = GuardianTag(General.Properties.Resources.ResText_Guardian_Address1, 2);
            tmp5 = GuardianTag(General.Properties.Resources.ResText_Guardian_Address2, 2);
            tmp6 = GuardianTag(General.Properties.Resources.ResText_Guardian_Postalcode, 2);
            tmp7 = GuardianTag(General.Properties.Resources.ResText_Guardian_City, 2);

            
            // Guardian 2 also handles a fixed displayed-name tag.
            textToReplace = textToReplace.Replace("[GUARDIAN2_DISPLAYED_NAME]", p.Guardian2DisplayedName);
            textToReplace = textToReplace.Replace("[GUARDIAN2_FIRSTNAME]", p.Guardian2FirstName);
            textToReplace = textToReplace.Replace("[GUARDIAN2_LASTNAME]", p.Guardian2LastName);
            textToReplace = textToReplace.Replace("[GUARDIAN2_ADDRESS1]", p.Guardian2Address1);
            textToReplace = textToReplace.Replace("[GUARDIAN2_ADDRESS2]", p.Guardian2Address2);


            textToReplace = textToReplace.Replace(EncodeCharacters(tmp1), p.Guardian2DisplayedName);
            textToReplace = textToReplace.Replace(EncodeCharacters(tmp2), p.Guardian2FirstName);
            textToReplace = textToReplace.Replace(EncodeCharacters(tmp3), p.Guardian2LastName);
            textToReplace = textToReplace.Replace(EncodeCharacters(tmp4), p.Guardian2Address1);
            textToReplace = textToReplace.Replace(EncodeCharacters(tmp5), p.Guardian2Address2);


            textToReplace = textToReplace.Replace("[GUARDIAN2_POSTAL_CODE]", p.Guardian2PostalCode);
            textToReplace = textToReplace.Replace(EncodeCharacters(tmp6), p.Guardian2PostalCode);
            textToReplace = textToReplace.Replace("[GUARDIAN2_CITY]", p.Guardian2City);
            textToReplace = textToReplace.Replace(EncodeCharacters(tmp7), p.Guardian2City);

            return textToReplace;
        }

        /// <summary>
        /// Fills the invoice-guardian tags from whichever guardian is the economically responsible
        /// actor, checking guardian 1 first. When neither guardian matches, the patient's own data
        /// is used.
        /// </summary>
        private String ReplaceTextCTGuardianInvoice(PatientBase p, String textToReplace)
        {
            if(p.EconomicResp_ID == p.Guardian1ActorID)
            {
                textToReplace = textToReplace.Replace("[GUARDIAN_INVOICE_DISPLAYED_NAME]", p.Guardian1DisplayedName);
                textToReplace = textToReplace.Replace("[GUARDIAN_INVOICE_FIRSTNAME]", p.Guardian1FirstName);
                textToReplace = textToReplace.Replace("[GUARDIAN_INVOICE_LASTNAME]", p.Guardian1LastName);
                textToReplace = textToReplace.Replace("[GUARDIAN_INVOICE_ADDRESS1]", p.Guardian1Address1);
                textToReplace = textToReplace.Replace("[GUARDIAN_INVOICE_ADDRESS2]", p.Guardian1Address2);

                // These localized placeholders belong to guardian 1, so they are filled here too
                // when guardian 1 is the one billed.
                textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Guardian1_Displayed_Name), p.Guardian1DisplayedName);
                textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Guardian1_First_Name), p.Guardian1FirstName);
                textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Guardian1_Last_Name), p.Guardian1LastName);
                textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Guardian1_Address1), p.Guardian1Address1);
                textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Guardian1_Address2), p.Guardian1Address2);

                textToReplace = textToReplace.Replace("[GUARDIAN_INVOICE_POSTAL_CODE]", p.Guardian1PostalCode);
                textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Guardian1_Postal_Code), p.Guardian1PostalCode);
                textToReplace = textToReplace.Replace("[GUARDIAN_INVOICE_CITY]", p.Guardian1City);
                textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Guardian1_City), p.Guardian1City);
            }
            else if(p.EconomicResp_ID == p.Guardian2ActorID)
            {
                textToReplace = textToReplace.Replace("[GUARDIAN_INVOICE_DISPLAYED_NAME]", p.Guardian2DisplayedName);
                textToReplace = textToReplace.Replace("[GUARDIAN_INVOICE_FIRSTNAME]", p.Guardian2FirstName);
                textToReplace = textToReplace.Replace("[GUARDIAN_INVOICE_LASTNAME]", p.Guardian2LastName);
                textToReplace = textToReplace.Replace("[GUARDIAN_INVOICE_ADDRESS1]", p.Guardian2Address1);
                textToReplace = textToReplace.Replace("[GUARDIAN_INVOICE_ADDRESS2]", p.Guardian2Address2);

                textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Guardian2_Displayed_Name), p.Guardian2DisplayedName);
                textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Guardian2_First_Name), p.Guardian2FirstName);
                textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Guardian2_Last_Name), p.Guardian2LastName);
                textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Guardian2_Address1), p.Guardian2Address1);
                textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Guardian2_Address2), p.Guardian2Address2);

                textToReplace = textToReplace.Replace("[GUARDIAN_INVOICE_POSTAL_CODE]", p.Guardian2PostalCode);
                textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Guardian2_Postal_Code), p.Guardian2PostalCode);
                textToReplace = textToReplace.Replace("[GUARDIAN_INVOICE_CITY]", p.Guardian2City);
                textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Guardian2_City), p.Guardian2City);
            }
            else
            {
                textToReplace = textToReplace.Replace("[GUARDIAN_INVOICE_DISPLAYED_NAME]", p.DisplayedName);
                textToReplace = textToReplace.Replace("[GUARDIAN_INVOICE_FIRSTNAME]", p.FirstName);
                textToReplace = textToReplace.Replace("[GUARDIAN_INVOICE_LASTNAME]", p.LastName);
                textToReplace = textToReplace.Replace("[GUARDIAN_INVOICE_ADDRESS1]", p.Address1);
                textToReplace = textToReplace.Replace("[GUARDIAN_INVOICE_ADDRESS2]", p.Address2);

                // In this fallback the patient's localized placeholders are replaced as well;
                // outside test prints, ReplaceTextCTPatient has already replaced them.
                textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Patient_Displayed_Name), p.DisplayedName);
                textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Patient_FirstName), p.FirstName);
                textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Patient_LastName), p.LastName);
                textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Patient_Address1), p.Address1);
                textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Patient_Address2), p.Address2);

                textToReplace = textToReplace.Replace("[GUARDIAN_INVOICE_POSTAL_CODE]", p.PostalCode);
                textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Patient_Postal_Code), p.PostalCode);
                textToReplace = textToReplace.Replace("[GUARDIAN_INVOICE_CITY]", p.City);
                textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Patient_City), p.City);
            }
     
            return textToReplace;
        }

        /// <summary>
        /// Business tags from a Business object; the business-employee tag is the business's first
        /// and last name joined by a space.
        /// </summary>
        private String ReplaceTextCTBusiness(OPUS.Data.Main.Business business, String textToReplace)
        {
            textToReplace = textToReplace.Replace("[BUSINESS_NAME]", business.CompanyName);
            textToReplace = textToReplace.Replace("[BUSINESS_ADDRESS1]", business.Address1);
            textToReplace = textToReplace.Replace("[BUSINESS_ADDRESS2]", business.Address2);

            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Business_Name), business.CompanyName);
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Business_Address1), business.Address1);
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Business_Address2), business.Address2);

            textToReplace = textToReplace.Replace("[BUSINESS_POSTAL_CODE]", business.PostalCode);
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Business_Postal_Code), business.PostalCode);
            textToReplace = textToReplace.Replace("[BUSINESS_CITY]", business.City);
            textToReplace = textToReplace.Replace("[BUSINESS_ORGNO]", business.OrgNo);
            textToReplace = textToReplace.Replace("[BUSINESS_EMPLOYEE]", business.FirstName + " " + business.LastName);
            textToReplace = textToReplace.Replace("[BUSINESS_PHONE1]", business.PhoneWork);
            textToReplace = textToReplace.Replace("[BUSINESS_PHONE2]", business.PhoneHome);
            textToReplace = textToReplace.Replace("[BUSINESS_FAX]", business.PhoneFax);
            textToReplace = textToReplace.Replace("[BUSINESS_MOBILE]", business.PhoneMobile);
            textToReplace = textToReplace.Replace("[BUSINESS_EMAIL]", business.Email);

            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Business_City), business.City);
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Business_OrgNo), business.OrgNo);
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Business_Employee), business.FirstName + " " + business.LastName);
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Business_Phone1), business.PhoneWork);
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Business_Phone2), business.PhoneHome);
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Business_Fax), business.PhoneFax);
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Business_Mobile), business.PhoneMobile);
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Business_Email), business.Email);
            
            return textToReplace;
        }

        /// <summary>
        /// Employee tags from an Employee object; the displayed-name tag uses the combined title,
        /// first name and last name.
        /// </summary>
        private String ReplaceTextCTEmployee(OPUS.Data.Main.Employee employee, String textToReplace)
        {
            textToReplace = textToReplace.Replace("[EMPLOYEE_DISPLAYED_NAME]", employee.DisplayedTitleFirstNameLastName);
            textToReplace = textToReplace.Replace("[EMPLOYEE_TITLE]", employee.Title);
            textToReplace = textToReplace.Replace("[EMPLOYEE_FIRSTNAME]", employee.FirstName);
            textToReplace = textToReplace.Replace("[EMPLOYEE_LASTNAME]", employee.LastName);
            textToReplace = textToReplace.Replace("[EMPLOYEE_PHONE_WORK]", employee.PhoneWork);
            textToReplace = textToReplace.Replace("[EMPLOYEE_PHONE_HOME]", employee.PhoneHome);
            textToReplace = textToReplace.Replace("[EMPLOYEE_FAX]", employee.PhoneFax);
            textToReplace = textToReplace.Replace("[EMPLOYEE_MOBILE]", employee.PhoneMobile);
            textToReplace = textToReplace.Replace("[EMPLOYEE_EMAIL]", employee.Email);

            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Employee_Displayed_Name), employee.DisplayedTitleFirstNameLastName);
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Employee_Title), employee.Title);
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Employee_FirstName), employee.FirstName);
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Employee_LastName), employee.LastName);
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Employee_Phone_Work), employee.PhoneWork);
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Employee_Phone_Home), employee.PhoneHome);
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Employee_Fax), employee.PhoneFax);
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Employee_Mobile), employee.PhoneMobile);
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Employee_Email), employee.Email);
            return textToReplace;
        }

        /// <summary>
        /// The same tags from the first row of the "Business" table, whose column names differ
        /// (DisplayedName, Work, Home, Fax, Mobile). The table must have at least one row.
        /// </summary>
        private String ReplaceTextCTBusiness(DataSet ds, String textToReplace)
        {
            textToReplace = textToReplace.Replace("[BUSINESS_NAME]", ds.Tables["Business"].Rows[0]["DisplayedName"].ToString());
            textToReplace = textToReplace.Replace("[BUSINESS_ADDRESS1]", ds.Tables["Business"].Rows[0]["Address1"].ToString());
            textToReplace = textToReplace.Replace("[BUSINESS_ADDRESS2]", ds.Tables["Business"].Rows[0]["Address2"].ToString());

            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Business_Name), ds.Tables["Business"].Rows[0]["DisplayedName"].ToString());
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Business_Address1), ds.Tables["Business"].Rows[0]["Address1"].ToString());
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Business_Address2), ds.Tables["Business"].Rows[0]["Address2"].ToString());

            textToReplace = textToReplace.Replace("[BUSINESS_POSTAL_CODE]", ds.Tables["Business"].Rows[0]["PostalCode"].ToString());
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Business_Postal_Code), ds.Tables["Business"].Rows[0]["PostalCode"].ToString());
            textToReplace = textToReplace.Replace("[BUSINESS_CITY]", ds.Tables["Business"].Rows[0]["City"].ToString());
            textToReplace = textToReplace.Replace("[BUSINESS_ORGNO]", ds.Tables["Business"].Rows[0]["OrgNo"].ToString());
            textToReplace = textToReplace.Replace("[BUSINESS_EMPLOYEE]", ds.Tables["Business"].Rows[0]["FirstName"].ToString() + " " + ds.Tables["Business"].Rows[0]["LastName"].ToString());
            textToReplace = textToReplace.Replace("[BUSINESS_PHONE1]", ds.Tables["Business"].Rows[0]["Work"].ToString());
            textToReplace = textToReplace.Replace("[BUSINESS_PHONE2]", ds.Tables["Business"].Rows[0]["Home"].ToString());
            textToReplace = textToReplace.Replace("[BUSINESS_FAX]", ds.Tables["Business"].Rows[0]["Fax"].ToString());
            textToReplace = textToReplace.Replace("[BUSINESS_MOBILE]", ds.Tables["Business"].Rows[0]["Mobile"].ToString());
            textToReplace = textToReplace.Replace("[BUSINESS_EMAIL]", ds.Tables["Business"].Rows[0]["Email"].ToString());

            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Business_City), ds.Tables["Business"].Rows[0]["City"].ToString());
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Business_OrgNo), ds.Tables["Business"].Rows[0]["OrgNo"].ToString());
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Business_Employee), ds.Tables["Business"].Rows[0]["FirstName"].ToString() + " " + ds.Tables["Business"].Rows[0]["LastName"].ToString());
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Business_Phone1), ds.Tables["Business"].Rows[0]["Work"].ToString());
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Business_Phone2), ds.Tables["Business"].Rows[0]["Home"].ToString());
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Business_Fax), ds.Tables["Business"].Rows[0]["Fax"].ToString());
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Business_Mobile), ds.Tables["Business"].Rows[0]["Mobile"].ToString());
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Business_Email), ds.Tables["Business"].Rows[0]["Email"].ToString());
            
            return textToReplace;
        }

        /// <summary>
        /// Employee tags from the first row of the "Employee" table; DBNull values become ""
        /// through ToString.
        /// </summary>
        private String ReplaceTextCTEmployee(DataSet ds, String textToReplace)
        {
            textToReplace = textToReplace.Replace("[EMPLOYEE_DISPLAYED_NAME]", ds.Tables["Employee"].Rows[0]["DisplayedName"].ToString());
            textToReplace = textToReplace.Replace("[EMPLOYEE_TITLE]", ds.Tables["Employee"].Rows[0]["Title"].ToString());
            textToReplace = textToReplace.Replace("[EMPLOYEE_FIRSTNAME]", ds.Tables["Employee"].Rows[0]["FirstName"].ToString());
            textToReplace = textToReplace.Replace("[EMPLOYEE_LASTNAME]", ds.Tables["Employee"].Rows[0]["LastName"].ToString());
            textToReplace = textToReplace.Replace("[EMPLOYEE_PHONE_WORK]", ds.Tables["Employee"].Rows[0]["Work"].ToString());
            textToReplace = textToReplace.Replace("[EMPLOYEE_PHONE_HOME]", ds.Tables["Employee"].Rows[0]["Home"].ToString());
            textToReplace = textToReplace.Replace("[EMPLOYEE_FAX]", ds.Tables["Employee"].Rows[0]["Fax"].ToString());
            textToReplace = textToReplace.Replace("[EMPLOYEE_MOBILE]", ds.Tables["Employee"].Rows[0]["Mobile"].ToString());
            textToReplace = textToReplace.Replace("[EMPLOYEE_EMAIL]", ds.Tables["Employee"].Rows[0]["Email"].ToString());

            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Employee_Displayed_Name), ds.Tables["Employee"].Rows[0]["DisplayedName"].ToString());
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Employee_Title), ds.Tables["Employee"].Rows[0]["Title"].ToString());
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Employee_FirstName), ds.Tables["Employee"].Rows[0]["FirstName"].ToString());
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Employee_LastName), ds.Tables["Employee"].Rows[0]["LastName"].ToString());
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Employee_Phone_Work), ds.Tables["Employee"].Rows[0]["Work"].ToString());
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Employee_Phone_Home), ds.Tables["Employee"].Rows[0]["Home"].ToString());
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Employee_Fax), ds.Tables["Employee"].Rows[0]["Fax"].ToString());
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Employee_Mobile), ds.Tables["Employee"].Rows[0]["Mobile"].ToString());
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Employee_Email), ds.Tables["Employee"].Rows[0]["Email"].ToString());
            
            return textToReplace;
        }

        /// <summary>
        /// Replaces both date tags with today's date in the current culture's short date format.
        /// </summary>
        private String ReplaceTextCTCustomTags(String textToReplace)
        {
            textToReplace = textToReplace.Replace("[GENERAL_DATE]", DateTime.Today.ToShortDateString());
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_General_Date), DateTime.Today.ToShortDateString());
            return textToReplace;
        }

        /// <summary>
        /// Loads the alternative recipient named by AlternativeRecipientID, stores its name in
        /// AlternativeRecipientName for the journal text WriteToRecord writes, and fills the
        /// other-recipient tags.
        /// </summary>
        private String ReplaceTextCTAlternativeRecipient(String textToReplace)
        {
            OpusGlobal opusGlb = OpusGlobal.Instance();
            Customer alternativeRecipient = null;
            if (AlternativeRecipientID != 0)
            {
                alternativeRecipient = opusGlb.GetCustomer(AlternativeRecipientID).Data;
                AlternativeRecipientName = alternativeRecipient.DisplayedName;
            }
            textToReplace = textToReplace.Replace("[OTHER_RECIPIENT_DISPLAYED_NAME]", alternativeRecipient.DisplayedName);
            textToReplace = textToReplace.Replace("[OTHER_RECIPIENT_TITLE]", alternativeRecipient.Title);
            textToReplace = textToReplace.Replace("[OTHER_RECIPIENT_FIRSTNAME]", alternativeRecipient.FirstName);
            textToReplace = textToReplace.Replace("[OTHER_RECIPIENT_LASTNAME]", alternativeRecipient.LastName);
            textToReplace = textToReplace.Replace("[OTHER_RECIPIENT_ADDRESS1]", alternativeRecipient.Address1);
            textToReplace = textToReplace.Replace("[OTHER_RECIPIENT_ADDRESS2]", alternativeRecipient.Address2);

            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Other_Recipient_Displayed_Name), alternativeRecipient.DisplayedName);
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Other_Recipient_Title), alternativeRecipient.Title);
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Other_Recipient_FirstName), alternativeRecipient.FirstName);
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Other_Recipient_LastName), alternativeRecipient.LastName);
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Other_Recipient_Address1), alternativeRecipient.Address1);
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Other_Recipient_Address2), alternativeRecipient.Address2);

            textToReplace = textToReplace.Replace("[OTHER_RECIPIENT_POSTAL_CODE]", alternativeRecipient.PostalCode);
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Other_Recipient_Postal_Code), alternativeRecipient.PostalCode);
            textToReplace = textToReplace.Replace("[OTHER_RECIPIENT_CITY]", alternativeRecipient.City);
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Other_Recipient_City), alternativeRecipient.City);
            
            return textToReplace;
        }

        /// <summary>
        /// Booking tags from the first "Booking" row, formatted in the current culture. The weekday
        /// gets a leading space, the date is day, month name and year with a trailing comma, and
        /// the start is 24-hour "HH:mm" (9:05 gives "09:05"). Duration and ResourceName are
        /// inserted as text.
        /// </summary>
        private String ReplaceTextCTBookingTags(DataSet ds, String textToReplace)
        {
            textToReplace = textToReplace.Replace("[BOOKING_WEEKDAY]",  ((DateTime)ds.Tables["Booking"].Rows[0]["Start"]).ToString(" dddd"));
            textToReplace = textToReplace.Replace("[BOOKING_DATE]",  ((DateTime)ds.Tables["Booking"].Rows[0]["Start"]).ToString("dd MMMM yyyy,"));
            textToReplace = textToReplace.Replace("[BOOKING_STARTTIME]", ((DateTime)ds.Tables["Booking"].Rows[0]["Start"]).ToString("HH:mm"));
            textToReplace = textToReplace.Replace("[BOOKING_LENGTH]", ds.Tables["Booking"].Rows[0]["Duration"].ToString());
            textToReplace = textToReplace.Replace("[BOOKING_RESOURCE_NAME]", ds.Tables["Booking"].Rows[0]["ResourceName"].ToString());

            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Booking_Weekday), ((DateTime)ds.Tables["Booking"].Rows[0]["Start"]).ToString(" dddd"));
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Booking_Date), ((DateTime)ds.Tables["Booking"].Rows[0]["Start"]).ToString("dd MMMM yyyy,"));
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Booking_Starttime), ((DateTime)ds.Tables["Booking"].Rows[0]["Start"]).ToString("HH:mm"));
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Booking_Length), ds.Tables["Booking"].Rows[0]["Duration"].ToString());
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_Booking_Resource_Name), ds.Tables["Booking"].Rows[0]["ResourceName"].ToString());
            return textToReplace;
        }

        /// <summary>
        /// Absence tags from PeriodStart in the first "Period" row, using the same weekday, date
        /// and time formats as the booking tags.
        /// </summary>
        private String ReplaceTextCTAbsentTimeTags(DataSet ds, String textToReplace)
        {
            textToReplace = textToReplace.Replace("[ABSENT_TIME_WEEKDAY]", ((DateTime)ds.Tables["Period"].Rows[0]["PeriodStart"]).ToString(" dddd"));
            textToReplace = textToReplace.Replace("[ABSENT_TIME_DATE]", ((DateTime)ds.Tables["Period"].Rows[0]["PeriodStart"]).ToString("dd MMMM yyyy,"));
            textToReplace = textToReplace.Replace("[ABSENT_TIME_STARTTIME]", ((DateTime)ds.Tables["Period"].Rows[0]["PeriodStart"]).ToString("HH:mm"));

            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_AbsentTime_Weekday), ((DateTime)ds.Tables["Period"].Rows[0]["PeriodStart"]).ToString(" dddd"));
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_AbsentTime_Date), ((DateTime)ds.Tables["Period"].Rows[0]["PeriodStart"]).ToString("dd MMMM yyyy,"));
            textToReplace = textToReplace.Replace(EncodeCharacters(Resources.ctrlCommunication_AbsentTime_Starttime), ((DateTime)ds.Tables["Period"].Rows[0]["PeriodStart"]).ToString("HH:mm"));

            return textToReplace;
        }

        /// <summary>
        /// A template is valid when its name is not blank after trimming; otherwise the user is
        /// told and the name box gets focus.
        /// </summary>
        private bool ValidateData()
        {
            bool valid = false;
            if (txtTemplateName.Text.Trim() == "")
            {
                UserMessage.ShowError(this, General.Properties.Resources.ResText_CommunicationEnterTemplateName);
                txtTemplateName.Focus();
            }
            else
            {
                valid = true;
            }
            return valid;

        }

        /// <summary>
        /// Saves or prints current template
        /// </summary>
        /// <param name="print"></param>
        /// <param name="save"></param>
        /// <returns></returns>
        public bool Save(bool print, bool save)
        {
            // Returns false without doing anything when nothing is new or edited. Otherwise it
            // returns true when the work completes, and false on a validation failure or any
            // caught error.
            if (_new || _editing)
            {
                try
                {
                    // Item mode has three paths: a batch over DsSearchResult, a single ActorID or
                    // test print, and otherwise saving the current item for the active customer.
                    if (_mode == CommunicationEditorMode.CommunicationItem)
                    {
                        // ds collects the printable content rows, and communicationItemWritten
                        // records whether the batch or single path ran.
                        DataSet ds = new DataSet();
                        Boolean communicationItemWritten = false;
                        if (_dsSearchResult != null)
                        {
                            // The edited sections are captured before the loop, because
                            // GetItemData overwrites the boxes with each patient's replaced text.
                            this.Header = rtbHeader.Rtf;
                            this.Address = rtbAddress.Rtf;
                            this.Body = rtbContent.Rtf;
                            this.Footer = rtbFooter.Rtf;

                            if (_dsSearchResult.Tables.Count > 0)
                            {
                                Int32 index = 0;
                                // For each patient, GetItemData builds that patient's content. The
                                // first table is added and later ones are merged into it, so ds
                                // ends with one table holding one row per patient.
                                foreach(DataRow dr in _dsSearchResult.Tables["Patient"].Rows)
                                {
                                    
                                    communicationItemWritten = true;
                                    
                                    if (ds.Tables.Count == 0)
                                    {
                                        ds.Tables.Add(GetItemData(index));
                                    }
                                    else
                                    {
                                        ds.Tables[0].Merge(GetItemData(index));
                                    }
                                    if (save)
                                    {
                                        // SetItemData reads the boxes, which now hold this
                                        // patient's replaced text, so each saved item carries its
                                        // own patient's data.
                                        SetItemData();

                                        string workString = string.Empty;
                                        if (_dsTemplate.Tables["CommunicationTemplate"].Rows.Count > 0)
                                        {
                                            workString = Functions.NotDBNullString(_dsTemplate.Tables["CommunicationTemplate"].Rows[0]["TemplateName"]);
                                        }
                                        // A new item gets a journal record for this patient, and
                                        // the returned ID links the item row to that record.
                                        if (_new)
                                        {
                                            // Column lookup ignores case by default, so "Actorid"
                                            // finds the same column that ReplaceTagsWithData reads
                                            // as ActorID.
                                            int id = WriteToRecord(workString, (Int32)dr["Actorid"]);

                                            _dsItem.Tables["DentalRecordCommunicationItem"].Rows[0]["DentalRecord_ID"] = id;
                                        }

                                        // Only changed rows are sent. RejectChanges, a Merge of
                                        // the sent changes and AcceptChanges then leave the
                                        // dataset with those rows and nothing pending, so a later
                                        // GetChanges does not send them again.
                                        DataSet dsChanges = _dsItem.GetChanges();
                                        OpusGlobal.Instance().MainWebService.SaveDentalRecordCommunicationItemToSource(dsChanges);
                                        _dsItem.RejectChanges();
                                        _dsItem.Merge(dsChanges, false);
                                        _dsItem.AcceptChanges();
                                        // After a batch, this holds the last patient's item GUID.
                                        _communicationItemGUID = (Guid)_dsItem.Tables["DentalRecordCommunicationItem"].Rows[0]["DentalRecordCommunicationItemGuid"];
                                    }
                                    index++;
                                    // Gets a fresh item dataset for the next patient. GetItemData
                                    // then finds no item row and takes the template path, which
                                    // sets _new again.
                                    if (index < _dsSearchResult.Tables["Patient"].Rows.Count)
                                    {
                                        _dsItem = OpusGlobal.Instance().MainWebService.GetDentalRecordCommunicationItemByGUID(Guid.Empty);
                                    }
                                }
                            }
                        }
                        else if (_actorID > 0 || _printTest)
                        {
                            // Same capture as in the batch path; a test print builds the content
                            // but does not save it.
                            this.Header = rtbHeader.Rtf;
                            this.Address = rtbAddress.Rtf;
                            this.Body = rtbContent.Rtf;
                            this.Footer = rtbFooter.Rtf;
                            communicationItemWritten = true;
                            ds.Tables.Add(GetItemData(-1));
                            if (save && !_printTest)
                            {
                                SetItemData();
                                
                                string workString = string.Empty;
                                if (_dsTemplate.Tables["CommunicationTemplate"].Rows.Count > 0)
                                {
                                    workString = Functions.NotDBNullString(_dsTemplate.Tables["CommunicationTemplate"].Rows[0]["TemplateName"]);
                                }
                                if (_new)
                                {
                                    int id = WriteToRecord(workString, _actorID);

                                    _dsItem.Tables["DentalRecordCommunicationItem"].Rows[0]["DentalRecord_ID"] = id;
                                }

                                DataSet dsChanges = _dsItem.GetChanges();
                                OpusGlobal.Instance().MainWebService.SaveDentalRecordCommunicationItemToSource(dsChanges);
                                _dsItem.RejectChanges();
                                _dsItem.Merge(dsChanges, false);
                                _dsItem.AcceptChanges();
                                _communicationItemGUID =
                                    (Guid) _dsItem.Tables["DentalRecordCommunicationItem"].Rows[0][
                                        "DentalRecordCommunicationItemGuid"];
                            }
                        }

                        // Prints every row gathered in ds with the current format and type.
                        if (print)
                        {
                            CommunicationTemplateSettings tmplSettings = CommunicationTemplateSettings.PrintTemplate;
                            OpusGlobal.Instance().PrintCommunicationDocument(this, this.TemplateFormat, this.TemplateType, tmplSettings, ds);
                        }

                        // When neither path ran, the current item is saved for the active customer
                        // and the dental forms are refreshed.
                        if (communicationItemWritten)
                        {
                            _new = false;
                            _editing = false;
                        }
                        else
                        {
                            SetItemData();
                            //selected Datarow should be saved!
                            string workString = string.Empty;
                            if (_dsTemplate.Tables["CommunicationTemplate"].Rows.Count > 0)
                            {
                                workString = Functions.NotDBNullString(_dsTemplate.Tables["CommunicationTemplate"].Rows[0]["TemplateName"]);
                            }

                            if (_new)
                            {
                                // In this path the journal record is written for the active
                                // customer.
                                int id = WriteToRecord(workString, OpusGlobal.Instance().ActiveCustomer.ActorID);

                                _dsItem.Tables["DentalRecordCommunicationItem"].Rows[0]["DentalRecord_ID"] = id;
                            }

                            DataSet dsChanges = _dsItem.GetChanges();
                            OpusGlobal.Instance().MainWebService.SaveDentalRecordCommunicationItemToSource(dsChanges);
                            _dsItem.RejectChanges();
                            _dsItem.Merge(dsChanges, false);
                            _dsItem.AcceptChanges();
                            _communicationItemGUID = (Guid)_dsItem.Tables["DentalRecordCommunicationItem"].Rows[0]["DentalRecordCommunicationItemGuid"];
                            _new = false;
                            _editing = false;

                            OpusGlobal.Instance().DoRefreshDentalForms(this, false, false);
                        }
                    }
                    else
                    {
                        // Check if data is valid
                        if (ValidateData())
                        {
                            // In template mode the controls are written into the row only after
                            // validation passes.
                            SetTemplateData();


                            // Save
                            DataSet dsChanges = _dsTemplate.GetChanges();
                            OpusGlobal.Instance().MainWebService.SaveCommunicationTemplateToSource(dsChanges);
                            _dsTemplate.RejectChanges();
                            _dsTemplate.Merge(dsChanges, false);
                            _dsTemplate.AcceptChanges();
                            // The saved row's GUID becomes current, so a later CopyCurrentToNew or
                            // Delete works on this template.
                            _communicationTemplateGUID = (Guid)_dsTemplate.Tables["CommunicationTemplate"].Rows[0]["CommunicationTemplateGuid"];

                            _new = false;
                            _editing = false;
                        }
                        else
                        {
                            return false;
                        }

                    }
                    return true;
                }
                catch (SqlException ex)
                {
                    // On a database error, the pending changes of the dataset for the current mode
                    // are discarded.
                    if(_mode == CommunicationEditorMode.CommunicationItem)
                    {
                        _dsItem.RejectChanges();
                    }
                    else
                    {
                        _dsTemplate.RejectChanges();
                    }
                    
                    // One specific error code gets its own message about a document that is too
                    // big; any other SQL error shows the exception text.
                    if (ex.ErrorCode == -2146232060)
                    {
                        UserMessage.ShowError(this, General.Properties.Resources.ResCommunication_ErrorToBigDocument);
                        return false;
                    }
                    else
                    {
                        UserMessage.ShowError(this, ex.Message);
                        return false;
                    }
                }
                catch (System.Exception ex)
                {
                    // Other errors leave the dataset as it is and only show the message.
                    UserMessage.ShowError(this, ex.Message);
                    return false;
                }
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// Writes a journal record for a new communication item and returns its ID, or 0 when the
        /// service returns no record row. Absentee letters instead return the journal ID passed to
        /// SetAbsenteeLetterData and insert nothing.
        /// </summary>
        private int WriteToRecord(string templateName, int actorID)
        {
            if (tmplType == CommunicationTemplateType.AbsentTimeTemplate)
            {
                return _journalID;
            }
            
            DataRecord dataRecord = new DataRecord();


            // Fixed code and status values for this kind of record; the record is also marked
            // invoiced with an amount of 0.
            dataRecord.Code = 22601;
            dataRecord.Status = "U";
            dataRecord.BusinessLicenseID = _opusGlb.ActiveBusiness.BLID;
            dataRecord.CustomerID = actorID;
            dataRecord.EmployeeLicenseID = _opusGlb.ActiveEmployee.ELID;

            // The journal text names the template. With an alternative recipient, it uses the
            // other resource text and includes AlternativeRecipientName.
            if (AlternativeRecipientID == 0)
            {
                dataRecord.RecordText = General.Properties.Resources.ResText_CommunicationTemplate_RecordText + ", " +
                                        templateName;
            }
            else
            {
                dataRecord.RecordText = General.Properties.Resources.ResText_CommunicationTemplate_RecordTextAlt + " " + AlternativeRecipientName + ", " + templateName;
            }

            dataRecord.Invoiced = true;
            dataRecord.Amount = 0;

            // The first row's ID is read as an int, and Save writes it to the item's
            // DentalRecord_ID.
            DataSet ds = _opusGlb.InsertRecord(this, dataRecord);

            if (ds.Tables["Record"].Rows.Count > 0)
            {
                return (int)ds.Tables["Record"].Rows[0]["ID"];
            }
            else
            { 
                return 0; 
            }
        }

        /// <summary>
        /// Delete current template
        /// </summary>
        public void Delete()
        {
            // Deletes the template with the current GUID once the user confirms, then disables and
            // clears the editor and drops the dataset; CheckEditing handles the null dataset.
            try
            {
                if (DialogResult.Yes == UserMessage.ShowWarningQuestion(General.Properties.Resources.ResText_CommunicationDeleteTemplate))
                {
                    OpusGlobal.Instance().MainWebService.DeleteCommunicationTemplate(_communicationTemplateGUID);
                    EnableControls(false);
                    ClearControls();
                    _communicationTemplateGUID = Guid.Empty;
                    _dsTemplate = null;
                    _new = false;
                    _editing = false;
                }
            }
            catch (System.Exception ex)
            {
                UserMessage.ShowError(this, ex.Message);
            }
        }

        #endregion

        #region Eventhandlers

        /// <summary>
        /// Each text change reapplies the standard font when it is checked, then marks the editor
        /// edited. Rtf assignments made in code raise this too.
        /// </summary>
        private void rtbHeader_TextChanged(object sender, System.EventArgs e)
        {
            ChooseDefaultFont(ref sender);
            _editing = true;
        }

        private void rtbAddress_TextChanged(object sender, System.EventArgs e)
        {
            ChooseDefaultFont(ref sender);
            _editing = true;
        }

        /// <summary>
        /// Besides the shared steps, the body handler deals with pasting and with recall-card
        /// overflow.
        /// </summary>
        private void rtbContent_TextChanged(object sender, System.EventArgs e)
        {
            ChooseDefaultFont(ref sender);
            _editing = true;
            
            //remove highlight after pasting
            if (bPaste)
            {
                // After a Ctrl+V paste the caret moves to the start and the box takes focus, which
                // clears the highlight the paste leaves.
                rtbContent.SelectionStart = 0;
                rtbContent.Focus();
            }

            //check if there is no more room on the page -> client rect
            if (tmplFormat == CommunicationTemplateFormat.RecallCards)
            {
                // In the recall-card layouts the box is 738 wide. The message shows whenever its
                // client area is narrower than 734 pixels, unless the last key was Delete or
                // Backspace, so deleting text does not warn again.
                if (rtbContent.ClientRectangle.Width < 734 && !bBack)
                {
                    UserMessage.ShowInformation(Resources.ctrlCommunicationEditor_rtbContent_TooMuchText_Message);
                }
            }
            
        }

        private void rtbFooter_TextChanged(object sender, System.EventArgs e)
        {
            ChooseDefaultFont(ref sender);
            _editing = true;
        }
      
        private void txtTemplateName_TextChanged(object sender, EventArgs e)
        {
            _editing = true;
        }

        /// <summary>
        /// A business change made by the user reloads the employee list for that business; during
        /// loading in code it only marks the editor edited.
        /// </summary>
        private void cboBusiness_SelectedIndexChanged(object sender, EventArgs e)
        {
            _editing = true;
            if (!_loading)
            {
                FillCboEmployee();
            }
        }

        private void cboEmployee_SelectedIndexChanged(object sender, EventArgs e)
        {
            _editing = true;
        }

        /// <summary>
        /// Repaints the layout for the selected format type.
        /// </summary>
        private void cboFormatType_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            // Enum.ToObject turns the selected item's ID into the format. The layout is repainted
            // before the public event is raised, so listeners see the new layout.
            this.tmplFormat = (CommunicationTemplateFormat)Enum.ToObject(typeof(CommunicationTemplateFormat), ((CboItemOpus)cboTemplateFormat.SelectedItem).ID);
            RepaintGui();
            if (!_loading)
            {
                _editing = true;
            }

            onCboFormatTypeChanged(sender, e);
        }

        private void chkInactive_CheckedChanged(object sender, System.EventArgs e)
        {
            // Check changes made in code, such as loading the Active flag, are not counted as
            // edits.
            if (!_loading)
            {
                _editing = true;
            }
        }

        /// <summary>
        /// Format type changed eventhandler
        /// </summary>
        public event System.EventHandler cboFormatTypeSelectedChanged;
        /// <summary>
        /// Passes the original sender and args on to cboFormatTypeSelectedChanged subscribers, when
        /// there are any.
        /// </summary>
        private void onCboFormatTypeChanged(object sender, System.EventArgs e)
        {
            if (cboFormatTypeSelectedChanged != null)
            {
                cboFormatTypeSelectedChanged(sender, e);
            }
        }

        #endregion

        #region Translate

        /// <summary>
        /// Replaces the designer's captions with localized resource texts; the constructor calls
        /// it.
        /// </summary>
        public override void Translate()
        {
            lblTemplateName.Text = OPUS.UI.General.Properties.Resources.ResCommunication_TemplateName;
            lblEmployee.Text = OPUS.UI.General.Properties.Resources.ResText_Employee;
            lblBusiness.Text = OPUS.UI.General.Properties.Resources.ResText_Business;

            this.lblFormatType.Text = Properties.Resources.ctrlCommunication_lblFormatType;
            this.lblTmplType.Text = Properties.Resources.ctrlCommunication_lblTemplateType_text;
            this.grpVisibleFor.Text = Properties.Resources.ctrlCommunication_grpVisibleFor_text;
            this.grpTmlp.Text = Properties.Resources.ctrlCommunication_grpTemplateInfo_text;
            this.btnCustomizeFormat.Text = Properties.Resources.ctrlCommunication_btnFontType;
            this.btnShowTemplateInfo.Text = Properties.Resources.ctrlCommunication_btnShowTemplateInfo;
            this.lblFontStandard.Text = Properties.Resources.ctrlCommunication_fontStandard;
            this.chkStandardFont.Text = Properties.Resources.ctrlCommunication_chkStandardFont;

            this.chkInactive.Text = Properties.Resources.ctrlCommunication_chkInactive;
        }

        #endregion

        #region RepaintGUI

              /// <summary>
              /// Picks the layout routine by mode, then by format; other values leave the layout as
              /// it is.
              /// </summary>
              private void RepaintGui()
        {
            switch (_mode)
            {
                case CommunicationEditorMode.Template:
                    RepaintCommunicationTemplate();
                    break;
                case CommunicationEditorMode.CommunicationItem:
                    RepaintCommunicationItem();
                    break;
            }
        }

        /// <summary>
        /// Item layouts place every visible box relative to grpTmlp's corner. Item mode hides that
        /// group, so the sections start at the top of the control.
        /// </summary>
        private void RepaintCommunicationItem()
        {
            switch (tmplFormat)
            {
                case CommunicationTemplateFormat.Standard:
                    RepaintCommunicationItemStandardFormat();
                    break;
                case CommunicationTemplateFormat.PM_Format:
                    RepaintCommunicationItemPMFormat();
                    break;
                case CommunicationTemplateFormat.LetterWindowLeft:
                    RepaintCommunicationItemLetterWindowLeftFormat();
                    break;
                case CommunicationTemplateFormat.LetterWindowRight:
                    RepaintCommunicationItemLetterWindowRightFormat();
                    break;
                case CommunicationTemplateFormat.RecallCards:
                    RepaintCommunicationItemRecallCardsFormat();
                    break;
            }
        }

        /// <summary>
        /// Recall cards show only the body, at 738 x 360, placed 10 pixels left of the group box;
        /// with the group at (12, 0) it sits at (2, 0).
        /// </summary>
        private void RepaintCommunicationItemRecallCardsFormat()
        {
            rtbHeader.Visible = false;
            rtbAddress.Visible = false;
            rtbFooter.Visible = false;
            
            rtbContent.Location = new Point(
                    grpTmlp.Left - 10,
                    grpTmlp.Top);
            rtbContent.Size = new Size(738, 360);
        }
        /// <summary>
        /// Like the left-window layout, except that the address starts at an x equal to its own
        /// width, which puts it on the right. With the designer sizes: header at (12, 0), address
        /// at (300, 105), body at y 210 and 208 high, footer at y 423.
        /// </summary>
        private void RepaintCommunicationItemLetterWindowRightFormat()
        {
            rtbHeader.Visible = true;
            rtbHeader.Location = new Point(
                    grpTmlp.Left,
                    grpTmlp.Top);
            
            rtbAddress.Visible = true;
            rtbAddress.Location = new Point(
                    rtbAddress.Width,
                    rtbHeader.Top + rtbHeader.Height + 5);
            
            rtbContent.Location = new Point(
                    rtbContent.Left,
                    rtbAddress.Top + rtbAddress.Height + 5);
            
            rtbContent.Size = new Size(600,
               208);
            
            rtbFooter.Visible = true;
            rtbFooter.Location = new Point(
                    grpTmlp.Left,
                    rtbContent.Bottom + 5);
        }
        
        /// <summary>
        /// Stacks header, address, body and footer 5 pixels apart from the group corner. With
        /// header and address 100 high, the header is at y 0, the address at y 105, the body from y
        /// 210 to 418, and the footer at y 423. The body keeps its current Left.
        /// </summary>
        private void RepaintCommunicationItemLetterWindowLeftFormat()
        {
            rtbHeader.Visible = true;
            rtbHeader.Location = new Point(
                    grpTmlp.Left,
                    grpTmlp.Top);

            rtbAddress.Visible = true;
            rtbAddress.Location = new Point(
                    rtbHeader.Left,
                    rtbHeader.Top + rtbHeader.Height + 5);
            
            rtbContent.Location = new Point(
                    rtbContent.Left,
                    rtbAddress.Top + rtbAddress.Height + 5);
            
            rtbContent.Size = new Size(600,
               208);
            
            rtbFooter.Visible = true;
            rtbFooter.Location = new Point(
                    grpTmlp.Left,
                    rtbContent.Bottom + 5);
            
        }

        /// <summary>
        /// No address section: the header is at y 0, the body below it at y 105 and 323 high, and
        /// the footer at y 433.
        /// </summary>
        private void RepaintCommunicationItemPMFormat()
        {
            rtbHeader.Visible = true;
            rtbHeader.Location = new Point(
                    grpTmlp.Left,
                    grpTmlp.Top);
            
            rtbAddress.Visible = false;

            rtbContent.Location = new Point(
                    grpTmlp.Left,
                    rtbHeader.Bottom + 5);
            
            rtbContent.Size = new Size(600,
                323);
         
            rtbFooter.Visible = true;
            rtbFooter.Location = new Point(
                    grpTmlp.Left, 
                    rtbContent.Bottom + 5);
        }
        /// <summary>
        /// Only the body is shown, at 600 x 514 from the group corner.
        /// </summary>
        private void RepaintCommunicationItemStandardFormat()
        {
            rtbHeader.Visible = false;

            rtbAddress.Visible = false;

            rtbFooter.Visible = false;
            
            rtbContent.Location = new Point(
                    grpTmlp.Left,
                    grpTmlp.Top);
            
            rtbContent.Size = new Size(600,
                514);

        }

        /// <summary>
        /// Template layouts keep the header and footer at their designer positions and fit the body
        /// between them. They also set the widths of the control and the groups.
        /// </summary>
        private void RepaintCommunicationTemplate()
        {
            switch (tmplFormat)
            {
                case CommunicationTemplateFormat.Standard:
                    RepaintCommunicationTemplateStandardFormat();
                    break;
                case CommunicationTemplateFormat.PM_Format:
                    RepaintCommunicationTemplatePMFormat();
                    break;
                case CommunicationTemplateFormat.LetterWindowLeft:
                    RepaintCommunicationTemplateLetterWindowLeftFormat();
                    break;
                case CommunicationTemplateFormat.LetterWindowRight:
                    RepaintCommunicationTemplateLetterWindowRightFormat();
                    break;
                case CommunicationTemplateFormat.RecallCards:
                    RepaintCommunicationTemplateRecallCardsFormat();
                    break;
            }

        }

        /// <summary>
        /// Recall cards show only the body, placed at the header's top and 738 wide, with the
        /// control widened to 800 and both groups to 738. The other template layouts set these back
        /// to 620 and 600.
        /// </summary>
        private void RepaintCommunicationTemplateRecallCardsFormat()
        {
            rtbHeader.Visible = false;
            rtbAddress.Visible = false;
            rtbFooter.Visible = false;

            rtbContent.Location = new Point(
                    rtbContent.Left,
                    rtbHeader.Top);
            rtbContent.Size = new Size(738, 360);

            this.Width = 800;
            grpTmlp.Width = 738;
            grpVisibleFor.Width = 738;
        }
        /// <summary>
        /// The address moves right to an x equal to its width, landing at (300, 287) with the
        /// designer values. The body starts at 392 and is 570 - 392 - 5 = 173 high, ending 5 pixels
        /// above the footer.
        /// </summary>
        private void RepaintCommunicationTemplateLetterWindowRightFormat()
        {
            rtbHeader.Visible = true;
            
            rtbAddress.Visible = true;
            rtbAddress.Location = new Point(
                rtbAddress.Width,
                rtbHeader.Top + rtbHeader.Height + 5);
            
            rtbFooter.Visible = true;

            rtbContent.Location = new Point(
                    rtbContent.Left,
                    rtbAddress.Top + rtbAddress.Height + 5);
            
            rtbContent.Size = new Size(600, 
                rtbFooter.Top - rtbContent.Top - 5);
            
            this.Width = 620;
            grpTmlp.Width = 600;
            grpVisibleFor.Width = 600;
        }
        /// <summary>
        /// The address sits under the header at (12, 287). With the designer values, the body runs
        /// from 392 to 5 pixels above the footer and is 173 high.
        /// </summary>
        private void RepaintCommunicationTemplateLetterWindowLeftFormat()
        {
            rtbHeader.Visible = true;
            
            rtbAddress.Visible = true;
            rtbAddress.Location = new Point(
                    rtbHeader.Left,
                    rtbHeader.Top + rtbHeader.Height + 5);

            rtbFooter.Visible = true;
            
            rtbContent.Location = new Point(
                    rtbContent.Left,
                    rtbAddress.Top + rtbAddress.Height + 5);
            
            rtbContent.Size = new Size(600, 
                rtbFooter.Top - rtbContent.Top - 5);
            
            this.Width = 620;
            grpTmlp.Width = 600;
            grpVisibleFor.Width = 600;
        }

        /// <summary>
        /// The body takes the hidden address's top. With the designer values that is 288, giving a
        /// height of 570 - 288 - 5 = 277.
        /// </summary>
        private void RepaintCommunicationTemplatePMFormat()
        {
            rtbHeader.Visible = true;
            
            rtbAddress.Visible = false;

            rtbFooter.Visible = true;
            
            rtbContent.Location = new Point(
                    rtbContent.Left,
                    rtbAddress.Top);
            
            rtbContent.Size = new Size(600, 
                rtbFooter.Top - rtbContent.Top - 5);
            
            this.Width = 620;
            grpTmlp.Width = 600;
            grpVisibleFor.Width = 600;
        }
        /// <summary>
        /// The body spans from the header's top to 5 pixels above the footer's bottom. With the
        /// designer values that is 182 to 668, a height of 486.
        /// </summary>
        private void RepaintCommunicationTemplateStandardFormat()
        {
            rtbHeader.Visible = false;

            rtbAddress.Visible = false;

            rtbFooter.Visible = false;
            
            rtbContent.Location = new Point(
                    rtbContent.Left,
                    rtbHeader.Top);
            
            rtbContent.Size = new Size(600, 
                rtbFooter.Top + rtbFooter.Height - rtbContent.Top - 5);
            
            this.Width = 620;
            grpTmlp.Width = 600;
            grpVisibleFor.Width = 600;
        }

        #endregion

        #region Public property

        /// <summary>
        /// True while the editor holds a template or item that is not stored yet.
        /// </summary>
        public bool NewItem
        {
            get { return _new; }
        }

        /// <summary>
        /// True while unsaved edits exist; it returns the same value as EditingMode.
        /// </summary>
        public bool EditingItem
        {
            get { return _editing; }
        }
        #endregion

        #region Topic functions

        /// <summary>
        /// Mode values. The aliases share their values, so a check against CommunicationItem also
        /// matches BROWSE, and one against Template also matches CommunicationTemplate.
        /// </summary>
        public enum CommunicationEditorMode
        {
            Template = 0,
            CommunicationItem = 1,
            // The names 032's frmCommunicationTemplate (editing templates) and frmCommunicationItem (writing and
            // printing a document from one) set.
            CommunicationTemplate = Template,
            BROWSE = CommunicationItem
        }

        /// <summary>
        /// Inserts "[name]" at the caret of the section box that last got focus, replacing any
        /// selection; the name is p's ToString. Before any box has been entered, the text goes to a
        /// RichTextBox that is not shown.
        /// </summary>
        public void HandleTagSelected(object p)
        {
            _lastFocusRtb.SelectedText = "[" + p.ToString() + "]";
        }

        /// <summary>
        /// The Enter handlers keep _lastFocusRtb pointing at the section box the user entered last,
        /// so a tag inserted from outside goes where they were typing.
        /// </summary>
        private void rtbHeader_Enter(object sender, EventArgs e)
        {
            _lastFocusRtb = rtbHeader;
        }

        private void rtbAddress_Enter(object sender, EventArgs e)
        {
            _lastFocusRtb = rtbAddress;
        }

        private void rtbContent_Enter(object sender, EventArgs e)
        {
            _lastFocusRtb = rtbContent;
        }

        private void rtbFooter_Enter(object sender, EventArgs e)
        {
            _lastFocusRtb = rtbFooter;
        }
        #endregion

        #region Event swap tabs 18-11-2007

        private void grpVisibleFor_Enter(object sender, EventArgs e)
        {
        }
        #endregion

        #region Event handlers

        /// <summary>
        /// Shows the name and format panel and hides the font panel; btnCustomizeFormat does the
        /// reverse.
        /// </summary>
        private void btnShowTemplateInfo_Click(object sender, EventArgs e)
        {
            splitContainerFormat.Panel1Collapsed = false;
            splitContainerFormat.Panel2Collapsed = true;
        }

        private void btnCustomizeFormat_Click(object sender, EventArgs e)
        {
            splitContainerFormat.Panel1Collapsed = true;
            splitContainerFormat.Panel2Collapsed = false;
        }

        /// <summary>
        /// Keeps the size between 6 and 64 and reapplies the font unless _loading is set. Assigning
        /// Value raises this handler again: 70 becomes 64, the nested call applies the font at 64,
        /// and the outer call then applies it once more.
        /// </summary>
        private void numericFontSize_ValueChanged(object sender, EventArgs e)
        {

            decimal tmp, minFontSize, maxFontSize;
            tmp = numericFontSize.Value;
            minFontSize = 6M;
            maxFontSize = 64M;
            if (tmp < minFontSize)
            {
               numericFontSize.Value = minFontSize;
            }

            else if (tmp > maxFontSize)
            {
                numericFontSize.Value = maxFontSize;
            }
            if (!_loading)
            {
                SetStandardFont();
            }
        }

        /// <summary>
        /// Applies the chosen family and size to one box when the standard font is checked. The
        /// font is first reset to the default, then set with Regular style, or, if the family lacks
        /// Regular, with the first other style it supports in enum order (Bold, Italic, Underline,
        /// Strikeout).
        /// </summary>
        private void ChooseDefaultFont(ref object sender)
        {
            if (chkStandardFont.Checked)
            {
                try
                {
                    ((RichTextBox)sender).Font = Control.DefaultFont;
                    FontStyle fs = System.Drawing.FontStyle.Regular;
                    // Creating the family by name throws when no installed family has that name,
                    // which sends control to the catch.
                    FontFamily fam = new FontFamily(cboFontType.SelectedItem.ToString());
                    if (fam.IsStyleAvailable(fs))
                    {
                        ((RichTextBox)sender).Font = new Font(fam, (float)numericFontSize.Value, fs);
                    }
                    else 
                    {
                        foreach(FontStyle f in Enum.GetValues(typeof(System.Drawing.FontStyle)))
                        {
                            if (f != FontStyle.Regular && fam.IsStyleAvailable(f))
                            {
                                ((RichTextBox)sender).Font = new Font(fam, (float)numericFontSize.Value, f);
                                break;
                            }
                        }
                    }
                }
                catch (Exception)
                {
                    // On failure the user is told which font failed and the list returns to the
                    // default font, while the box keeps Control.DefaultFont from the first step.
                    UserMessage.ShowError(string.Format(Properties.Resources.ctrlCommunication_failedToSelectFont, cboFontType.SelectedItem.ToString()));
                    SelectFirstFont();
                }
            }
        }

        /// <summary>
        /// Changing the family reapplies it to all boxes unless _loading is set; ChooseDefaultFont
        /// does nothing while the standard font is unchecked.
        /// </summary>
        private void cboFontType_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (!_loading)
            {
                SetStandardFont();
            }
        }

       /// <summary>
       /// Checking the box asks before overwriting the fonts of all four sections. Unchecking
       /// leaves the current fonts, and DefaultFont is dropped only when the content is saved.
       /// </summary>
       private void chkStandardFont_CheckedChanged(object sender, EventArgs e)
        {
            if(!_loading)
            {
                if (chkStandardFont.Checked)
                {
                    if (DialogResult.Yes == UserMessage.ShowWarningQuestion(Properties.Resources.ctrlCommunication_replaceWithDefaultFont))
                    {
                        SetStandardFont();
                    }
                }
            }
        }


        #endregion

        /// <summary>
        /// Records whether the last key was exactly Ctrl+V, or Delete or Backspace, for
        /// rtbContent_TextChanged. Any other key clears both flags, and combinations such as
        /// Ctrl+Shift+V do not count as a paste.
        /// </summary>
        private void rtbContent_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyData == (Keys.V | Keys.Control))
            {
                bPaste = true;
            }
            else
            {
                bPaste = false;
            }

            if ((e.KeyData == Keys.Delete) || (e.KeyData == Keys.Back))
            {
                bBack = true;
            }
            else
            {
                bBack = false;
            }
        }

        #region Alternative recipient

        /// <summary>
        /// If the template uses "alternative recipient", this might contain such an ID
        /// </summary>
        public int AlternativeRecipientID
        {
            // 0 means no alternative recipient; WriteToRecord and the other-recipient tag
            // replacement both branch on it.
            set;
            get;
        }
        /// <summary>
        /// If the template uses "alternative recipient", this string will be populated with the recipients
        /// display name. This is to be used for recorddokument journal text
        /// </summary>
        public String AlternativeRecipientName
        {
            // Set by ReplaceTextCTAlternativeRecipient and read by WriteToRecord.
            set;
            get;
        }
        #endregion
        /// <summary>
        /// Assign the patient data from search results
        /// </summary>
        public DataSet DsSearchResult
        {
            // Expected to hold a "Patient" table with ActorID, plus BookingID for booking letters.
            // When it is set, Save builds and can save one item per patient row.
            get { return _dsSearchResult; }
            set { _dsSearchResult = value; }
        }

        public CommunicationEditorMode Mode
        {
            // The setter only stores the value; the layout follows on the next EnableControls call
            // or format change.
            get { return _mode; }
            set { _mode = value; }
        }

        #region Automatic documents

        /// <summary>
        /// Sets additional data for absentee letter,
        /// </summary>
        /// <param name="absentBookingID">booking id for absenteeletter</param>
        /// <param name="journalID">journal id for dentalrecord</param>
        public void SetAbsenteeLetterData(int absentBookingID, int journalID)
        {
            // Both values are used only for absentee letters: the booking ID by the tag
            // replacement and the journal ID by WriteToRecord.
            _absentBookingID = absentBookingID;
            _journalID = journalID;
        }
        #endregion

        #region Item properties
     
        /// <summary>
        /// Customer for a single document. When it is above 0 and no search result is set, Save
        /// builds the item for this customer.
        /// </summary>
        public int ActorID
        {
            get { return _actorID; }
            set { _actorID = value; }
        }
        private int _actorID;
        /// <summary>
        /// Indicates whether or not those tags in the template, which can be identified through
        /// their square brackets, shall be replaced.
        /// </summary>
        public Boolean ReplaceTaggs
        {
            // Defaults to false, in which case ReplaceTagsWithData leaves every tag in place.
            get;
            set;
        }

        /// <summary>
        /// Indicates that the document is printed as a test, without patient data
        /// </summary>
        public bool _printTest
        {
            // In test prints, patient tags, other-recipient tags and booking data are skipped, and
            // the single-recipient path of Save stores nothing.
            get;
            set;
        }

        /// <summary>
        /// Setting this property loads that template. Pending edits are offered for saving, the
        /// template is fetched and its type read from the first row, and the editor is enabled and
        /// cleared. Template mode then shows the template, and item mode prepares a new item from
        /// it. The setter is ignored while _loading is set.
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Guid CommunicationTemplateGUID
        {
            get { return _communicationTemplateGUID; }
            set
            {
                if (!_loading)
                {
                    CheckEditing();
                    _communicationTemplateGUID = value;
                    _loading = true;
                    _dsTemplate = OpusGlobal.Instance().MainWebService.GetCommunicationTemplateByGUID(_communicationTemplateGUID);
                    // Needs the service to return at least one row. The type must be known before
                    // the recipient and tag logic below runs.
                    SetTemplateType(_dsTemplate.Tables[0].Rows[0]);
                    EnableControls(true);
                    ClearControls();
                    if (_mode == CommunicationEditorMode.CommunicationItem)
                    {
                        _new = false;
                        _editing = false;
                        // An item dataset fetched by Guid.Empty. Unless that set already holds an
                        // item row, GetItemData takes the template path and marks the item new.
                        _dsItem = OpusGlobal.Instance().MainWebService.GetDentalRecordCommunicationItemByGUID(Guid.Empty);

                        Int32 index = -1;
                        if (DsSearchResult != null)
                        {
                            index = 0;
                        }
                        // Other-recipient letters ask for the recipient first. Cancelling the
                        // search stops loading here and leaves the sections cleared.
                        if (tmplType == CommunicationTemplateType.OtherRecieverTemplate && !_printTest)
                        {
                            AlternativeRecipientID = GetAlternativeRecipientID();
                            if (AlternativeRecipientID == 0)
                            {
                                return;
                            }
                        }
                        GetItemData(index);
                    }
                    else
                    {
                        // After loading, both flags are cleared, because the load itself raises
                        // handlers that set _editing.
                        GetTemplateData();
                        _new = false;
                        _editing = false;
                    }
                }
            }
        }

        /// <summary>
        /// In case a custom recipient is wanted, this method opens a customer search and returns
        /// the alternative recipient's ID
        /// </summary>
        /// <returns></returns>
        private int GetAlternativeRecipientID()
        {
            // Opens the customer search and returns the chosen customer's ID when the dialog ends
            // with OK, otherwise 0.
            CustomerSearchResult csr = OpusGlobal.Instance().OpenCustomerSearchWindow(this, ActorType.COMM, false, true, String.Empty,
                                                             String.Empty, SearchType.AccessFromMainWindow);
            if (csr.DialogResult == DialogResult.OK)
            {
                return csr.CustomerID;
            }
            else
            {
                return 0;
            }
        }

        /// <summary>
        /// Setting this property loads that stored item and shows it through GetItemData, with
        /// index 0 when search results are present and -1 otherwise. The setter is ignored while
        /// _loading is set.
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Guid CommunicationItemGUID
        {
            get { return _communicationItemGUID; }
            set
            {
                if (!_loading)
                {
                    _communicationItemGUID = value;
                    _loading = true;

                    EnableControls(true);
                    ClearControls();

                    _dsItem = OpusGlobal.Instance().MainWebService.GetDentalRecordCommunicationItemByGUID(_communicationItemGUID);

                    Int32 index = -1;
                    if (DsSearchResult != null)
                    {
                        index = 0;
                    }
                    _new = false;
                    _editing = false;
                    _loading = false;
                    GetItemData(index);
                }
            }
        }

        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public bool EditingMode
        {
            get { return _editing; }
        }

        /// <summary>
        /// Format selected in the combo; Save passes it to the print call.
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public CommunicationTemplateFormat TemplateFormat
        {
            get { return tmplFormat; }
        }

        /// <summary>
        /// Type of the loaded template; Save passes it to the print call.
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public CommunicationTemplateType TemplateType
        {
            get { return tmplType; }
        }

        #endregion
    }
}
