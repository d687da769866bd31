/*
 * Maintains discount groups in a window. The grid lists every group from DiscountGroupController,
 * and selecting a row or pressing New puts a DiscountGroup into DiscountGroup and the DataContext
 * for editing. Save and Remove write through a new controller and then reload the grid; Save
 * inserts when the group's ID is 0 and updates otherwise. Each handler enables and disables
 * buttons and text boxes to lead the user from select or new, to edit, to save.
 */
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Entities;
using System.Collections.Generic;
using System.Windows;
using OPUS.UI.General;

namespace Rallavik.UI.Wpf.Windows
{
	public partial class frmDiscountGroups : Window
	{
		#region Properties
		/// <summary>
		/// The group being edited; null after a save until a row is selected or New is pressed.
		/// </summary>
		public DiscountGroup DiscountGroup { get; set; }
		#endregion

		#region Constructor
		public frmDiscountGroups()
        {
            this.InitializeComponent();
			this.Translate();

			FillDiscountGropus();
		}
		#endregion

		#region Events
		private void btnRemove_Click(object sender, RoutedEventArgs e)
		{
			// Deletion goes ahead only when the user answers Yes; the question shows the name and
			// the discount, e.g. "Gold (10 %)".
			if (UserMessage.ShowWarningQuestion(string.Format(Rallavik.UI.Wpf.Properties.Resources.frmDiscountGroups_DeleteQuestion, this.DiscountGroup.Name + " (" + this.DiscountGroup.Discount.ToString() + " %)")) != System.Windows.Forms.DialogResult.Yes)
				return;

			this.btnNew.IsEnabled = true;
			this.btnRemove.IsEnabled = false;
			this.btnSave.IsEnabled = false;

			var controller = new DiscountGroupController();
			controller.DeleteDiscountGroup(this.DiscountGroup.ID);

			this.FillDiscountGropus();
		}

		private void btnSave_Click(object sender, RoutedEventArgs e)
		{
			var controller = new DiscountGroupController();

			// An ID of 0 marks a group that has not been stored yet.
			if (this.DiscountGroup.ID == 0)
			{
				controller.InserDiscountGroup(this.DiscountGroup);
			}
			else
			{
				controller.UpdateDiscountGroup(this.DiscountGroup);
			}
			FillDiscountGropus();

			this.btnNew.IsEnabled = true;
			this.btnSave.IsEnabled = false;
			this.btnRemove.IsEnabled = true;

			// Clears the edit state so the next edit starts from a selection or from New.
			this.DiscountGroup = null;
			this.gridDiscountGroups.SelectedItem = null;
			this.txtDiscount.Text = "";
			this.txtName.Text = "";
			this.txtName.IsEnabled = false;
			this.txtDiscount.IsEnabled = false;
		}

		private void btnNew_Click(object sender, RoutedEventArgs e)
		{
			this.txtName.IsEnabled = true;
			this.txtDiscount.IsEnabled = true;
			this.btnNew.IsEnabled = false;
			this.btnSave.IsEnabled = true;
			this.txtName.Focus();

			// Binding to a new DiscountGroup gives the inputs an empty object to fill before Save.
			this.DiscountGroup = new DiscountGroup();
			this.DataContext = this.DiscountGroup;
		}

		private void btnClose_Click(object sender, RoutedEventArgs e)
		{
			this.Close();
		}
		#endregion

		private void listDiscountGroups_SelectionChanged(object sender, System.Windows.Controls.SelectionChangedEventArgs e)
		{
			this.btnRemove.IsEnabled = true;

			this.btnNew.IsEnabled = true;
			this.btnSave.IsEnabled = true;

			this.txtName.IsEnabled = true;
			this.txtDiscount.IsEnabled = true;
			
			// as yields null when nothing is selected, which leaves the form bound to null.
			this.DiscountGroup = this.gridDiscountGroups.SelectedItem as DiscountGroup;
			this.DataContext = this.DiscountGroup;
		}

		private void FillDiscountGropus()
		{
			var discountGroupController = new DiscountGroupController();
			// Reassigning ItemsSource shows the freshly loaded list after every insert, update or
			// delete.
			List<DiscountGroup> discountGroups = discountGroupController.GetDiscountGroups();
			this.gridDiscountGroups.ItemsSource = discountGroups;
		}


		private void Translate()
		{
			this.lblName.Content = Rallavik.UI.Wpf.Properties.Resources.frmDiscountGroups_lblName;
			this.lblDiscount.Content = Rallavik.UI.Wpf.Properties.Resources.frmDiscountGroups_lblDiscount;
			this.lblDiscountGroups.Content = Rallavik.UI.Wpf.Properties.Resources.frmDiscountGroups_lblDiscountGroups;

			this.btnClose.Content = Rallavik.UI.Wpf.Properties.Resources.frmDiscountGroups_btnClose;
			this.Title = Rallavik.UI.Wpf.Properties.Resources.frmDiscountGroups_Title;
			
		}

	}
}
