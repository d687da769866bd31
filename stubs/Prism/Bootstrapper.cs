// Stands in for Prism.Unity.UnityBootstrapper (Prism 6 form, as 036 calls it): builds the Unity container, the module
// catalog, the region adapters and the shell, then initializes the modules that load when available.
using System.Windows;
using System.Windows.Controls;
using Prism.Ioc;
using Prism.Modularity;
using Prism.Regions;
using Prism.Unity.Ioc;
using Unity;
using Unity.Lifetime;

namespace Prism.Unity
{
    public abstract class UnityBootstrapper
    {
        public IUnityContainer Container { get; protected set; }
        protected IModuleCatalog ModuleCatalog { get; set; }
        protected DependencyObject Shell { get; set; }

        /// <summary>
        /// Unlike Prism, there are no CreateContainer or ConfigureContainer steps to override, and
        /// no logger or service locator is set up; the region manager goes to RegionManager.Current
        /// before CreateShell, so regions named in the shell's XAML can attach to it.
        /// </summary>
        public void Run()
        {
            Container = new UnityContainer();
            var extension = new UnityContainerExtension(Container);
            ModuleCatalog = CreateModuleCatalog();
            ConfigureModuleCatalog();

            Container.RegisterInstance<IUnityContainer>(Container);
            Container.RegisterInstance<IContainerProvider>(extension);
            Container.RegisterInstance<IContainerRegistry>(extension);
            Container.RegisterInstance(ModuleCatalog);
            Container.RegisterType<IRegionBehaviorFactory, RegionBehaviorFactory>(new ContainerControlledLifetimeManager());
            var moduleManager = new ModuleManager(ModuleCatalog, extension, extension);
            Container.RegisterInstance<IModuleManager>(moduleManager);

            var mappings = ConfigureRegionAdapterMappings();
            RegionManager.Current = new RegionManager(extension, mappings);
            Container.RegisterInstance<IRegionManager>(RegionManager.Current);

            Shell = CreateShell();
            if (Shell != null) InitializeShell();
            InitializeModules();
        }

        protected virtual IModuleCatalog CreateModuleCatalog() => new ModuleCatalog();
        protected virtual void ConfigureModuleCatalog() { }

        protected virtual RegionAdapterMappings ConfigureRegionAdapterMappings()
        {
            var mappings = new RegionAdapterMappings();
            var factory = Container.Resolve<IRegionBehaviorFactory>();
            mappings.RegisterMapping(typeof(ContentControl), new ContentControlRegionAdapter(factory));
            mappings.RegisterMapping(typeof(ItemsControl), new ItemsControlRegionAdapter(factory));
            return mappings;
        }

        protected abstract DependencyObject CreateShell();
        protected virtual void InitializeShell() { }
        protected virtual void InitializeModules() => Container.Resolve<IModuleManager>().Run();
    }
}
