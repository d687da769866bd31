/*
 * Abstract implementation of IWindowViewModelMappings that does no mapping. The attributes
 * suppress two design warnings, noting that nothing here is called.
 */
using System;

namespace Rallavik.Backup.ConfigurationTool.WindowViewModelMapping
{
    // ReSharper disable InconsistentNaming
    [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1063:ImplementIDisposableCorrectly", Justification = "Code contract, nothing will ever be called.")]
    [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1001:TypesThatOwnDisposableFieldsShouldBeDisposable", Justification = "Code contract, nothing will ever be called.")]
    internal abstract class IWindowViewModelMappingsContract : IWindowViewModelMappings
    {
        public Type GetWindowTypeFromViewModelType(Type viewModelType)
        {
            // default(Type) is null, so every input type gives null.
            return default(Type);
        }
    }
}
