/*
 * Loads a year's child-health statistics table through PediatricController, filters it in memory
 * and shows the result in a Syncfusion grid. The first fetch for a year caches the full table in
 * dtLoadedData; each later fetch applies LINQ filters built from the combo boxes, the moved-out
 * check box, the not-listed code list, the business and the birth month, then binds a copy of the
 * matching rows. Choosing a year clears the cache, and regenerating statistics clears it and
 * fetches again. Filter choices are restored from user settings in the constructor and written
 * back after every fetch. Grid events keep the patient count label and the header tooltips in step
 * with the bound data.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Data;
using System.Windows.Input;
using Rallavik.UI.Wpf.Base;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.EventArg;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.Global;
using OPUS.Data.Main;
using Syncfusion.Windows.ComponentModel;
using Syncfusion.Windows.Controls.Grid;
using Syncfusion.Windows.Controls.Grid.Converter;
using Application = System.Windows.Application;
using MessageBox = System.Windows.MessageBox;


namespace Rallavik.UI.Wpf.Windows
{
    /// <summary>
    /// Interaction logic for frmPediatricsStatistics.xaml
    /// </summary>
    public partial class frmPediatricsStatistics : pageBase
    {
        /// <summary>
        /// Full statistics table for the selected year, as returned by GetPedStatisticsForYear.
        /// Null means the next fetch must load it again; it is reset whenever the year changes and
        /// after statistics are regenerated, so filtering alone never goes back to the controller.
        /// </summary>
        private DataTable dtLoadedData = null;
        /// <summary>
        /// Not-listed codes ticked in listBoxNotListed. It is seeded from the SettingNotListed user
        /// setting, kept in step by CheckBox_Checked and CheckBox_Unchecked, used to narrow the
        /// "not listed" filter and written back by SaveSettings.
        /// </summary>
        private List<NotListedCode> filterNotListedCodeArray = new List<NotListedCode>();

        public frmPediatricsStatistics()
        {
            InitializeComponent();
            LoadComboBoxes();
            // Must run after LoadComboBoxes, because the saved values are item indexes into the
            // lists built there. Restoring a year index that differs from the current one raises
            // comboBoxYear_SelectionChanged, which is already hooked, so the buttons and the
            // statistics label are set up here as well.
            LoadUserSettings();
            // Set so that assigning a new ItemsSource in buttonFetchData_Click keeps the columns
            // that InitColumns builds below, instead of clearing them.
            gridDataControlPedStat.ClearAllOnItemSourceChange = false;
            this.LoadComparableMethods();
            this.InitColumns();
            this.textBlockTotalPatients.Text = "";
            // Row inserts and removals, like a change of ItemsSource, all end in UpdateRows, so
            // the patient count follows what the grid holds.
            this.gridDataControlPedStat.Model.RowsInserted += Model_RowsInserted;
            this.gridDataControlPedStat.ItemsSourceChanged += gridDataControlPedStat_ItemsSourceChanged;
            this.gridDataControlPedStat.Model.RowsRemoved += Model_RowsRemoved;
            this.gridDataControlPedStat.ColumnSizer = GridControlLengthUnitType.Star;
            this.gridDataControlPedStat.ModelLoaded += gridDataControlPedStat_ModelLoaded;
            this.gridDataControlPedStat.ItemsSourceChanged += gridDataControlPedStat_ItemsSourceChanged;
        }

        private void gridDataControlPedStat_ModelLoaded(object sender, EventArgs e)
        {
            
        }

        /// <summary>
        /// Runs on every ItemsSource assignment, including the null assignment made before each
        /// rebind in buttonFetchData_Click. The header tooltips are applied again each time.
        /// </summary>
        private void gridDataControlPedStat_ItemsSourceChanged(object sender, SyncfusionRoutedEventArgs args)
        {
            
            this.UpdateRows();
            SetToolTipsForColumnHeaders();
        }

        /// <summary>
        /// Walks the cells of grid row 0, the header row, and turns on a tooltip that uses the
        /// "tooltipTemplate" resource. The header text is matched against the same resource strings
        /// that AddNewColumn uses for HeaderText, so a renamed resource has to stay the same in
        /// both places or the header falls back to its default tooltip.
        /// </summary>
        private void SetToolTipsForColumnHeaders()
        {
            if (gridDataControlPedStat.Model != null)
            {
                for (int i = 0; i < gridDataControlPedStat.Model.ColumnCount; i++)
                {
                    var temp = gridDataControlPedStat.Model[0, i];
                    temp.ShowTooltip = true;
                    temp.TooltipTemplateKey = "tooltipTemplate";
                    // CellValue2 starts as the header text itself; a header that matches none of
                    // the branches below keeps that as its tooltip.
                    temp.CellValue2 = temp.CellValue;
                    if (temp.CellValue.Equals(Properties.Resources.frmPediatricsStatistics_Column_CustomerNo))
                    {
                        temp.CellValue2 = Properties.Resources.frmPediatricsStatistics_Column_ToolTip_CustomerNo;
                    }
                    else if (temp.CellValue.Equals(Properties.Resources.frmPediatricsStatistics_Column_DisplayedName))
                    {
                        temp.CellValue2 =
                            Properties.Resources.frmPediatricsStatistics_Column_ToolTip_DisplayedName;
                    }
                    else if (temp.CellValue.Equals(Properties.Resources.frmPediatricsStatistics_Column_DisplayedPersonalNo))
                    {
                        temp.CellValue2 =
                            Properties.Resources.frmPediatricsStatistics_Column_ToolTip_DisplayedPersonalNo;
                    }
                    else if (temp.CellValue.Equals(Properties.Resources.frmPediatricsStatistics_Column_NotListedCode))
                    {
                        temp.CellValue2 =
                            Properties.Resources.frmPediatricsStatistics_Column_ToolTip_NotListedCode;
                    }
                    else if (temp.CellValue.Equals(Properties.Resources.frmPediatricsStatistics_Column_MandatoryAge))
                    {
                        temp.CellValue2 =
                            Properties.Resources.frmPediatricsStatistics_Column_ToolTip_MandatoryAge;
                    }
                    else if (temp.CellValue.Equals(Properties.Resources.frmPediatricsStatistics_Column_ListedStartDate))
                    {
                        temp.CellValue2 =
                            Properties.Resources.frmPediatricsStatistics_Column_ToolTip_ListedStartDate;
                    }
                    else if (temp.CellValue.Equals(Properties.Resources.frmPediatricsStatistics_Column_ListedEndDate))
                    {
                        temp.CellValue2 =
                            Properties.Resources.frmPediatricsStatistics_Column_ToolTip_ListedEndDate;
                    }
                    else if (temp.CellValue.Equals(Properties.Resources.frmPediatricsStatistics_Column_Active))
                    {
                        temp.CellValue2 =
                            Properties.Resources.frmPediatricsStatistics_Column_ToolTip_Active;
                    }
                    else if (temp.CellValue.Equals(Properties.Resources.frmPediatricsStatistics_Column_CatchmentareaEndOfYearAsString))
                    {
                        temp.CellValue2 =
                            Properties.Resources.frmPediatricsStatistics_Column_ToolTip_CatchmentareaEndOfYearAsString;
                    }
                    else if (temp.CellValue.Equals(Properties.Resources.frmPediatricsStatistics_Column_RegMoved))
                    {
                        temp.CellValue2 =
                            Properties.Resources.frmPediatricsStatistics_Column_ToolTip_RegMoved;
                    }
                    else if (temp.CellValue.Equals(Properties.Resources.frmPediatricsStatistics_Column_RegQuitted))
                    {
                        temp.CellValue2 =
                            Properties.Resources.frmPediatricsStatistics_Column_ToolTip_RegQuitted;
                    }
                    else if (temp.CellValue.Equals(Properties.Resources.frmPediatricsStatistics_Column_RegDeceased))
                    {
                        temp.CellValue2 =
                            Properties.Resources.frmPediatricsStatistics_Column_ToolTip_RegDeceased;
                    }
                    else if (temp.CellValue.Equals(Properties.Resources.frmPediatricsStatistics_Column_ExaminedDatesListed))
                    {
                        temp.CellValue2 = 
                            Properties.Resources.frmPediatricsStatistics_Column_ToolTip_ExaminedDatesListed;
                    }
                    else if (temp.CellValue.Equals(Properties.Resources.frmPediatricsStatistics_Column_ExaminedDatesNotListed))
                    {
                        temp.CellValue2 =
                            Properties.Resources.frmPediatricsStatistics_Column_ToolTip_ExaminedDatesNotListed;
                        
                    }
                    else if (temp.CellValue.Equals(Properties.Resources.frmPediatricsStatistics_Column_RecallDates))
                    {
                        temp.CellValue2 =
                            Properties.Resources.frmPediatricsStatistics_Column_ToolTip_RecallDates; 
                    }
                    else if (temp.CellValue.Equals(Properties.Resources.frmPediatricsStatistics_Column_NextBookingDate))
                    {
                        temp.CellValue2 =
                            Properties.Resources.frmPediatricsStatistics_Column_ToolTip_NextBookingDate;
                    }
                    else if (temp.CellValue.Equals(Properties.Resources.frmPediatricsStatistics_Column_ActorGroups))
                    {
                        temp.CellValue2 =
                            Properties.Resources.frmPediatricsStatistics_Column_ToolTip_ActorGroups;
                    }
                }
            }
        }

        private void LoadUserSettings()
        {
            // These are positions in the lists, not values. Years are listed newest first from
            // index 2, so a saved index of 2 means the current year in whatever year the page is
            // opened, and a saved index of 3 means the year before it.
            this.comboBoxYear.SelectedIndex = Rallavik.UI.Wpf.Properties.Settings.Default.SettingSelectedYear;
            this.comboBoxMandatoryAge.SelectedIndex = Rallavik.UI.Wpf.Properties.Settings.Default.SettingMandatoryAge;
            this.comboBoxListed.SelectedIndex = Rallavik.UI.Wpf.Properties.Settings.Default.SettingListed;
            this.comboBoxIsInCatchmentArea.SelectedIndex = Rallavik.UI.Wpf.Properties.Settings.Default.SettingIsInCatchmentArea;
            this.checkBoxMovedOut.IsChecked = Rallavik.UI.Wpf.Properties.Settings.Default.SettingMoved;
            this.comboBoxExaminedInPeriod.SelectedIndex = Rallavik.UI.Wpf.Properties.Settings.Default.SettingExaminedInPeriod;
            this.cboBusiness.SelectedIndex = Rallavik.UI.Wpf.Properties.Settings.Default.SettingBusiness;
            this.cboMonth.SelectedIndex = Rallavik.UI.Wpf.Properties.Settings.Default.SettingMonth;
        }


        // When records are deleted from the record count is updated
        void Model_RowsRemoved(object sender, GridRangeRemovedEventArgs e)
        {
            this.UpdateRows();
        }

        void UpdateRows()
        {
            // SourceListCount is the number of records in the bound source, so the label shows how
            // many patients are bound to the grid.
            this.textBlockTotalPatients.Text = string.Format("Antal patienter: {0}", this.gridDataControlPedStat.Model.SourceListCount);
        }

        // When records are inserted from the record count is updated
        void Model_RowsInserted(object sender, GridRangeInsertedEventArgs e)
        {
            this.UpdateRows();
        }

        /// <summary>
        /// The order of these calls is the initial left-to-right column order. Each mapping name
        /// has to match a column of the DataView bound in buttonFetchData_Click.
        /// </summary>
        void InitColumns()
        {
            this.AddNewColumn("CustomerNo");
            this.AddNewColumn("DisplayedName");
            this.AddNewColumn("DisplayedPersonalNo");
            this.AddNewColumn("MandatoryAgeAsString");
            this.AddNewColumn("CatchmentareaEndOfYearAsString");
            this.AddNewColumn("ListedStartDate");
            this.AddNewColumn("ListedEndDate");
            this.AddNewColumn("ActiveAsString");
            this.AddNewColumn("RegMoved");
            this.AddNewColumn("RegQuitted");
            this.AddNewColumn("RegDeceased");
            this.AddNewColumn("NotListedCodeAsString");
            this.AddNewColumn("ExaminedDatesListed");
            this.AddNewColumn("ExaminedDatesNotListed");
            this.AddNewColumn("RecallDates");
            this.AddNewColumn("NextBookingDate");
            this.AddNewColumn("ActorGroups");
        }

        /// <summary>
        /// Builds one read-only grid column whose resizing, grouping, filtering, sorting and
        /// dragging are all allowed. It picks the localized header for the mapping name, and a name
        /// with no branch here gets no HeaderText.
        /// </summary>
        private void AddNewColumn(string columnName)
        {
            var newColumn = new GridDataVisibleColumn();
            newColumn.MappingName = columnName;
            newColumn.IsReadOnly = true;
            newColumn.AllowResize = true;
            newColumn.AllowGroup = true;
            newColumn.AllowFilter = true;
            newColumn.AllowSort = true;
            newColumn.AllowDrag = true;

            if (columnName.Equals("CustomerNo"))
            {
                newColumn.HeaderText = Properties.Resources.frmPediatricsStatistics_Column_CustomerNo;
            }
            else if (columnName.Equals("DisplayedName"))
            {
                newColumn.HeaderText = Properties.Resources.frmPediatricsStatistics_Column_DisplayedName;
            }
            else if (columnName.Equals("DisplayedPersonalNo"))
            {
                newColumn.HeaderText = Properties.Resources.frmPediatricsStatistics_Column_DisplayedPersonalNo;
            }
            else if (columnName.Equals("NotListedCodeAsString"))
            {
                newColumn.HeaderText = Properties.Resources.frmPediatricsStatistics_Column_NotListedCode;
            }
            else if (columnName.Equals("MandatoryAgeAsString"))
            {
                newColumn.HeaderText = Properties.Resources.frmPediatricsStatistics_Column_MandatoryAge;
            }
            else if (columnName.Equals("ListedStartDate"))
            {
                newColumn.HeaderText = Properties.Resources.frmPediatricsStatistics_Column_ListedStartDate;
                // The registration date columns are shown through a TextBlock whose text is the
                // cell's bound value passed through StringToDateConverter, with a 4-unit margin.
                // The same block is repeated for ListedEndDate, RegMoved, RegQuitted and
                // RegDeceased.
                var elementFactory = new FrameworkElementFactory(typeof(TextBlock));
                var bind = new Binding("CellBoundValue");
                bind.Converter = new StringToDateConverter();
                elementFactory.SetBinding(TextBlock.TextProperty, bind);
                var template = new DataTemplate(Type.GetType("System.String"));
                elementFactory.SetValue(TextBlock.MarginProperty, new Thickness(4));
                template.VisualTree = elementFactory;
                newColumn.CellTemplate = template;
                // Filtering is switched off only for the five columns that use the converter
                // template; every other column keeps AllowFilter true.
                newColumn.AllowFilter = false;
            }
            else if (columnName.Equals("ListedEndDate"))
            {
                newColumn.HeaderText = Properties.Resources.frmPediatricsStatistics_Column_ListedEndDate;
                var elementFactory = new FrameworkElementFactory(typeof(TextBlock));
                var bind = new Binding("CellBoundValue");
                bind.Converter = new StringToDateConverter();
                elementFactory.SetBinding(TextBlock.TextProperty, bind);
                var template = new DataTemplate(Type.GetType("System.String"));
                elementFactory.SetValue(TextBlock.MarginProperty, new Thickness(4));
                template.VisualTree = elementFactory;
                newColumn.CellTemplate = template;
                newColumn.AllowFilter = false;
            }
            else if (columnName.Equals("ActiveAsString"))
            {
                newColumn.HeaderText = Properties.Resources.frmPediatricsStatistics_Column_Active;
            }
            else if (columnName.Equals("CatchmentareaEndOfYearAsString"))
            {
                newColumn.HeaderText = Properties.Resources.frmPediatricsStatistics_Column_CatchmentareaEndOfYearAsString;
            }
            else if (columnName.Equals("RegMoved"))
            {
                newColumn.HeaderText = Properties.Resources.frmPediatricsStatistics_Column_RegMoved;
                var elementFactory = new FrameworkElementFactory(typeof(TextBlock));
                var bind = new Binding("CellBoundValue");
                bind.Converter = new StringToDateConverter();
                elementFactory.SetBinding(TextBlock.TextProperty, bind);
                var template = new DataTemplate(Type.GetType("System.String"));
                elementFactory.SetValue(TextBlock.MarginProperty, new Thickness(4));
                template.VisualTree = elementFactory;
                newColumn.CellTemplate = template;
                newColumn.AllowFilter = false;
            }
            else if (columnName.Equals("RegQuitted"))
            {
                newColumn.HeaderText = Properties.Resources.frmPediatricsStatistics_Column_RegQuitted;
                var elementFactory = new FrameworkElementFactory(typeof(TextBlock));
                var bind = new Binding("CellBoundValue");
                bind.Converter = new StringToDateConverter();
                elementFactory.SetBinding(TextBlock.TextProperty, bind);
                var template = new DataTemplate(Type.GetType("System.String"));
                elementFactory.SetValue(TextBlock.MarginProperty, new Thickness(4));
                template.VisualTree = elementFactory;
                newColumn.CellTemplate = template;
                newColumn.AllowFilter = false;
            }
            else if (columnName.Equals("RegDeceased"))
            {
                newColumn.HeaderText = Properties.Resources.frmPediatricsStatistics_Column_RegDeceased;
                var elementFactory = new FrameworkElementFactory(typeof(TextBlock));
                var bind = new Binding("CellBoundValue");
                bind.Converter = new StringToDateConverter();
                elementFactory.SetBinding(TextBlock.TextProperty, bind);
                var template = new DataTemplate(Type.GetType("System.String"));
                elementFactory.SetValue(TextBlock.MarginProperty, new Thickness(4));
                template.VisualTree = elementFactory;
                newColumn.CellTemplate = template;
                newColumn.AllowFilter = false;
            }
            else if (columnName.Equals("ExaminedDatesListed"))
            {
                newColumn.HeaderText = Properties.Resources.frmPediatricsStatistics_Column_ExaminedDatesListed;
            }
            else if (columnName.Equals("ExaminedDatesNotListed"))
            {
                newColumn.HeaderText = Properties.Resources.frmPediatricsStatistics_Column_ExaminedDatesNotListed;
            }
            else if (columnName.Equals("RecallDates"))
            {
                newColumn.HeaderText = Properties.Resources.frmPediatricsStatistics_Column_RecallDates;
            }
            else if (columnName.Equals("NextBookingDate"))
            {
                newColumn.HeaderText = Properties.Resources.frmPediatricsStatistics_Column_NextBookingDate;
            }
            else if (columnName.Equals("ActorGroups"))
            {
                newColumn.HeaderText = Properties.Resources.frmPediatricsStatistics_Column_ActorGroups;
            }

            this.gridDataControlPedStat.VisibleColumns.Add(newColumn);
        }

        void LoadComparableMethods()
        {
            // NullFilterText is the only grid option set here; it is called from the constructor
            // before the columns are added.
            this.gridDataControlPedStat.NullFilterText = "";
        }

        private void LoadComboBoxes()
        {
            // Indexes 0 and 1 are placeholder entries; comboBoxYear_SelectionChanged never leaves
            // either one selected. Both buttons stay disabled until a real year is chosen.
            comboBoxYear.Items.Add("Välj år");
            comboBoxYear.Items.Add("-------");
            comboBoxYear.SelectedIndex = 0;
            buttonFetchData.IsEnabled = false;
            buttonUpdateStatistics.IsEnabled = false;
            // Hooked after SelectedIndex is set to 0, so that assignment does not run the handler;
            // later index changes, such as the one in LoadUserSettings, do.
            comboBoxYear.SelectionChanged += comboBoxYear_SelectionChanged;
            // Adds years from the current year down to 2005. For example, in 2025 this adds 21
            // entries, from "2025" at index 2 to "2005" at index 22.
            for (int i = DateTime.Now.Year; i > 2004; i--)
            {
                comboBoxYear.Items.Add(i.ToString());
            }

            // The short keys 0, 1 and 2 ("Alla", "Ja", "Nej") are cast straight to FilterOptions
            // in buttonFetchData_Click, so they must keep the enum values each label stands for.
            // The same layout is repeated for the three combos below.
            Dictionary<short, string> filterOptionForMandatoryAge = new Dictionary<short, string>();
            filterOptionForMandatoryAge.Add(0, "Alla");
            filterOptionForMandatoryAge.Add(1, "Ja");
            filterOptionForMandatoryAge.Add(2, "Nej");
            comboBoxMandatoryAge.ItemsSource = filterOptionForMandatoryAge;
            comboBoxMandatoryAge.DisplayMemberPath = "Value";
            comboBoxMandatoryAge.SelectedIndex = 0;

            Dictionary<short, string> filterOptionForIsInCatchmentArea = new Dictionary<short, string>();
            filterOptionForIsInCatchmentArea.Add(0, "Alla");
            filterOptionForIsInCatchmentArea.Add(1, "Ja");
            filterOptionForIsInCatchmentArea.Add(2, "Nej");
            comboBoxIsInCatchmentArea.ItemsSource = filterOptionForIsInCatchmentArea;
            comboBoxIsInCatchmentArea.DisplayMemberPath = "Value";
            comboBoxIsInCatchmentArea.SelectedIndex = 0;

            Dictionary<short, string> filterOptionForExaminedInPeriod = new Dictionary<short, string>();
            filterOptionForExaminedInPeriod.Add(0, "Alla");
            filterOptionForExaminedInPeriod.Add(1, "Ja");
            filterOptionForExaminedInPeriod.Add(2, "Nej");
            comboBoxExaminedInPeriod.ItemsSource = filterOptionForExaminedInPeriod;
            comboBoxExaminedInPeriod.DisplayMemberPath = "Value";
            comboBoxExaminedInPeriod.SelectedIndex = 0;

            Dictionary<short, string> filterOptionForListed = new Dictionary<short, string>();
            filterOptionForListed.Add(0, "Alla");
            filterOptionForListed.Add(1, "Ja");
            filterOptionForListed.Add(2, "Nej");
            this.comboBoxListed.ItemsSource = filterOptionForListed;
            this.comboBoxListed.DisplayMemberPath = "Value";
            this.comboBoxListed.SelectedIndex = 0;

            var listItems = new List<CheckedListBoxItem>();
            for (short i = 1; i < 7; i++)
            {
                // SettingNotListed has to hold at least six ';'-separated integers, one per code 1
                // to 6 in order, where 1 means ticked. For example "1;0;0;1;0;0" ticks codes 1 and
                // 4 and puts them into filterNotListedCodeArray. A shorter or non-numeric value
                // makes Split indexing or int.Parse throw here, in the constructor.
                bool isChecked = (int.Parse(Rallavik.UI.Wpf.Properties.Settings.Default.SettingNotListed.Split(';')[i - 1]) == 1) ? true : false;
                // Each item's id is the short code value; CheckBox_Checked and SaveSettings rely
                // on that id to map a box back to its NotListedCode.
                var item = new CheckedListBoxItem(i, PediatricController.GetNotListedString((NotListedCode)i), isChecked);
                listItems.Add(item);
                if (isChecked)
                {
                    this.filterNotListedCodeArray.Add((NotListedCode)i);
                }
            }
            this.listBoxNotListed.ItemsSource = listItems;
            // Disabled here; comboBoxListed_SelectionChanged enables it only while the "Nej" entry
            // of comboBoxListed is selected, the only case in which the ticked codes narrow the
            // result.
            this.listBoxNotListed.IsEnabled = false;

            Dictionary<int, string> months = new Dictionary<int, string>();
            // Key 0 means no month filter; keys 1 to 12 are compared with the month of BirthDate
            // in buttonFetchData_Click.
            months.Add(0, "<Alla>");
            months.Add(1, "Jan");
            months.Add(2, "Feb");
            months.Add(3, "Mar");
            months.Add(4, "Apr");
            months.Add(5, "Maj");
            months.Add(6, "Jun");
            months.Add(7, "Jul");
            months.Add(8, "Aug");
            months.Add(9, "Sep");
            months.Add(10, "Okt");
            months.Add(11, "Nov");
            months.Add(12, "Dec");
            cboMonth.ItemsSource = months;
            cboMonth.DisplayMemberPath = "Value";
            cboMonth.SelectedIndex = 0;

            // The items end up as DataRowView rows with an "ActorID" column, as
            // buttonFetchData_Click reads them; an ActorID of "0" means no business filter.
            LoadBusiness(cboBusiness, true, true, "");
            cboBusiness.SelectedIndex = 0;
        }

        /// <summary>
        /// Any year change makes the cached table stale and refreshes the label that shows when the
        /// year's statistics were last generated.
        /// </summary>
        void comboBoxYear_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            buttonFetchData.IsEnabled = true;
            buttonUpdateStatistics.IsEnabled = true;

            if (sender == this.comboBoxYear)
            {
                this.dtLoadedData = null;
            }

            // Setting the index to 2 raises SelectionChanged again, and the nested call re-enables
            // both buttons and updates the label for index 2. A placeholder choice therefore ends
            // with the newest year selected and both buttons enabled, after which this outer call
            // checks the same year once more.
            if (comboBoxYear.SelectedIndex < 2)
            {
                buttonUpdateStatistics.IsEnabled = false;
                buttonFetchData.IsEnabled = false;
                comboBoxYear.SelectedIndex = 2;
            }
            // The items are plain strings, so SelectedValue is the year text itself. A null result
            // means no statistics exist yet for that year, and the label is emptied.
            var statisticsDate = PediatricController.CheckIfPedStatisticsTableExists(comboBoxYear.SelectedValue.ToString());
            if (statisticsDate != null)
            {
                this.labelStatYear.Content = string.Format("Senast uppdaterade data för statistikunderlag är {0}", statisticsDate.Value.ToShortDateString() + " " + statisticsDate.Value.ToShortTimeString());
            }
            else
            {
                this.labelStatYear.Content = "";
            }
        }

        private void buttonClose_Click(object sender, RoutedEventArgs e)
        {
            
        }

        /// <summary>
        /// Loads the year's table if it is not cached, narrows it with every active filter and
        /// binds the result to the grid. Settings are saved after success or failure, because
        /// SaveSettings runs outside the try.
        /// </summary>
        private void buttonFetchData_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                this.Cursor = Cursors.Wait;
                if (dtLoadedData == null)
                {
                    var statisticsDate = PediatricController.CheckIfPedStatisticsTableExists(comboBoxYear.SelectedValue.ToString());
                    if (statisticsDate != null)
                    {
                        this.labelStatYear.Content = string.Format("Senast uppdaterade data för statistikunderlag är {0}", statisticsDate.Value.ToShortDateString() + " " + statisticsDate.Value.ToShortTimeString());
                    }
                    else
                    {
                        this.labelStatYear.Content = "";
                    }
                    // Passing false reads the existing statistics rather than regenerating them;
                    // only the first table of the returned set is kept.
                    this.dtLoadedData = PediatricController.GetPedStatisticsForYear(comboBoxYear.SelectedItem.ToString(), false).Tables[0];
                }

                // Each combo's selected item is its KeyValuePair from LoadComboBoxes, and the
                // short key is cast to FilterOptions.
                FilterOptions isListedFilterOptions = (FilterOptions)((KeyValuePair<short, string>)this.comboBoxListed.Items[this.comboBoxListed.SelectedIndex]).Key;
                FilterOptions isMandatoryAgeFilterOptions = (FilterOptions)((KeyValuePair<short, string>)this.comboBoxMandatoryAge.Items[this.comboBoxMandatoryAge.SelectedIndex]).Key;
                FilterOptions isInCatchmentAreaFilterOptions = (FilterOptions)((KeyValuePair<short, string>)this.comboBoxIsInCatchmentArea.Items[this.comboBoxIsInCatchmentArea.SelectedIndex]).Key;
                FilterOptions isExaminedInPeriodFilterOptions = (FilterOptions)((KeyValuePair<short, string>)this.comboBoxExaminedInPeriod.Items[this.comboBoxExaminedInPeriod.SelectedIndex]).Key;
                // An unticked box adds no moved-out filter at all; it does not limit the result to
                // patients who have not moved.
                bool isMovedOut = (bool)this.checkBoxMovedOut.IsChecked;

                if (dtLoadedData != null)
                {
                    // The query is only composed here. The Where clauses below stack up and
                    // nothing is evaluated until Count() and CopyToDataTable() near the end, which
                    // is also when the business and month combos are read inside the lambdas.
                    var queryResult = from o in dtLoadedData.AsEnumerable()
                        select o;

                    var returnedTable = queryResult.CopyToDataTable().AsDataView();
                    if (isMovedOut)
                    {
                        queryResult = queryResult.Where(o => o.Field<bool>("Moved") == isMovedOut);
                    }

                    // The same three-way rule holds for this filter and the next two: ViewAll adds
                    // nothing, ViewIncluded keeps rows whose flag is true, and any other option
                    // keeps rows whose flag is false.
                    if (isMandatoryAgeFilterOptions != FilterOptions.ViewAll)
                    {
                        queryResult = queryResult.Where(
                            o => o.Field<bool>("MandatoryAge") == (isMandatoryAgeFilterOptions == FilterOptions.ViewIncluded ? true : false));
                    }

                    if (isInCatchmentAreaFilterOptions != FilterOptions.ViewAll)
                    {
                        queryResult = queryResult.Where(
                            o => o.Field<bool>("CatchmentAreaEndOfYear") == (isInCatchmentAreaFilterOptions == FilterOptions.ViewIncluded ? true : false));

                    }

                    if (isExaminedInPeriodFilterOptions != FilterOptions.ViewAll)
                    {
                        queryResult = queryResult.Where(
                            o => o.Field<bool>("IsExaminedThisYear") == (isExaminedInPeriodFilterOptions == FilterOptions.ViewIncluded ? true : false));

                    }

                    // "Listed" keeps rows with code NotSpecified, plus AgeOver18 or Deceased rows
                    // that have a start date and no end date, that is, still inside a listing
                    // period.
                    if (isListedFilterOptions == FilterOptions.ViewIncluded)
                    {
                        queryResult = queryResult.Where(o =>
                                 o.Field<NotListedCode>("NotListedCode") == NotListedCode.NotSpecified
                                || (o.Field<NotListedCode>("NotListedCode") == NotListedCode.AgeOver18 && o.Field<String>("ListedEndDate") == "" && o.Field<String>("ListedStartDate") != "")
                                || (o.Field<NotListedCode>("NotListedCode") == NotListedCode.Deceased && o.Field<String>("ListedEndDate") == "" && o.Field<String>("ListedStartDate") != "")
                            );
                    }

                    // "Not listed" keeps the listed codes outright, and AgeOver18 or Deceased only
                    // when ListedEndDate is filled in. An AgeOver18 or Deceased row with both
                    // dates empty matches neither this branch nor the "listed" one.
                    if (isListedFilterOptions == FilterOptions.ViewNotIncluded)
                    {
                        queryResult = queryResult.Where(o =>
                             o.Field<NotListedCode>("NotListedCode") == NotListedCode.MovedOut
                         || o.Field<NotListedCode>("NotListedCode") == NotListedCode.Quit
                         || o.Field<NotListedCode>("NotListedCode") == NotListedCode.MissingBusinessLevel
                         || (o.Field<NotListedCode>("NotListedCode") == NotListedCode.Deceased && o.Field<String>("ListedEndDate") != "")
                         || (o.Field<NotListedCode>("NotListedCode") == NotListedCode.NotMatchingRegistrationCriteria)
                         || (o.Field<NotListedCode>("NotListedCode") == NotListedCode.None)
                         || (o.Field<NotListedCode>("NotListedCode") == NotListedCode.AgeOver18 && o.Field<String>("ListedEndDate") != ""))
                        ;
                    }

                    // The ticked codes narrow the result only in "not listed" mode. With nothing
                    // ticked, every not-listed row from the clause above is kept.
                    if (this.filterNotListedCodeArray.Count > 0 && isListedFilterOptions == FilterOptions.ViewNotIncluded)
                    {
                        queryResult = queryResult.Where(o => this.filterNotListedCodeArray.Contains(o.Field<NotListedCode>("NotListedCode")));
                    }

                    // The row's nullable RespBusiness_ID is compared as text with the selected
                    // ActorID. A null id becomes an empty string, so such rows drop out whenever a
                    // specific business is chosen.
                    if(((DataRowView)cboBusiness.SelectedItem)["ActorID"].ToString() != "0")
                    {
                        queryResult = queryResult.Where(o => o.Field<int?>("RespBusiness_ID").ToString() == ((DataRowView)cboBusiness.SelectedItem)["ActorID"].ToString());
                    }

                    if (((KeyValuePair<int, string>)this.cboMonth.Items[this.cboMonth.SelectedIndex]).Key != 0)
                    {
                        queryResult = queryResult.Where(o => o.Field<DateTime>("BirthDate").Month == ((KeyValuePair<int, string>)this.cboMonth.Items[this.cboMonth.SelectedIndex]).Key);
                    }

                    // Clearing the source first means the assignment below always counts as a
                    // change and raises ItemsSourceChanged.
                    this.gridDataControlPedStat.ItemsSource = null;
                    // CopyToDataTable throws on an empty sequence, so an empty result is handled
                    // separately. Count() runs the whole query once, and CopyToDataTable runs it a
                    // second time.
                    if (queryResult.Count() > 0)
                    {
                        this.gridDataControlPedStat.ItemsSource = queryResult.CopyToDataTable().AsDataView();
                    }
                    else
                    {
                        // Clone copies only the schema, so the grid keeps its columns but shows no
                        // rows and the count becomes 0.
                        this.gridDataControlPedStat.ItemsSource = dtLoadedData.Clone();
                    }
                }
                this.Cursor = Cursors.Arrow;

            }
            catch (Exception ex)
            {
                // Loading and filtering errors, including cast errors from unexpected column
                // values, end here; the cursor is reset and the method goes on to save settings.
                MessageBox.Show("Fel uppstod vid hämtning av data.", string.Format("Ett fel uppstod vid hämtning av data. {0}", ex.Message), MessageBoxButton.OK, MessageBoxImage.Error);
                this.Cursor = Cursors.Arrow;
            }
            SaveSettings();
        }

        /// <summary>
        /// Regenerates the selected year's statistics, asking first if they already exist, then
        /// clears the cache and refetches so the grid shows the new data with the current filters.
        /// </summary>
        private void buttonUpdateStatistics_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                this.Cursor = Cursors.Wait;
                string year = comboBoxYear.SelectedItem.ToString();
                bool regenerate = true;
                var statisticsDate = PediatricController.CheckIfPedStatisticsTableExists(year);
                if (statisticsDate != null)
                {
                    // Answering No leaves the existing statistics, the cache and the grid
                    // untouched.
                    if (MessageBox.Show(string.Format("Det finns redan statistik för år {0} från {1}, vill du uppdatera denna statistik? Om du väljer 'Ja' så hämtas ny statistik enligt nuvarande inställningar.", year, statisticsDate.Value.ToLongDateString() + " " + statisticsDate.Value.ToLongTimeString()),
                                        "Barnvårdsstatistik - Statistik existerar", MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.Yes)
                    {
                        // The returned data set is not used; the grid is filled by the
                        // buttonFetchData_Click call below, which loads the table again with
                        // regenerate set to false.
                        PediatricController.GetPedStatisticsForYear(year, regenerate);
                        
                        // The timestamp is read again after regeneration; if the check still
                        // returned null, .Value would throw and the catch below would report it.
                        statisticsDate = PediatricController.CheckIfPedStatisticsTableExists(year);
                        this.labelStatYear.Content = string.Format("Senast uppdaterade data för statistikunderlag är {0}", statisticsDate.Value.ToShortDateString() + " " +statisticsDate.Value.ToShortTimeString());
                        
                        this.dtLoadedData = null;
                        // Clearing dtLoadedData first forces a reload. The fetch also saves
                        // settings and resets the cursor itself.
                        buttonFetchData_Click(sender, e);
                    }
                }else
                {
                    // No statistics exist for the year yet, so they are generated without asking.
                    PediatricController.GetPedStatisticsForYear(year, regenerate);
                    
                    statisticsDate = PediatricController.CheckIfPedStatisticsTableExists(year);
                    this.labelStatYear.Content = string.Format("Senast uppdaterade data för statistikunderlag är {0}", statisticsDate.Value.ToShortDateString() + " " + statisticsDate.Value.ToShortTimeString());

                    this.dtLoadedData = null;
                    buttonFetchData_Click(sender, e);

                }

                this.Cursor = Cursors.Arrow;
            }catch(Exception ex)
            {
                MessageBox.Show("Fel uppstod vid hämtning av data.", string.Format("Ett fel uppstod vid hämtning av data. {0}", ex.Message), MessageBoxButton.OK, MessageBoxImage.Error);
                this.Cursor = Cursors.Arrow;
            }
        }

        #region Button Event Methods
        /// <summary>
        /// Asks for a target file and, only when the dialog returns true, exports the grid model,
        /// meaning the filtered rows as bound, to an Excel 97-2003 workbook. A cancelled dialog
        /// does nothing, and errors are shown as their message.
        /// </summary>
        private void buttonExcel_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                Microsoft.Win32.SaveFileDialog dlg = new Microsoft.Win32.SaveFileDialog();
                dlg.DefaultExt = ".xls";
                dlg.Filter = "Excel dokument (.xls)|*.xls";

                // Show save file dialog box
                Nullable<bool> result = dlg.ShowDialog();

                // Process save file dialog box results
                if (result == true)
                {
                    GridDataControl grid = new GridDataControl();
                    GridModelExportExtensions.ExportToExcel(this.gridDataControlPedStat.Model, dlg.FileName, Syncfusion.XlsIO.ExcelVersion.Excel97to2003);
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message.ToString());
            }
            
            
        }

        /// <summary>
        /// Opens the grid's own print dialog for the bound rows; any exception is shown as a
        /// message box.
        /// </summary>
        private void buttonPrint_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                gridDataControlPedStat.ShowPrintDialog();
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message);
            }
        }

        #endregion Button Event Methods
        #region Misc Event Methods
        /// <summary>
        /// The box's Tag has to hold a boxed short, like the item ids built in LoadComboBoxes,
        /// because unboxing any other type here throws. Add does not check whether the code is
        /// already in the list.
        /// </summary>
        private void CheckBox_Checked(object sender, RoutedEventArgs e)
        {
            var temp = (CheckBox)sender;
            this.filterNotListedCodeArray.Add((NotListedCode)(short)temp.Tag);
        }

        private void CheckBox_Unchecked(object sender, RoutedEventArgs e)
        {
            var temp = (CheckBox)sender;
            this.filterNotListedCodeArray.Remove((NotListedCode)(short)temp.Tag);
        }


        /// <summary>
        /// Stores every filter choice as an item index, and the not-listed ticks as a ';'-separated
        /// string of 1 and 0 in list order. For example, with codes 2 and 5 ticked it stores
        /// "0;1;0;0;1;0", the format LoadComboBoxes parses on the next start.
        /// </summary>
        private void SaveSettings()
        {
            Rallavik.UI.Wpf.Properties.Settings.Default.SettingSelectedYear = this.comboBoxYear.SelectedIndex;
            Rallavik.UI.Wpf.Properties.Settings.Default.SettingMandatoryAge = this.comboBoxMandatoryAge.SelectedIndex;
            Rallavik.UI.Wpf.Properties.Settings.Default.SettingListed = this.comboBoxListed.SelectedIndex;
            Rallavik.UI.Wpf.Properties.Settings.Default.SettingIsInCatchmentArea = this.comboBoxIsInCatchmentArea.SelectedIndex;
            Rallavik.UI.Wpf.Properties.Settings.Default.SettingMoved = (bool)this.checkBoxMovedOut.IsChecked;
            Rallavik.UI.Wpf.Properties.Settings.Default.SettingExaminedInPeriod = this.comboBoxExaminedInPeriod.SelectedIndex;
            // The cast holds because LoadComboBoxes set ItemsSource to a List<CheckedListBoxItem>.
            var listItemsTemp = (List<CheckedListBoxItem>)this.listBoxNotListed.Items.SourceCollection;
            string ctrlValue = "";
            int counter = 0;
            foreach (var item in listItemsTemp)
            {
                NotListedCode id = (NotListedCode)item.Id;
                if (this.filterNotListedCodeArray.Contains(id))
                {
                    ctrlValue += "1";
                }
                else
                {
                    ctrlValue += "0";
                }
                // A separator is added after every item except the last, so six items give six
                // digits and five separators.
                if(counter < listItemsTemp.Count - 1)
                {
                    ctrlValue += ";";
                }
                counter++;
            }
            Rallavik.UI.Wpf.Properties.Settings.Default.SettingNotListed = ctrlValue;
            Rallavik.UI.Wpf.Properties.Settings.Default.SettingBusiness = this.cboBusiness.SelectedIndex;
            Rallavik.UI.Wpf.Properties.Settings.Default.SettingMonth = this.cboMonth.SelectedIndex;
            Rallavik.UI.Wpf.Properties.Settings.Default.Save();
        }

        /// <summary>
        /// Switches the active customer to the double-clicked row's client, but only when ActorID
        /// parses as a positive integer; rows without one are ignored.
        /// </summary>
        private void gridDataControlPedStat_MouseDoubleClick(object sender, MouseButtonEventArgs e)
        {
            int actorid;
            if (this.gridDataControlPedStat.SelectedItem != null && Int32.TryParse(((System.Data.DataRowView)gridDataControlPedStat.SelectedItem).Row["ActorID"].ToString(), out actorid) && actorid > 0)
            {
                OpusGlobal.Instance().ChangeActiveCustomer(this, ActorType.Klient, actorid, false, false, false, false);
            }
        }

        private void comboBoxListed_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            // Index 2 is the "Nej" entry, the only choice in which buttonFetchData_Click applies
            // the ticked not-listed codes.
            if (this.comboBoxListed.SelectedIndex == 2)
            {
                this.listBoxNotListed.IsEnabled = true;
            }
            else
            {
                this.listBoxNotListed.IsEnabled = false;
            }
        }

        private void pageBase_KeyDown(object sender, KeyEventArgs e)
        {
            
            // F1 posts a help request for this page's topic id through MessageBroker instead of
            // opening help here.
            if (e.Key == Key.F1)
            {
                var helpArgs = new HelpRequestedEventArgs();
                helpArgs.TopicId = "129";
                MessageBroker.Instance().PostMessage(this, helpArgs);
            }  
        }

        private void pageBase_Loaded(object sender, RoutedEventArgs e)
        {
            // Puts keyboard focus on the year combo, the choice that has to be made before either
            // button is enabled.
            this.comboBoxYear.Focus();
        }

        private void cmdSetting_Click(object sender, RoutedEventArgs e)
        {
            // The settings view is not opened here; the request is posted through MessageBroker
            // with OpenSettings set, for whichever receiver handles it.
            var openWindowArgs = new OpenPediatricStatisticsEventArgs();
            openWindowArgs.OpenSettings = true;
            MessageBroker.Instance().PostMessage(this, openWindowArgs);
        }
#endregion Misc Event Methods
    }

}
