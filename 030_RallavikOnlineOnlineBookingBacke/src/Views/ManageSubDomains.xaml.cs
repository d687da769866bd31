/*
 * Code-behind for a WPF user control whose view model Unity injects as the DataContext. It has two
 * private routed-event handlers: one runs a command stored in a tab item's Tag, and one unchecks a
 * toggle button one second after the event.
 */
using Rallavik.i18n;
using Rallavik.Online.OnlineBooking.Backend.Client.Module.ViewModels;
using Rallavik.Online.OnlineBooking.Backend.Client.Module.ViewModels.SubViewModels;
using System;
using System.Reflection;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Input;
using Unity;
using Microsoft.Win32; 
namespace Rallavik.Online.OnlineBooking.Backend.Client.Module.Views
{
	/// <summary>
	/// Interaction logic for ManageSubDomainsView.xaml
	/// </summary>
	public partial class ManageSubDomainsView : UserControl
	{
		public ManageSubDomainsView()
		{
			this.InitializeComponent();
		}

		[Dependency]
		public ManageSubDomainViewModel RequestOnlineServiceViewModel
		{
			// Returns null whenever the DataContext holds anything other than this view model
			// type.
			get { return this.DataContext as ManageSubDomainViewModel; }
			set { this.DataContext = value; }
		}

		private void OnExecuteTabItemTagCommand(object sender, RoutedEventArgs e)
		{
			if (!(sender is TabItem tabItem))
				return;

			// A Tag that is not an ICommand is ignored, and CanExecute is not consulted before
			// Execute, which receives this view as its parameter.
			ICommand command = tabItem.Tag as ICommand;
			if (command != null)
				command.Execute(this);
		}

		private async void ResetToggleButtonDelayed(object sender, RoutedEventArgs e)
		{
			if (!(sender is ToggleButton toggleButton))
				return;

			// The method is async void, so the click is not held up; execution resumes on the UI
			// thread, and each event schedules its own reset, so two quick clicks give two resets.
			await Task.Delay(1000); // milliseconds delay
			toggleButton.IsChecked = false;
		}
	}
}
