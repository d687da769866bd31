// Stands in for Prism.Modularity: module catalog and a module manager that creates modules through the container.
using System;
using System.Collections.Generic;
using System.Linq;
using Prism.Ioc;

namespace Prism.Modularity
{
    public interface IModule
    {
        void RegisterTypes(IContainerRegistry containerRegistry);
        void OnInitialized(IContainerProvider containerProvider);
    }

    public enum InitializationMode { WhenAvailable, OnDemand }

    public class ModuleInfo
    {
        public string ModuleName { get; set; }
        public string ModuleType { get; set; }
        public InitializationMode InitializationMode { get; set; }
        public bool IsInitialized { get; set; }
    }

    public interface IModuleCatalog
    {
        IEnumerable<ModuleInfo> Modules { get; }
    }

    public class ModuleCatalog : IModuleCatalog
    {
        private readonly List<ModuleInfo> _modules = new List<ModuleInfo>();
        public IEnumerable<ModuleInfo> Modules => _modules;

        /// <summary>The module is named after its type's short name, as Prism does.</summary>
        public ModuleCatalog AddModule(Type moduleType, InitializationMode mode = InitializationMode.WhenAvailable)
        {
            // Duplicates are not checked, so adding a type twice gives two entries that Run
            // initializes separately; Prism's catalog throws DuplicateModuleException. No
            // dependencies are kept for ordering.
            _modules.Add(new ModuleInfo { ModuleName = moduleType.Name, ModuleType = moduleType.AssemblyQualifiedName, InitializationMode = mode });
            return this;
        }
    }

    public interface IModuleManager
    {
        void Run();
        void LoadModule(string moduleName);
    }

    public class ModuleManager : IModuleManager
    {
        private readonly IModuleCatalog _catalog;
        private readonly IContainerProvider _provider;
        private readonly IContainerRegistry _registry;

        public ModuleManager(IModuleCatalog catalog, IContainerProvider provider, IContainerRegistry registry)
        {
            _catalog = catalog; _provider = provider; _registry = registry;
        }

        public void Run()
        {
            foreach (var info in _catalog.Modules.Where(m => m.InitializationMode == InitializationMode.WhenAvailable).ToList())
                Initialize(info);
        }

        public void LoadModule(string moduleName)
        {
            var info = _catalog.Modules.FirstOrDefault(m => m.ModuleName == moduleName);
            if (info == null) throw new ModuleNotFoundException(moduleName, "Module " + moduleName + " was not found in the catalog.");
            Initialize(info);
        }

        private void Initialize(ModuleInfo info)
        {
            if (info.IsInitialized) return;
            // Errors from Resolve, RegisterTypes or OnInitialized propagate unwrapped, not as
            // ModuleInitializeException, and leave IsInitialized false.
            var module = (IModule)_provider.Resolve(Type.GetType(info.ModuleType, true));
            module.RegisterTypes(_registry);
            module.OnInitialized(_provider);
            info.IsInitialized = true;
        }
    }

    public class ModuleNotFoundException : Exception
    {
        public ModuleNotFoundException(string moduleName, string message) : base(message) { ModuleName = moduleName; }
        public string ModuleName { get; }
    }
}
