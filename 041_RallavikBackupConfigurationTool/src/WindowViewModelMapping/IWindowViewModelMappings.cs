using System;

namespace Rallavik.Backup.ConfigurationTool.WindowViewModelMapping
{
    /// <summary>
    /// Gives the window type the dialog service shows for a view model type.
    /// </summary>
    public interface IWindowViewModelMappings
    {
        Type GetWindowTypeFromViewModelType(Type viewModelType);
    }
}
