/*
 * Code-behind that takes its view model through Unity property injection and starts the view
 * model's initialization when the control loads. After each data load it shows or hides the
 * Norwegian-specific columns and resets validation tracking. It also folds per-item binding
 * validation events into the view model's HasValidationErrors flag.
 */
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using Rallavik.Online.Infrastructure.Extensions;
using Rallavik.Online.OnlineBooking.Backend.Client.Module.ViewModels;
using Unity;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Module.Views
{
    public partial class ClinicApiPermissionView
    {
        private ClinicApiPermissionViewModel _clinicApiPermissionViewModel;
        /// <summary>
        /// Maps each validation event source's hash code to whether that source is currently valid.
        /// </summary>
        private readonly Dictionary<int, bool> _gridItemsValidStatus = new Dictionary<int, bool>();

        [Dependency]
        public ClinicApiPermissionViewModel RequestOnlineServiceViewModel
        {
            get => _clinicApiPermissionViewModel;
            set
            {
                DataContext = _clinicApiPermissionViewModel = value;
                // Removing the handler before adding it keeps a repeated injection from
                // subscribing twice.
                _clinicApiPermissionViewModel.OnDataLoaded -= ClinicApiPermissionViewModel_OnDataLoaded;
                _clinicApiPermissionViewModel.OnDataLoaded += ClinicApiPermissionViewModel_OnDataLoaded;
            }
        }

        public ClinicApiPermissionView()
        {
            InitializeComponent();
            // The injected view model must already be set when Loaded fires, because the
            // initialize command is run from it.
            Loaded += (sender, e) => _clinicApiPermissionViewModel.InitializeViewModelCommand.Execute(null);
        }

        private void ClinicApiPermissionViewModel_OnDataLoaded(object sender, System.EventArgs e)
        {
            // All four Norwegian-specific columns follow the single ShouldShowNorwegianData flag.
            helseNorgeColumn.Visibility = _clinicApiPermissionViewModel.ShouldShowNorwegianData
                ? Visibility.Visible
                : Visibility.Collapsed;
            optinColumn.Visibility = helseNorgeColumn.Visibility;
            optinStartUpDateColumn.Visibility = optinColumn.Visibility;
            optinInvoiceDateInUseColumn.Visibility = optinColumn.Visibility;

            // Validity records from earlier rows are dropped after a reload, and the error flag
            // restarts as false.
            _gridItemsValidStatus.Clear();
            _clinicApiPermissionViewModel.HasValidationErrors = false;
        }

        private void HandleValidationError(object sender, ValidationErrorEventArgs e)
        {
            // With Added, false is recorded. With a removal while the binding still has another
            // error, nothing is recorded, so an earlier false stays. With a removal and no error
            // left, true is recorded.
            var isValid = e.Action != ValidationErrorEventAction.Added;
            var hasError = ((System.Windows.Data.BindingExpressionBase)e.Error.BindingInError).HasValidationError;

            // If the Valid error being removed is linked to some other error, then we don't consider it as a valid error
            if (!isValid || isValid && !hasError)
            {
                _gridItemsValidStatus.AddOrUpdate(e.Source.GetHashCode(), isValid);
            }

            var validationErrors = _gridItemsValidStatus.Values.ToList();
            // One false entry among all tracked sources is enough to report errors.
            _clinicApiPermissionViewModel.HasValidationErrors = validationErrors.Contains(false);
        }
    }
}
