/*
 * Lists the sections under one parent ID in a grid, and opens frmMainActor to add or view a
 * section. FillSectionList turns each row from CustomerController into a Section object and binds
 * the list to the grid. It is called at construction and again after every dialog closes, so
 * changes show up. Clicking a cell in the Active column shows an explanatory message.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.EventArg.OpenView;
using Rallavik.UI.Wpf.Windows.ActorAdministration;
using OPUS.Data.Main;

namespace Rallavik.UI.Wpf.UserControls.ActorAdministration
{
    /// <summary>
    /// Interaction logic for ctrlSectionList.xaml
    /// </summary>
    public partial class ctrlSectionList
    {
        #region Local Variables

        /// <summary>
        /// Stays 0 when the parameterless constructor is used.
        /// </summary>
        private int parentID;

        #endregion

        #region Constructors

        /// <summary>
        /// Neither loads the grid nor changes the button state.
        /// </summary>
        public ctrlSectionList()
        {
            InitializeComponent();
            Translate();
        }

        public ctrlSectionList(int parentID)
        {
            InitializeComponent();
            this.parentID = parentID;
            FillSectionList();
            // The buttons are enabled only for a positive parent ID, so a parent not yet saved (ID
            // 0) cannot get sections.
            SetEnable(parentID > 0 ? true : false);
            Translate();
        }

        #endregion

        #region Methods

        private void Translate()
        {
            btnNewSection.Content = Properties.Resources.ctrlSectionList_btnNewSection;
            btnViewSection.Content = Properties.Resources.ctrlSectionList_btnViewSection;
        }

        /// <summary>
        /// Reads the first table of the result. Active and ActorID are cast directly, so they must
        /// hold bool and int. On an exception the grid still gets the rows built before it.
        /// </summary>
        private void FillSectionList()
        {
            var list = new List<Section>();
            var cc = new CustomerController();
            try
            {
                Section section;
                foreach (DataRow row in cc.GetSectionListByParentID(parentID).Tables[0].Rows)
                {
                    section = new Section();
                    section.Active = (bool)row["Active"];
                    section.ActorID = (int)row["ActorID"];
                    section.DisplayedName = row["DisplayedName"].ToString();
                    list.Add(section);
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message);
            }
            // A new list replaces ItemsSource on each call, so the grid shows a fresh snapshot.
            grid.ItemsSource = list;
        }

        private void SetEnable(bool value)
        {
            btnNewSection.IsEnabled = value;
            btnViewSection.IsEnabled = value;
        }
        #endregion

        #region Event Methods

        private void btnNewSection_Click(object sender, RoutedEventArgs e)
        {
            // ID 0 together with the parent ID opens the form for a new section under this parent.
            // It is modal, so the reload below waits until the form is closed.
            var customer = new frmMainActor(new OpenMainActorEventArgs(ActorType.Section, 0, parentID));
            customer.ShowDialog();
            FillSectionList();
        }

        private void btnViewSection_Click(object sender, RoutedEventArgs e)
        {
            //allt detta som returnerades från grid-sektionen (id) måste hämtas i klassen Section
            var tmp = grid.SelectedItem as Section;
            // With nothing selected, no form opens, but the list is still reloaded.
            if (tmp != null)
            {
                var section = tmp;
                var customer = new frmMainActor(new OpenMainActorEventArgs(ActorType.Section, section.ActorID, parentID));
                customer.ShowDialog();
            }
            FillSectionList();
        }

        private void grid_MouseUp(object sender, MouseButtonEventArgs e)
        {
            try
            {
                if (grid.CurrentCell.Column == null) return;
                // Only a cell in the column bound to "Active" shows the message; uses the Windows
                // Forms MessageBox.
                if (grid.CurrentCell.Column.SortMemberPath != "Active") return;
                System.Windows.Forms.MessageBox.Show(Properties.Resources.ctrlSectionList_ActiveInactive);
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.ToString());
            }
        }
        #endregion
    }

    /// <summary>
    /// Row type bound to the grid, filled from the ActorID, DisplayedName and Active columns.
    /// </summary>
    public class Section
    {
        public int ActorID { get; set; }
        public string DisplayedName { get; set; }
        public bool Active { get; set; }
    }
}
