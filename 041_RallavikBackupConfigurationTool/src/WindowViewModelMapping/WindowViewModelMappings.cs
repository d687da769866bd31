/*
 * Maps each view model type to the window type that displays it. The table is filled once in the
 * constructor and read by GetWindowTypeFromViewModelType; App registers this class as the
 * singleton mapping service at startup.
 */
namespace Rallavik.Backup.ConfigurationTool.WindowViewModelMapping
{
    using System;
    using System.Collections.Generic;
    using Rallavik.Backup.ConfigurationTool.View;
    using Rallavik.Backup.ConfigurationTool.ViewModel;

    public class WindowViewModelMappings : IWindowViewModelMappings
    {
        private readonly IDictionary<Type, Type> mappings;

        public WindowViewModelMappings()
        {
            // Each key is a view model type and each value the type to create for it. Nothing
            // changes the table after construction.
            mappings = new Dictionary<Type, Type>
            {
                { typeof(BackupSettingsMainViewModel), typeof(string) },
                { typeof(LogSettingsViewModel), typeof(LogSettingsView) },
                { typeof(BackupTaskSettingsViewModel), typeof(BackupTaskSettingsView) },
                { typeof(SqlLoginViewModel), typeof(SqlLoginView) },
                { typeof(PerformBackupViewModel), typeof(PerformBackupView) },
                { typeof(RestoreDatabaseViewModel), typeof(RestoreDatabaseView) }
            };
        }

        public Type GetWindowTypeFromViewModelType(Type viewModelType)
        {
            // The indexer throws KeyNotFoundException for a view model type not in the table, and
            // ArgumentNullException for null input.
            return this.mappings[viewModelType];
        }
    }
}
