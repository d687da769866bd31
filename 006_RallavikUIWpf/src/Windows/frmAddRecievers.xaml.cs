/*
 * Lets the user choose the main ("To") and copy recipients of a message from several address
 * sources, editing the recipient collections of the MessageHeaderInfo passed to ShowDialouge. The
 * combo box index picks the source. Indexes 0 to 4 search into the lstAddresses list view, while 5
 * and 6 load communication-party services into a two-level tree grid. A chosen row is checked for
 * the identifiers it needs and turned into a MessageRecipients in the shared messageRecipients
 * field. That entry then goes into OriginalRecipients, which each add clears first so it holds at
 * most one entry, or into CopyRecipients. ShowDialouge binds the caller's collections before the
 * modal loop and writes them back once it closes.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Data;
using System.Windows.Input;
using Syncfusion.Windows.Controls.Grid;
using Rallavik.UI.Wpf.Base;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.EventArg.OpenView;
using static OPUS.BusinessLogic.Facade;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Enums;
using OPUS.DataAccess;
using OPUS.DataAccess.Main;
using Rallavik.UI.Wpf.Properties;
using System.Windows.Resources;
using OPUS.BusinessLogic.Helpers;
using System.Security.Cryptography;
using System.Windows.Media;

namespace Rallavik.UI.Wpf.Windows
{
	public partial class frmAddRecievers : frmBase, ISelectRecieverDialogue
	{
		/// <summary>
		/// Result of the latest search for indexes 0 to 3; index 4 and the tree sources use local
		/// DataSets instead.
		/// </summary>
		private DataSet business;
		private bool _preselectCommunicationParty = false;
		/// <summary>
		/// The selected tree node when it has children, otherwise null; the mouse-up handler
		/// toggles its expansion.
		/// </summary>
		private GridTreeNode _parentNode;

		/// <summary>
		/// Row last taken for a main recipient; it is set even when it is a tree parent row that is
		/// then ignored.
		/// </summary>
		public DataRowView drvTo { get; set; }
		public DataRowView drvCopy { get; set; }
		public ObservableCollection<MessageRecipients> OriginalRecipients { get; set; }
		public ObservableCollection<MessageRecipients> CopyRecipients { get; set; }
		/// <summary>
		/// Chooses which button a list double-click acts as; ShowDialouge sets it, and it stays
		/// true until then.
		/// </summary>
		private bool _isTo = true;

		Enterprise EnterPrice;
		MessageHeaderInfo msgHeaderInfo;
		/// <summary>
		/// Rebuilt by AddRecipients and AddCopyRecipients on each add; the Fill helpers write into
		/// this field rather than returning a new object.
		/// </summary>
		MessageRecipients messageRecipients;

		/// <summary>
		/// FillCbo must run before SetCbo, because SetCbo selects an item by index and the items
		/// have to exist already.
		/// </summary>
		public frmAddRecievers(bool preselectCommunicationParty=false)
		{
			InitializeComponent();

			_preselectCommunicationParty = preselectCommunicationParty;

			// Single-row selection means btnTo_Click and btnCopy_Click only ever need
			// SelectedNodes[0].
			treeGrid.EnableSelections = true;
			treeGrid.Model.Options.AllowSelection = Syncfusion.Windows.Controls.Grid.GridSelectionFlags.Row;
			treeGrid.Model.Options.ListBoxSelectionMode = GridSelectionMode.One;

			// Row highlighting and the recording of the parent node both come from this handler,
			// not from the grid's own selection style.
			treeGrid.Model.QueryCellInfo += treeGrid_QueryCellInfo;

			FillCbo();
			SetCbo();
			Translate();

			// These collections are empty placeholders; ShowDialouge replaces both lists with the
			// caller's collections.
			this.msgHeaderInfo = new MessageHeaderInfo();
			this.CopyRecipients = new ObservableCollection<MessageRecipients>();
			this.OriginalRecipients = new ObservableCollection<MessageRecipients>();
		}

		private void Translate()
		{
			this.btnCancel.Content = Properties.Resources.frmAddRecievers_btnCancel;
			this.btnOk.Content = Properties.Resources.frmAddRecievers_btnOk;
			this.btnCopy.Content = Properties.Resources.frmAddRecievers_btnCopy;
			this.btnTo.Content = Properties.Resources.frmAddRecievers_btnTo;
			this.lblLastName.Content = Properties.Resources.frmAddRecievers_lblLastName;
			this.lblFirstName.Content = Properties.Resources.frmAddRecievers_lblFirstName;
			this.lblCompany1.Content = Properties.Resources.frmAddRecievers_lblCompany1;
			this.lblTitle.Content = Properties.Resources.frmAddRecievers_Title;
			this.lblIntExt.Content = Properties.Resources.frmAddRecievers_lblIntExt;
			this.btnSearch.Content = Properties.Resources.frmAddRecievers_btnSearch;

			Title = Properties.Resources.frmAddRecievers_WindowTitle;

			gvcCompanyName.Header = Properties.Resources.frmAddRecievers_lblCompany1;
			gvcEmailExtrnet.Header = Properties.Resources.frmAddRecievers_HERID;
			gvcTitel.Header = Properties.Resources.frmAddRecievers_Title;
			gvcFirstName.Header = Properties.Resources.frmAddRecievers_lblFirstName;
			gvcLastName.Header = Properties.Resources.frmAddRecievers_lblLastName;

			treeGridCompanyName.HeaderText = Properties.Resources.frmAddRecievers_CompanyName;
			treeGridService.HeaderText = Properties.Resources.frmAddRecievers_Service;
			treeGridEmailExtrnet.HeaderText = Properties.Resources.frmAddRecievers_HERID;
			treeGridTitle.HeaderText = Properties.Resources.frmAddRecievers_Title;
			treeGridFirstName.HeaderText = Properties.Resources.frmAddRecievers_lblFirstName;
			treeGridLastName.HeaderText = Properties.Resources.frmAddRecievers_lblLastName;
		}

		/// <summary>
		/// The order of these items sets the indexes that Search, the click handlers and SetCbo
		/// compare against: 0 internal, 1 specialists, 2 dentists, 3 company, 4 health central, 5
		/// and 6 the communication-party tree sources.
		/// </summary>
		private void FillCbo()
		{
			cboIntExt.Items.Add(Properties.Resources.frmAddRecievers_Internal);
			cboIntExt.Items.Add(Properties.Resources.frmAddRecievers_ExternalSpecialists);
 			cboIntExt.Items.Add(Properties.Resources.frmAddRecievers_ExternalDentists);
			cboIntExt.Items.Add(Properties.Resources.frmAddRecievers_Company);
			cboIntExt.Items.Add(Properties.Resources.frmAddRecievers_HealthCentral);
			// Indexes 5 and 6 exist only when this returns true.
			if (OpusGlobal.Instance().UseTba())
			{
				cboIntExt.Items.Add(Properties.Resources.frmAddRecievers_CommunicationParty);
				cboIntExt.Items.Add(Properties.Resources.frmAddRecievers_InternalCommunicationParty);
			}
		}

		/// <summary>
		/// The parameter shadows the msgHeaderInfo field, so only the caller's object is read and
		/// written here.
		/// </summary>
		public void ShowDialouge(bool isTo, ref MessageHeaderInfo msgHeaderInfo)
		{
			_isTo = isTo;

			OriginalRecipients = msgHeaderInfo.MessageOriginalRecipients;
			CopyRecipients = msgHeaderInfo.MessageCopyRecipients;

			lstOriginalRecipients.ItemsSource = OriginalRecipients;
			lstCopyRecipients.ItemsSource = CopyRecipients;

			// This call blocks until DialogResult is set or the window closes; every add and
			// delete in between changes the caller's collections directly.
			base.ShowDialog();

			// Setting the collection to the same variable as the view collections gets cleared when window closes.
			msgHeaderInfo.MessageOriginalRecipients = OriginalRecipients;
			msgHeaderInfo.MessageCopyRecipients = CopyRecipients;
		}

		// TO
		private void btnTo_Click(object sender, RoutedEventArgs e)
		{
			// For the tree sources a row counts only if it is a child row; selecting a parent row
			// adds nothing, and clicking it expands or collapses it instead.
			int index = cboIntExt.SelectedIndex;

			if (index == 5 || index == 6)
			{
				if (treeGrid.SelectedNodes != null && treeGrid.SelectedNodes.Count > 0)
				{
					drvTo = treeGrid.SelectedNodes[0].Item as DataRowView;
					if (drvTo != null && !Convert.IsDBNull(drvTo["ParentActorId"])) // Only add if the selected node is a child, else ignore it, clicking on it should expand
					{
						AddRecipients(); 
						return;
					}
				}
			}
			else if (lstAddresses.SelectedItem != null)
			{
				// The list binds to a DataTable, so each item is a DataRowView; the cast yields
				// null only if the source differs.
				drvTo = lstAddresses.SelectedItem as DataRowView;
				AddRecipients();
			}

		}
		// COPY
		private void btnCopy_Click(object sender, System.Windows.RoutedEventArgs e)
		{
			int index = cboIntExt.SelectedIndex;

			if (index == 5 || index == 6)
			{
				if (treeGrid.SelectedNodes != null && treeGrid.SelectedNodes.Count > 0)
				{
					drvCopy = treeGrid.SelectedNodes[0].Item as DataRowView;
					if (drvCopy != null && !Convert.IsDBNull(drvCopy["ParentActorId"])) // Only add if the selected node is a child, else ignore it, clicking on it should expand
					{
						AddCopyRecipients(); 
						return;
					}
				}
			}
			else if (lstAddresses.SelectedItem != null)
			{
				drvCopy = lstAddresses.SelectedItem as DataRowView;
				AddCopyRecipients();
			}
		}
		/// <summary>
		/// Setting DialogResult on a window shown with ShowDialog closes it, which lets
		/// ShowDialouge go on to write the collections back.
		/// </summary>
		private void btnOk_Click(object sender, System.Windows.RoutedEventArgs e)
		{
			DialogResult = true;
		}

		/// <summary>
		/// The search fields are re-enabled and the old list binding is dropped before Search binds
		/// the new source.
		/// </summary>
		private void cboIntExt_SelectionChanged(object sender, System.Windows.Controls.SelectionChangedEventArgs e)
		{
			txtTitle.IsEnabled = true;
			txtFirstName.IsEnabled = true;
			txtLastName.IsEnabled = true;
			txtCompany.IsEnabled = true;

			BindingOperations.ClearAllBindings(lstAddresses);
			Search();
		}


		private void btnSearch_Click(object sender, System.Windows.RoutedEventArgs e)
		{
			Search();
		}

		/// <summary>
		/// Index 5 is the external communication-party tree; index 1 is external specialists.
		/// </summary>
		private void SetCbo()
		{
			if (_preselectCommunicationParty)
			{
				cboIntExt.SelectedIndex = 5;
			}
			else
			{
				cboIntExt.SelectedIndex = 1;
			}
		}

		/// <summary>
		/// Double-clicking a list row acts as the To or Copy button, depending on how ShowDialouge
		/// was called.
		/// </summary>
		private void lstAddresses_MouseDoubleClick(object sender, MouseButtonEventArgs e)
		{
			if(_isTo)
            {
				btnTo_Click(sender, e);
				return;
            }
			btnCopy_Click(sender, e);
		}

		private void btnCancel_Click(object sender, RoutedEventArgs e)
		{
			DialogResult = false;
		}

		/// <summary>
		/// Each index branch chooses which control is visible, fetches its data and binds it, then
		/// returns. An index that matches no branch, such as -1 when nothing is selected, leaves
		/// the view as it was. The combo box drives the search filters, except for index 3, which
		/// uses only the company text.
		/// </summary>
		private void Search()
        {
			string firstName = this.txtFirstName.Text;
			string lastName = this.txtLastName.Text;
			string title = this.txtTitle.Text;
			string company = this.txtCompany.Text;
			int index = this.cboIntExt.SelectedIndex;

			// Specialist
			if (index == 1)
			{
                treeGrid.Visibility = Visibility.Collapsed;
                lstAddresses.Visibility = Visibility.Visible;

                // The -1 argument here and -2 in the dentist branch are what separate the two
                // external lists; all other filters pass through unchanged.
                business = EmployeeManagement.GetExternalSpecialistsDentists(company, firstName, lastName, title, -1,true);
				var grid = new GridView();
				GridViewColumn gvc = new GridViewColumn();

				gvc.Header = Properties.Resources.frmAddRecievers_HERID;
				gvc.DisplayMemberBinding = new Binding("EmailExtranet");
				grid.Columns.Add(gvc);

				gvc = new GridViewColumn();
				gvc.Header = Properties.Resources.frmAddRecievers_lblCompany1;
				gvc.DisplayMemberBinding = new Binding("CompanyName");
				grid.Columns.Add(gvc);

				gvc = new GridViewColumn();
				gvc.Header = Properties.Resources.frmAddRecievers_Title;
				gvc.DisplayMemberBinding = new Binding("Title");
				grid.Columns.Add(gvc);
				
				gvc = new GridViewColumn();
				gvc.Header = Properties.Resources.frmAddRecievers_lblFirstName;
				gvc.DisplayMemberBinding = new Binding("FirstName");
				grid.Columns.Add(gvc);

				gvc = new GridViewColumn();
				gvc.Header = Properties.Resources.frmAddRecievers_lblLastName;
				gvc.DisplayMemberBinding = new Binding("LastName");
				grid.Columns.Add(gvc);

				lstAddresses.View = grid;

				// This column is added after the GridView is assigned, but it still shows, because
				// View refers to the same GridView instance.
				gvc = new GridViewColumn();
				gvc.Header = "Org.Nr";
				gvc.DisplayMemberBinding = new Binding("OrgNo");
				grid.Columns.Add(gvc);

				// A Binding with no path binds to the DataContext itself, so ItemsSource becomes
				// the DataTable and its rows show up as DataRowView items.
				Binding b = new Binding();
				lstAddresses.DataContext = business.Tables[0];
				lstAddresses.SetBinding(ListView.ItemsSourceProperty, b);
				return;
			}
			// Eies av Eksterne
			if (index == 2)
			{
				treeGrid.Visibility = Visibility.Collapsed;
				lstAddresses.Visibility = Visibility.Visible;

				business = EmployeeManagement.GetExternalSpecialistsDentists(company, firstName, lastName, title, -2,true);
				var grid = new GridView();
				GridViewColumn gvc = new GridViewColumn();

				gvc.Header = Properties.Resources.frmAddRecievers_HERID;
				gvc.DisplayMemberBinding = new Binding("EmailExtranet");
				grid.Columns.Add(gvc);

				gvc = new GridViewColumn();
				gvc.Header = Properties.Resources.frmAddRecievers_lblCompany1;
				gvc.DisplayMemberBinding = new Binding("CompanyName");
				grid.Columns.Add(gvc);

				gvc = new GridViewColumn();
				gvc.Header = Properties.Resources.frmAddRecievers_Title;
				gvc.DisplayMemberBinding = new Binding("Title");
				grid.Columns.Add(gvc);

				gvc = new GridViewColumn();
				gvc.Header = Properties.Resources.frmAddRecievers_lblFirstName;
				gvc.DisplayMemberBinding = new Binding("FirstName");
				grid.Columns.Add(gvc);

				gvc = new GridViewColumn();
				gvc.Header = Properties.Resources.frmAddRecievers_lblLastName;
				gvc.DisplayMemberBinding = new Binding("LastName");
				grid.Columns.Add(gvc);

				gvc = new GridViewColumn();
				gvc.Header = "Org.Nr";
				gvc.DisplayMemberBinding = new Binding("OrgNo");
				grid.Columns.Add(gvc);

				lstAddresses.View = grid;

				Binding b = new Binding();
				lstAddresses.DataContext = business.Tables[0];
				lstAddresses.SetBinding(ListView.ItemsSourceProperty, b);

				return;
			}
			// Den ansatt
			if (index == 0)
			{
				treeGrid.Visibility = Visibility.Collapsed;
				lstAddresses.Visibility = Visibility.Visible;

				business = EmployeeManagement.GetAllEmployees(firstName, lastName, title, company,true);
				var grid = new GridView();
				GridViewColumn gvc = new GridViewColumn();

				gvc = new GridViewColumn();
				gvc.Header = Properties.Resources.frmAddRecievers_HERID;
				gvc.DisplayMemberBinding = new Binding("EmailExtranet");
				grid.Columns.Add(gvc);

				gvc = new GridViewColumn();
				gvc.Header = Properties.Resources.frmAddRecievers_lblCompany1;
				// For employees, the company column shows the BusinessName column instead of
				// CompanyName.
				gvc.DisplayMemberBinding = new Binding("BusinessName");
				grid.Columns.Add(gvc);

				gvc = new GridViewColumn();
				gvc.Header = Properties.Resources.frmAddRecievers_Title;
				gvc.DisplayMemberBinding = new Binding("Title");
				grid.Columns.Add(gvc);

				gvc = new GridViewColumn();
				gvc.Header = Properties.Resources.frmAddRecievers_lblFirstName;
				gvc.DisplayMemberBinding = new Binding("FirstName");
				grid.Columns.Add(gvc);

				gvc = new GridViewColumn();
				gvc.Header = Properties.Resources.frmAddRecievers_lblLastName;
				gvc.DisplayMemberBinding = new Binding("LastName");
				grid.Columns.Add(gvc);

				lstAddresses.View = grid;

				Binding b = new Binding();
				lstAddresses.DataContext = business.Tables[0];
				lstAddresses.SetBinding(ListView.ItemsSourceProperty, b);
				return;
			}

			// Selskap
			if (index == 3)
			{
				treeGrid.Visibility = Visibility.Collapsed;
				lstAddresses.Visibility = Visibility.Visible;
				// Indexes 3 and 4 set no View, so the list keeps whatever columns it had before.
				business = OpusGlobal.Instance().MainWebService.GetCompanyCustomers(txtCompany.Text);
                lstAddresses.DataContext = business.Tables[0];
                lstAddresses.SetBinding(ListView.ItemsSourceProperty, new Binding() );
				return;
			}
			// Legesenter
			if (index == 4)
			{
				treeGrid.Visibility = Visibility.Collapsed;
				lstAddresses.Visibility = Visibility.Visible;
				CustomerController control = new CustomerController();
				// Customers are fetched with -13 as the first argument; unlike indexes 0 to 3, the
				// result lives only in this local DataSet.
				DataSet ds = control.GetCustomer(-13, firstName, lastName,  title,  company);
				lstAddresses.DataContext = ds.Tables[0];
				lstAddresses.SetBinding(ListView.ItemsSourceProperty, new Binding());
				return;
			}

			// TBA -externt
			if (index == 5)
			{
				treeGrid.Visibility = Visibility.Visible;
				lstAddresses.Visibility = Visibility.Collapsed;

				// The tree grid gets the whole flat table; treeGrid_RequestTreeItems then builds
				// parents and children from its ParentActorID column.
				DataSet ds = new TbaFetcher().GetCommunicationPartyServices();
				treeGrid.ItemsSource = ds.Tables[0].DefaultView;

				return;
			}

			// TBA-Internt
			else if (index == 6)
			{
				treeGrid.Visibility = Visibility.Visible;
				lstAddresses.Visibility = Visibility.Collapsed;

				DataSet ds = new TbaFetcher().GetInternalCommunicationPartyServices();
				treeGrid.ItemsSource = ds.Tables[0].DefaultView;
			}

		}

		/// <summary>
		/// The check that each branch uses can show a dialog and, when it fails, leaves
		/// OriginalRecipients untouched; only after a pass is the list cleared and the single new
		/// entry added.
		/// </summary>
		private void AddRecipients()
        {
			EnterPrice = OpusGlobal.Instance().ActiveEnterprise;

			if (drvTo != null)
            {
				// A fresh instance each time keeps a recipient that was already added from being
				// changed by the next fill.
				messageRecipients = new MessageRecipients();
				// Tannlege galbemex
				if (cboIntExt.SelectedIndex == 0)
                {
					if (DoCheckOrg(drvTo)) // Check if organization number exists
                    {
						// Index 0 skips the HER and org check and uses DoCheckOrg, so an internal
						// main recipient may have an empty PersonHerId.
						this.OriginalRecipients.Clear();
						messageRecipients.MessageSendMode = MessageSendModeEnum.Norsk_Helsenett;
						messageRecipients.PersonName = drvTo["FirstName"].ToString().Trim() + " " + drvTo["LastName"].ToString().Trim();
						messageRecipients.PersonTitle = drvTo["Title"].ToString();
						messageRecipients.PersonId = drvTo["ActorID"].ToString();
						messageRecipients.PersonHerId = drvTo["EmailExtranet"].ToString();
						messageRecipients.InstName = drvTo["EnterpriseName"].ToString();
						messageRecipients.InstID = drvTo["EnterpriseActorID"].ToString();
						messageRecipients.InstOrgNo = drvTo["EnterpriseOrgNr"].ToString();
						messageRecipients.DepartmentName = drvTo["BusinessName"].ToString();
						messageRecipients.DepartmentOrgNo = drvTo["BusinessOrgNr"].ToString();
						messageRecipients.DepartmentId = drvTo["BusinessHerId"].ToString();
						messageRecipients.DepartmentActorId = drvTo["BusinessActorId"].ToString();

						OriginalRecipients.Add(messageRecipients);

						lstOriginalRecipients.ItemsSource = OriginalRecipients;
					}
                }
				// TBA -Internt
				else if (cboIntExt.SelectedIndex == 6)
				{
					if (DoCheckHerAndOrg(this.drvTo)) // Check if service has Her ID and organization number
					{
						this.OriginalRecipients.Clear();
						FillMessageRecipientsSendInternalTba(this.drvTo);

						OriginalRecipients.Add(messageRecipients);

						lstOriginalRecipients.ItemsSource = OriginalRecipients;
					}
				}
				else
				{
					if (DoCheckHerAndOrg(drvTo)) // Check if service has Her ID and organization number
					{
						OriginalRecipients.Clear();

						// Indexes 1 to 5 all end up here; the fill helper tells a tree service row
						// (index 5) apart from a person row.
						FillMessageRecipientsSendGalbemex(drvTo);
						OriginalRecipients.Add(messageRecipients);
						lstOriginalRecipients.ItemsSource = OriginalRecipients;

					}
				}

				txtTo.DataContext = msgHeaderInfo;
			}
        }

		/// <summary>
		/// Builds a service recipient sent through Norsk_Helsenett. PersonHerId is set to an empty
		/// string, so SearchOriginalRecipientsForInternalUsers counts such a main recipient as
		/// lacking a HER ID.
		/// </summary>
		private void FillMessageRecipientsSendInternalTba(DataRowView dataRow)
		{
			messageRecipients.MessageSendMode = MessageSendModeEnum.Norsk_Helsenett;
			messageRecipients.PersonTitle = "";
			messageRecipients.InstOrgNo = dataRow["OrgNo"].ToString();
			messageRecipients.IsService = true;
			messageRecipients.InstName = "";
			messageRecipients.PersonHerId = "";
			messageRecipients.DepartmentName = dataRow["BusinessName"].ToString();
			messageRecipients.DepartmentOrgNo = dataRow["BusinessHerId"].ToString();
			messageRecipients.DepartmentId = dataRow["BusinessHerId"].ToString();
			messageRecipients.DepartmentTypeId = "Her";
			messageRecipients.ServiceName = dataRow["Service"].ToString();
			messageRecipients.ServiceHerIdNumber = dataRow["EmailExtranet"].ToString();
		}

		/// <summary>
		/// Fills the shared messageRecipients for the Galbemex send mode. It takes a service shape
		/// for child rows of the index 5 tree and a person shape for everything else.
		/// </summary>
		private void FillMessageRecipientsSendGalbemex(DataRowView dataRow)
		{
			messageRecipients.MessageSendMode = MessageSendModeEnum.Galbemex;
			messageRecipients.PersonTitle = dataRow["Title"].ToString();
			messageRecipients.InstOrgNo = dataRow["OrgNo"].ToString();
			// TBA - Ext
			if (cboIntExt.SelectedIndex == 5 && dataRow["ParentActorID"] != DBNull.Value)
			{
				// Service recipients carry the HER ID in ServiceHerIdNumber instead of
				// PersonHerId.
				messageRecipients.IsService = true;
				messageRecipients.InstName = "";
				messageRecipients.PersonHerId = "";
				messageRecipients.DepartmentName = dataRow["BusinessName"].ToString();
				messageRecipients.DepartmentOrgNo = dataRow["BusinessHerId"].ToString();
				messageRecipients.DepartmentId = dataRow["BusinessHerId"].ToString();
				messageRecipients.ServiceName = dataRow["Service"].ToString();
				messageRecipients.ServiceHerIdNumber = dataRow["EmailExtranet"].ToString();
			}
			else
			{
				// The person shape reads FirstName, LastName, CompanyName and EmailExtranet, so
				// the source row must have those columns.
				messageRecipients.IsService = false;
				messageRecipients.PersonName = dataRow["FirstName"].ToString().Trim() + " " + dataRow["LastName"].ToString().Trim();
				messageRecipients.InstName = dataRow["CompanyName"].ToString();
				messageRecipients.PersonHerId = dataRow["EmailExtranet"].ToString();
				messageRecipients.DepartmentName = null;
				messageRecipients.DepartmentOrgNo = null;
			}
		}

		/// <summary>
		/// Unlike AddRecipients, nothing is cleared here, so copy recipients pile up and the same
		/// row can be added more than once.
		/// </summary>
		private void AddCopyRecipients()
		{
			EnterPrice = OpusGlobal.Instance().ActiveEnterprise;

			if (drvCopy != null)
            {
				// Index 0 and index 6 follow the same checks as AddRecipients; the other indexes
				// also compare against the current main recipient.
				messageRecipients = new MessageRecipients();
				// Tannlege - galbemex
				if (cboIntExt.SelectedIndex == 0)
                {
					if (DoCheckOrg(drvCopy))
                    {
						messageRecipients.MessageSendMode = MessageSendModeEnum.Norsk_Helsenett;
						messageRecipients.PersonName = drvCopy["FirstName"].ToString().Trim() + " " + drvCopy["LastName"].ToString().Trim();
						messageRecipients.PersonTitle = drvCopy["Title"].ToString();
						messageRecipients.PersonId = drvCopy["ActorID"].ToString();
						messageRecipients.PersonHerId = drvCopy["EmailExtranet"].ToString();
						messageRecipients.InstName = drvCopy["EnterpriseName"].ToString();
						messageRecipients.InstOrgNo = drvCopy["EnterpriseOrgNr"].ToString();
						messageRecipients.DepartmentName = drvCopy["BusinessName"].ToString();
						messageRecipients.DepartmentOrgNo = drvCopy["BusinessOrgNr"].ToString();
						messageRecipients.DepartmentId = drvCopy["BusinessHerId"].ToString();
						messageRecipients.DepartmentActorId = drvCopy["BusinessActorId"].ToString();

						// A Galbemex main recipient together with an internal copy recipient that
						// has no HER ID is refused, because the internal person would then need a
						// HER ID.
						if (SearchOriginalRecipientsForExternalUsers() && string.IsNullOrEmpty(messageRecipients.PersonHerId))
						{
							MessageBox.Show("You have mixed internal and external receivers, this means the remittance will be sent via Norskt Helsonet. Your internal reciever is lacking a valid HER-ID wich is necassary when sedning via Norskt Helsonet. This reciever cant be added.");
							return;
						}

						// Rebinding to the same collection is not needed for new items to show,
						// since ObservableCollection already notifies the list.
						CopyRecipients.Add(messageRecipients);
						lstCopyRecipients.ItemsSource = CopyRecipients;
					}
                }
				// TBA -Internt
				else if (cboIntExt.SelectedIndex == 6)
				{
					if (DoCheckHerAndOrg(this.drvCopy)) // Check if service has Her ID and organization number
					{
						FillMessageRecipientsSendInternalTba(this.drvCopy);

						CopyRecipients.Add(messageRecipients);
						lstCopyRecipients.ItemsSource = CopyRecipients;
					}
				}
				else
				{
					if (DoCheckHerAndOrg(drvCopy)) // Check if service has Her ID and organization number
					{
						FillMessageRecipientsSendGalbemex(drvCopy);
						// This adds to the field's own header object, not the caller's; the next
						// lines decide whether CopyRecipients also gets the entry.
						msgHeaderInfo.MessageCopyRecipients.Add(messageRecipients);

						// Example: a main recipient added from index 6 has PersonHerId "" and
						// Norsk_Helsenett mode, so any copy recipient from indexes 1 to 5 is
						// turned down here.
						if (SearchOriginalRecipientsForInternalUsers())
						{
							MessageBox.Show("You have chosen to add an external copy receiver, this means the remittance will be sent via Norskt Helsonet. Your internal reciever is lacking a valid HER-ID wich is necassary when sedning via Norskt Helsonet.");
							return;
						}

						CopyRecipients.Add(messageRecipients);
						lstCopyRecipients.ItemsSource = CopyRecipients;

					}
				}
			}
		}

		/// <summary>
		/// Each row's delete button has the MessageRecipients item as its DataContext, and removing
		/// it from the bound collection updates the list.
		/// </summary>
		private void DeleteCopyRecipients_Click(object sender, RoutedEventArgs e)
        {
			Object o = ((Button)sender).DataContext;
			CopyRecipients.Remove((MessageRecipients)o);
		}

		private void DeleteOriginalRecipients_Click(object sender, RoutedEventArgs e)
        {
			Object o = ((Button)sender).DataContext;
			OriginalRecipients.Remove((MessageRecipients)o);
		}

		/// <summary>
		/// DBNull.ToString() returns an empty string, so null columns count as missing. Example:
		/// EmailExtranet "" and OrgNo "9123" show the no-HER prompt and return false. The result is
		/// true only when both are present. A prompt that the user answers Yes opens the customer
		/// editor, but the result stays false, so the row has to be chosen again after it is fixed.
		/// </summary>
		private bool DoCheckHerAndOrg(DataRowView drv)
        {
			bool recieverOk = false;
			string noHer = "Denne mottakeren er ikke registrert med Her ID. For å sende elektronisk henvisning er det et krav at mottakeen er registrert med HER ID. \nVil du registrere Her ID nå?";
			string noOrg = "Denne mottakeren er ikke registrert med organisasjon nummer. For å sende elektronisk henvisning er det et krav at mottakeen er registrert med organisasjon nummer. \nVil du registrere organisasjon nummer nå?";
			string noHerAndOrg = "Denne mottakeren er ikke registrert med Her ID og organisasjon nummer. For å sende elektronisk henvisning er det et krav at mottakeen er registrert med HER ID og organisasjon nummer. \nVil du registrere nå?";
			MessageBoxResult res = MessageBoxResult.No;

			if (string.IsNullOrEmpty(drv["EmailExtranet"].ToString()) && string.IsNullOrEmpty(drv["OrgNo"].ToString())) // Har ikke her eller org nr
			{
				// No Her and no OrgNr
				res = MessageBox.Show(noHerAndOrg, "Varing", MessageBoxButton.YesNo);
			}
			else if (string.IsNullOrEmpty(drv["EmailExtranet"].ToString())) // Har org nr, mangler bare her
			{
				// Har org nr, mangler bare her
				res = MessageBox.Show(noHer, "Varing", MessageBoxButton.YesNo);


			}
			else if (string.IsNullOrEmpty(drv["OrgNo"].ToString())) // Har her, mangler bare org nr
			{
				// Every warning uses Yes/No buttons; No, or no warning at all, leaves res at No
				// and skips the editor.
				res = MessageBox.Show(noOrg, "Varing", MessageBoxButton.YesNo);
			}
			else
			{
				recieverOk = true;
			}

			if (res == MessageBoxResult.Yes)
			{
				// ActorID and ActorType are read only on this path, so rows that pass the check
				// need not have them.
				int actorId = Convert.ToInt32(drv["ActorID"]);
				ActorType actorType = (ActorType)drv["ActorType"];

				MessageBroker.Instance().PostMessage(this, new OpenCustomerUIEventArgs(actorId, actorType, false, false));
				// Search runs again so the list shows any identifiers saved in the editor.
				Search();
			}
			return recieverOk;
		}

		/// <summary>
		/// Used for internal employees only; it checks the business org number and ignores HER ID,
		/// with an OK-only notice instead of an offer to edit.
		/// </summary>
		private bool DoCheckOrg(DataRowView drv)
        {
			bool recieverOk = false;
			string noOrg = Properties.Resources.frmAddRecievers_noOrgMessage;

			if (string.IsNullOrEmpty(drv["BusinessOrgNr"].ToString())) // Har ikke org nr
			{
				MessageBox.Show(noOrg, "Varing");
			}
			else
			{
				recieverOk = true;
			}

			return recieverOk;
		}

		/// <summary>
		/// True when any main recipient goes by Galbemex; Clear in AddRecipients keeps that list at
		/// most one entry long.
		/// </summary>
		private bool SearchOriginalRecipientsForExternalUsers()
        {
			bool external = false;

            // The loop scans the whole list without stopping early; the result is the same, since
            // it only ever sets the flag.
            for (int i = 0; i < this.OriginalRecipients.Count; i++) 
            {
				if (this.OriginalRecipients[i].MessageSendMode == MessageSendModeEnum.Galbemex)
                {
					external = true;
                }
            }

			return external;
		}

		/// <summary>
		/// True when any main recipient uses Norsk_Helsenett with an empty PersonHerId, as internal
		/// TBA services and internal employees without an EmailExtranet value do.
		/// </summary>
		private bool SearchOriginalRecipientsForInternalUsers()
		{
			bool ire = false;

			for (int i = 0; i < this.OriginalRecipients.Count; i++)
			{
				if (this.OriginalRecipients[i].MessageSendMode == MessageSendModeEnum.Norsk_Helsenett && string.IsNullOrEmpty(this.OriginalRecipients[i].PersonHerId))
				{
					ire = true;
				}
			}

			return ire;
		}

		/// <summary>
		/// Builds a two-level tree from the flat DataView. The root request gets every row with a
		/// null ParentActorID. A top-level row gets the rows whose ParentActorID equals its
		/// ActorId. A child row gets nothing, so the tree never goes past two levels.
		/// </summary>
		private void treeGrid_RequestTreeItems(object sender, GridTreeRequestTreeItemsEventArgs args)
		{
			if (treeGrid.ItemsSource == null)
				return;

			// Each request scans the whole view, so each expansion costs time that grows with the
			// number of rows.
			if (args.ParentItem == null)
			{
				List<DataRowView> parents = new List<DataRowView>();
				foreach (DataRowView drv in (DataView)treeGrid.ItemsSource)
				{
					if (drv.Row["ParentActorID"] == DBNull.Value)
						parents.Add(drv);
				}

				args.ChildList = parents;
			}
			else
			{
				DataRowView drvParent = args.ParentItem as DataRowView;
				if (drvParent == null)
					return;

				object parentCustomerNo = drvParent.Row["ActorId"];
                if (drvParent.Row["ParentActorID"] == DBNull.Value)
                {
					List<DataRowView> children = new List<DataRowView>();
					foreach (DataRowView drv in (DataView)treeGrid.ItemsSource)
					{
						DataRow dr = drv.Row;
						// Both columns are unboxed as int, so ActorId and ParentActorID must hold
						// Int32 values.
						if (dr["ParentActorID"] != DBNull.Value && (int)dr["ParentActorID"] == (int)parentCustomerNo)
							children.Add(drv);
					}

					args.ChildList = children;
				}
			}
		}

		/// <summary>
		/// Paints the selected row light blue and clears the others, because selection is shown
		/// here and not by grid styles.
		/// </summary>
		private void treeGrid_QueryCellInfo(object sender, GridQueryCellInfoEventArgs e)
		{
			// The grid queries every visible cell, so this node lookup runs once per cell, not
			// once per row.
			var node = treeGrid.InternalGrid.GetNodeAtRowIndex(e.Style.RowIndex); // "Get" a row

			if (node != null)
			{ 
				if (node.IsSelected)
				{
					SetParentNode(node);
					e.Style.Background = System.Windows.Media.Brushes.LightBlue;
				}
				else
				{
					e.Style.Background = System.Windows.Media.Brushes.Transparent;
				}
			}
		}

		/// <summary>
		/// _parentNode changes only while a cell of the selected row is being queried, so it
		/// reflects the last selected row the grid has drawn.
		/// </summary>
		private void SetParentNode(GridTreeNode node)
		{
			if (node.HasChildNodes)
				_parentNode = node;
			else
				_parentNode = null;
		}

		/// <summary>
		/// Always acts as the To button, whatever _isTo is; parent rows are ignored by btnTo_Click.
		/// </summary>
		private void treeGrid_MouseDoubleClick(object sender, MouseButtonEventArgs e)
		{
			btnTo_Click(sender, e);
		}

		/// <summary>
		/// A click on a selected parent row toggles it between expanded and collapsed; a selected
		/// child row leaves _parentNode null, so nothing happens.
		/// </summary>
		private void treeGrid_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
		{
			if(_parentNode != null)
            {
				if (_parentNode.Expanded)
					treeGrid.CollapseNode(_parentNode);
				else
					treeGrid.ExpandNode(_parentNode);
			}
		}

		/// <summary>
		/// Exposes the window's result through the interface as read-only: true after OK, false
		/// after Cancel, and null if the window was closed without either.
		/// </summary>
		bool? ISelectRecieverDialogue.DialogResult
		{
			get { return base.DialogResult; }
		}
	}

}
