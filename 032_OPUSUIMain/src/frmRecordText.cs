// The predefined record-text screen, used by RecordTextUI, RecordTextData, GridHandler and TabControlHandler. It holds the record-text grid (moved between the four tab pages by GridHandler), the hidden drop-downs
// that the grid's columns use as value lists, the category/group/price list combos, the macro panel and the buttons
// RecordTextUI answers. The column captions are the frmRecordTexts_Col_* resources.
using System;
using System.Drawing;
using System.Windows.Forms;
using Infragistics.Win.UltraWinGrid;
using OPUS.Main;
using OPUS.UI.Components;
using OPUS.UI.General;

namespace OPUS.UI.Main
{
    /// <summary>
    /// All controls are public fields created by their initializers, so they exist before the
    /// constructor body runs. InitializeComponent only sizes, fills and places them, and
    /// RecordTextUI and its handlers reach them through these fields.
    /// </summary>
    public class frmRecordText : frmBase
    {
        /// <summary>The category combo: its items are the treatment code types (CboItemOpus).</summary>
        public class CategoryComboBox : OpusComboBox
        {
            /// <summary>
            /// Passes this combo and the type to LoadComboBox.IndexOfTreatmentCodeType and returns
            /// its result unchanged, so the lookup rule is that method's.
            /// </summary>
            public int IndexOfTreatmentCodeType(eTreatmentCodeType treatmentCodeType)
            {
                return LoadComboBox.IndexOfTreatmentCodeType(this, treatmentCodeType);
            }
        }

        /// <summary>
        /// Set once in the constructor. The tab-change handler and ShowPriceFormAndHandleResponse
        /// reach TabHandler, RecTextData and GrdHandler through it; the handler reads it when the
        /// event fires, not when it is wired.
        /// </summary>
        private readonly RecordTextUI _recTextUI;

        public OpusUltraGrid RecordTextGrid = new OpusUltraGrid();
        public OpusTabControl RecordTextTabControl = new OpusTabControl();
        public UltraDropDown PriceDropDown = new UltraDropDown();
        public UltraDropDown InsuranceDropDown = new UltraDropDown();
        public UltraDropDown Insurance2DropDown = new UltraDropDown();
        public UltraDropDown Insurance3DropDown = new UltraDropDown();
        public UltraDropDown insuranceTypeDropDown = new UltraDropDown();
        public UltraDropDown DiagnosisCodeDropDown = new UltraDropDown();
        public UltraDropDown MaterialDropDown = new UltraDropDown();
        public UltraDropDown TopFillingDropDown = new UltraDropDown();
        public UltraDropDown SystemDropDown = new UltraDropDown();
        public UltraDropDown IrrigationDropDown = new UltraDropDown();
        public UltraDropDown ForingDropDown = new UltraDropDown();
        public UltraDropDown EtchDropDown = new UltraDropDown();
        public UltraDropDown CementDropDown = new UltraDropDown();
        public UltraDropDown BondingDropDown = new UltraDropDown();
        public UltraDropDown GroupDropDown = new UltraDropDown();
        public UltraDropDown MeasurementDropDown = new UltraDropDown();
        public UltraDropDown ColorDropDown = new UltraDropDown();
        public UltraDropDown CodeDropDown = new UltraDropDown();
        public UltraDropDown VatDropDown = new UltraDropDown();
        public UltraDropDown TreatmentList = new UltraDropDown();

        /// <summary>
        /// As a CategoryComboBox, this field cannot be passed directly as
        /// LoadCboTreatmentCodeType's ref OpusComboBox parameter, so InitializeComponent passes a
        /// local of that type. If the loader assigned a new combo to the parameter, only the local
        /// would change.
        /// </summary>
        public CategoryComboBox cmbCategory = new CategoryComboBox();
        public OpusComboBox cmbGroup = new OpusComboBox();
        public OpusComboBox cmbPriceList = new OpusComboBox();
        public OpusComboBox cmbInsuranceList = new OpusComboBox();
        /// <summary>
        /// InitializeComponent fills it with the strings "1" to "32", so SelectedItem is a string
        /// and must be parsed to give a count.
        /// </summary>
        public OpusComboBox cmbNumberOfTreatment = new OpusComboBox();
        public Label lblPriceList = new Label();
        public Label lblNumberOfTreatment = new Label();
        public Panel NumberOfTreatments = new Panel();
        public GroupBox grpMacro = new GroupBox();
        public DataGridView gridMacroTreatments = new DataGridView();

        public OpusButton CmdNew = new OpusButton();
        public OpusButton CmdSave = new OpusButton();
        public OpusButton CmdDelete = new OpusButton();
        public OpusButton CmdSearch = new OpusButton();
        public OpusButton CmdPrint = new OpusButton();
        public OpusButton _cmdPrintPricelist = new OpusButton();
        public OpusButton CmdFilter = new OpusButton();
        public OpusButton CmdExcel = new OpusButton();
        public OpusButton CmdDeleteMacro = new OpusButton();
        public OpusButton CmdSaveMacro = new OpusButton();
        public OpusButton CmdMacro = new OpusButton();
        public OpusButton CmdClose = new OpusButton();
        public OpusButton _cmdToolBox = new OpusButton();
        public OpusButton CmdTreatmentlist = new OpusButton();
        public OpusButton CmdSupply = new OpusButton();

        /// <summary>
        /// _recTextUI is stored first, and InitializeComponent must run before Translate. Translate
        /// names TabPages[0] to [3], which exist only after InitializeComponent has added the four
        /// pages; in the other order the indexer would throw ArgumentOutOfRangeException.
        /// </summary>
        public frmRecordText(RecordTextUI recTextUI)
        {
            _recTextUI = recTextUI;
            InitializeComponent();
            Translate();
        }

        public RecordTextUI RecTextUI
        {
            get { return _recTextUI; }
        }

        /// <summary>The grid control that GridHandler moves between the tab pages.</summary>
        public OpusUltraGrid OpusGrid
        {
            get { return RecordTextGrid; }
        }

        /// <summary>
        /// Each caption property reads its resource on every call rather than caching it, so a
        /// caption follows the resource culture in force when it is read.
        /// </summary>
        public string COL_Group { get { return Properties.Resources.frmRecordTexts_Col_Group; } }
        public string COL_ProductID { get { return Properties.Resources.frmRecordTexts_Col_Productid; } }
        public string COL_Text { get { return Properties.Resources.frmRecordTexts_Col_Text; } }
        public string COL_Printouttext { get { return Properties.Resources.frmRecordTexts_Col_Printouttext; } }
        public string COL_Surfaces { get { return Properties.Resources.frmRecordTexts_Col_Surfaces; } }
        public string COL_Pricecode { get { return Properties.Resources.frmRecordTexts_Col_Pricecode; } }
        public string COL_Insuranceid { get { return Properties.Resources.frmRecordTexts_Col_Insuranceid; } }
        public string COL_Insuranceid2 { get { return Properties.Resources.frmRecordTexts_Col_Insuranceid2; } }
        public string COL_Insuranceid3 { get { return Properties.Resources.frmRecordTexts_Col_Insuranceid3; } }
        public string COL_Insurancetype { get { return Properties.Resources.frmRecordTexts_Col_Insurancetype; } }
        public string COL_DiagnosisCode { get { return Properties.Resources.frmRecordTexts_Col_DiagnosisCode; } }
        public string COL_Own { get { return Properties.Resources.frmRecordTexts_Col_Own; } }
        public string COL_Low { get { return Properties.Resources.frmRecordTexts_Col_Low; } }
        public string COL_Medium { get { return Properties.Resources.frmRecordTexts_Col_Medium; } }
        public string COL_High { get { return Properties.Resources.frmRecordTexts_Col_High; } }
        public string COL_Amount { get { return Properties.Resources.frmRecordTexts_Col_Amount; } }
        public string COL_Vat { get { return Properties.Resources.frmRecordTexts_Col_Vat; } }
        public string COL_Isperhour { get { return Properties.Resources.frmRecordTexts_Col_Isperhour; } }
        public string COL_Duration { get { return Properties.Resources.frmRecordTexts_Col_Duration; } }
        public string COL_AppbookText { get { return Properties.Resources.frmRecordTexts_Col_AppbookText; } }
        /// <summary>
        /// The property name COL_Useinschedular and the resource name
        /// frmRecordTexts_Col_Useinscheduler are spelled differently; search for both when
        /// renaming.
        /// </summary>
        public string COL_Useinschedular { get { return Properties.Resources.frmRecordTexts_Col_Useinscheduler; } }
        public string COL_TreartmentLists { get { return Properties.Resources.frmRecordTexts_Col_TreartmentLists; } }
        public string COL_Templates { get { return Properties.Resources.frmRecordTexts_Col_Templates; } }
        public string COL_Events { get { return Properties.Resources.frmRecordTexts_Col_Events; } }
        /// <summary>
        /// COL_Description returns the frmRecordTexts_Col_Header resource, so the description
        /// column's caption is changed by editing that resource.
        /// </summary>
        public string COL_Description { get { return Properties.Resources.frmRecordTexts_Col_Header; } }
        public string COL_Material { get { return Properties.Resources.frmRecordTexts_Col_Material; } }
        public string COL_Liner { get { return Properties.Resources.frmRecordTexts_Col_Liner; } }
        /// <summary>
        /// This resource name begins with lower-case frmrecordtexts, unlike the others; it must
        /// match the Resources property exactly.
        /// </summary>
        public string COL_Cement { get { return Properties.Resources.frmrecordtexts_Col_Cement; } }
        public string COL_System { get { return Properties.Resources.frmRecordTexts_Col_System; } }
        public string COL_Irrigation { get { return Properties.Resources.frmRecordTexts_Col_Irrigation; } }
        public string COL_TopFilling { get { return Properties.Resources.frmRecordTexts_Col_TopFilling; } }
        public string COL_Bonding { get { return Properties.Resources.frmRecordTexts_Col_Bonding; } }
        public string COL_Etch { get { return Properties.Resources.frmRecordTexts_Col_Etch; } }
        public string COL_Color { get { return Properties.Resources.frmRecordTexts_Col_Color; } }
        public string COL_Measurement { get { return Properties.Resources.frmRecordTexts_Col_Measurement; } }

        /// <summary>
        /// The price code cell was empty and the user chose to make a new price: the price screen opens, and the
        /// prices it saved are read again into the price and insurance drop-downs.
        /// </summary>
        public void ShowPriceFormAndHandleResponse()
        {
            // PriceListUI.DisplayDialog gets this form as owner. Only after it returns are the
            // record-text tables read again. RefreshRecordTextTables has to come before
            // ShowNewPrices, so the drop-downs are filled from the refreshed tables.
            PriceListUI priceListUI = new PriceListUI();
            priceListUI.DisplayDialog(this);
            _recTextUI.RecTextData.RefreshRecordTextTables();
            _recTextUI.GrdHandler.ShowNewPrices();
        }

        public override void Translate()
        {
            // The tab texts go by index in the page order InitializeComponent created. Several
            // buttons take their text from the *_tooltip resources, and CmdClose uses the shared
            // cancel text from OPUS.UI.General.
            Text = Properties.Resources.frmRecordTexts_Text;
            RecordTextTabControl.TabPages[0].Text = Properties.Resources.frmRecordTexts_tabPage1_Text;
            RecordTextTabControl.TabPages[1].Text = Properties.Resources.frmRecordTexts_tabPage2_Text;
            RecordTextTabControl.TabPages[2].Text = Properties.Resources.frmRecordTexts_tabPage3_Text;
            RecordTextTabControl.TabPages[3].Text = Properties.Resources.frmRecordTexts_tabPage4_Text;
            lblPriceList.Text = Properties.Resources.frmRecordTexts_lblPrices_Text;
            // Each Translate call puts the grpMacro_None caption back, replacing any caption set
            // since.
            grpMacro.Text = Properties.Resources.frmRecordTexts_grpMacro_None;
            _cmdPrintPricelist.Text = Properties.Resources.frmRecordTexts_cmdPrintPricelist_Text;
            CmdTreatmentlist.Text = Properties.Resources.frmRecordTexts_cmdTreatmentList_Text;
            CmdSupply.Text = Properties.Resources.frmRecordTexts_cmdSupply_Text;
            CmdMacro.Text = Properties.Resources.frmRecordTexts_Macro;
            CmdNew.Text = Properties.Resources.frmRecordTexts_cmdNew_tooltip;
            CmdSave.Text = Properties.Resources.frmRecordTexts_cmdSave_tooltip;
            CmdDelete.Text = Properties.Resources.frmRecordTexts_cmdDelete_tooltip;
            CmdSearch.Text = Properties.Resources.frmRecordTexts_cmdSearch_tooltip;
            _cmdToolBox.Text = Properties.Resources.frmRecordTexts_cmdToolbox_tooltip;
            CmdClose.Text = OPUS.UI.General.Properties.Resources.cmdCancel_Text;
        }

        /// <summary>
        /// Docking follows reverse z-order, so the last-added control claims its edge first.
        /// Buttons take the bottom 40 pixels, top the upper 32 and grpMacro the right 260. The tab
        /// control, added first, fills what is left: about 740 by 628 of the 1000 by 700 client
        /// area. Inside grpMacro the same rule puts CmdDeleteMacro at the very bottom, then
        /// CmdSaveMacro, then the count panel, and the macro grid fills the rest. If the Fill
        /// control were added last, the edge controls would overlap it.
        /// </summary>
        private void InitializeComponent()
        {
            SuspendLayout();
            ClientSize = new Size(1000, 700);
            KeyPreview = true;
            Name = "frmRecordText";
            StartPosition = FormStartPosition.CenterParent;

            // Top row: category, group, price list and insurance list.
            FlowLayoutPanel top = new FlowLayoutPanel { Dock = DockStyle.Top, Height = 32 };
            cmbCategory.DropDownStyle = ComboBoxStyle.DropDownList;
            cmbGroup.DropDownStyle = ComboBoxStyle.DropDownList;
            cmbPriceList.DropDownStyle = ComboBoxStyle.DropDownList;
            cmbInsuranceList.DropDownStyle = ComboBoxStyle.DropDownList;
            cmbCategory.Width = 160;
            cmbGroup.Width = 200;
            cmbPriceList.Width = 160;
            cmbInsuranceList.Width = 160;
            lblPriceList.AutoSize = true;
            top.Controls.AddRange(new Control[] { cmbCategory, cmbGroup, lblPriceList, cmbPriceList, cmbInsuranceList });
            OpusComboBox categories = cmbCategory;
            LoadComboBox.LoadCboTreatmentCodeType(ref categories, false);

            // Four tab pages: the grid starts on the first (GridHandler.AdjustGridFor*Page moves it).
            RecordTextTabControl.Dock = DockStyle.Fill;
            for (int i = 0; i < 4; i++)
                RecordTextTabControl.TabPages.Add(new TabPage());
            RecordTextGrid.Dock = DockStyle.Fill;
            RecordTextTabControl.TabPages[0].Controls.Add(RecordTextGrid);
            // A page chosen: TabControlHandler moves the grid there and shows that page's columns.
            RecordTextTabControl.SelectedIndexChanged += (s, e) => _recTextUI.TabHandler.HandleTabPageSelectedIndexChanged(_recTextUI.Category);

            // The macro panel: the treatments of the macro being edited and their count.
            grpMacro.Dock = DockStyle.Right;
            grpMacro.Width = 260;
            gridMacroTreatments.Dock = DockStyle.Fill;
            gridMacroTreatments.AllowUserToAddRows = false;
            gridMacroTreatments.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            NumberOfTreatments.Dock = DockStyle.Bottom;
            NumberOfTreatments.Height = 28;
            lblNumberOfTreatment.AutoSize = true;
            lblNumberOfTreatment.Location = new Point(4, 6);
            cmbNumberOfTreatment.Location = new Point(120, 3);
            cmbNumberOfTreatment.Width = 60;
            for (int n = 1; n <= 32; n++)
                cmbNumberOfTreatment.Items.Add(n.ToString());
            NumberOfTreatments.Controls.Add(lblNumberOfTreatment);
            NumberOfTreatments.Controls.Add(cmbNumberOfTreatment);
            grpMacro.Controls.Add(gridMacroTreatments);
            grpMacro.Controls.Add(NumberOfTreatments);
            grpMacro.Controls.Add(CmdSaveMacro);
            grpMacro.Controls.Add(CmdDeleteMacro);
            CmdSaveMacro.Dock = DockStyle.Bottom;
            CmdDeleteMacro.Dock = DockStyle.Bottom;

            FlowLayoutPanel buttons = new FlowLayoutPanel { Dock = DockStyle.Bottom, Height = 40 };
            foreach (OpusButton b in new OpusButton[] { CmdNew, CmdSave, CmdDelete, CmdSearch, CmdFilter, CmdPrint, _cmdPrintPricelist,
                CmdExcel, CmdMacro, _cmdToolBox, CmdTreatmentlist, CmdSupply, CmdClose })
            {
                b.Size = new Size(90, 32);
                buttons.Controls.Add(b);
            }

            // The drop-downs are value lists of the grid's columns and are not shown on the form themselves.
            foreach (UltraDropDown dd in new UltraDropDown[] { PriceDropDown, InsuranceDropDown, Insurance2DropDown, Insurance3DropDown,
                insuranceTypeDropDown, DiagnosisCodeDropDown, MaterialDropDown, TopFillingDropDown, SystemDropDown, IrrigationDropDown,
                ForingDropDown, EtchDropDown, CementDropDown, BondingDropDown, GroupDropDown, MeasurementDropDown, ColorDropDown,
                CodeDropDown, VatDropDown, TreatmentList })
            {
                dd.Visible = false;
                Controls.Add(dd);
            }

            Controls.Add(RecordTextTabControl);
            Controls.Add(grpMacro);
            Controls.Add(top);
            Controls.Add(buttons);
            ResumeLayout(false);
        }
    }
}
