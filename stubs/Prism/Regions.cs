// Stands in for Prism.Regions: named regions set in XAML (RegionManager.RegionName), views registered with a region,
// and navigation by the name a view was registered under in the container.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using Prism.Ioc;

namespace Prism.Regions
{
    public interface IRegion
    {
        string Name { get; set; }
        ObservableCollection<object> Views { get; }
        ObservableCollection<object> ActiveViews { get; }
        void Add(object view);
        void Activate(object view);
        void RequestNavigate(string target);
        void RequestNavigate(string target, Action<NavigationResult> navigationCallback);
    }

    public class NavigationContext
    {
        public NavigationContext(IRegion region, Uri uri) { Region = region; Uri = uri; }
        public IRegion Region { get; }
        public Uri Uri { get; }
    }

    public class NavigationResult
    {
        public NavigationResult(NavigationContext context, bool? result) { Context = context; Result = result; }
        public NavigationResult(NavigationContext context, Exception error) { Context = context; Error = error; Result = false; }
        public NavigationContext Context { get; }
        public bool? Result { get; }
        public Exception Error { get; }
    }

    /// <summary>A region whose views are shown all (Region) or one at a time (SingleActiveRegion).</summary>
    public class Region : IRegion
    {
        public string Name { get; set; }
        public ObservableCollection<object> Views { get; } = new ObservableCollection<object>();
        public ObservableCollection<object> ActiveViews { get; } = new ObservableCollection<object>();
        internal IContainerProvider Container { get; set; }

        public void Add(object view)
        {
            // A duplicate view is ignored; Prism's Region.Add throws InvalidOperationException for
            // it.
            if (!Views.Contains(view)) Views.Add(view);
        }

        public virtual void Activate(object view)
        {
            // Prism throws for a view that is not in the region; here the view joins ActiveViews
            // even if it is absent from Views.
            if (!ActiveViews.Contains(view)) ActiveViews.Add(view);
        }

        public void RequestNavigate(string target) => RequestNavigate(target, r => { });

        /// <summary>Resolves the target by the name it was registered under as object; a view of that type already in the region is reused.</summary>
        public void RequestNavigate(string target, Action<NavigationResult> navigationCallback)
        {
            var context = new NavigationContext(this, new Uri(target, UriKind.RelativeOrAbsolute));
            try
            {
                // INavigationAware and IConfirmNavigationRequest are never consulted and no
                // journal is kept; the callback runs at once on the calling thread.
                object view = Views.FirstOrDefault(v => v.GetType().FullName == target || v.GetType().Name == target);
                if (view == null)
                {
                    view = Container.Resolve(typeof(object), target);
                    Add(view);
                }
                Activate(view);
                navigationCallback(new NavigationResult(context, true));
            }
            catch (Exception ex)
            {
                navigationCallback(new NavigationResult(context, ex));
            }
        }
    }

    public class SingleActiveRegion : Region
    {
        public override void Activate(object view)
        {
            if (ActiveViews.Contains(view)) return;
            ActiveViews.Clear();
            ActiveViews.Add(view);
        }
    }

    public interface IRegionBehaviorFactory { }
    public class RegionBehaviorFactory : IRegionBehaviorFactory { }

    public interface IRegionAdapter
    {
        IRegion Initialize(object regionTarget, string regionName);
    }

    public abstract class RegionAdapterBase<T> : IRegionAdapter where T : class
    {
        protected RegionAdapterBase(IRegionBehaviorFactory regionBehaviorFactory) { RegionBehaviorFactory = regionBehaviorFactory; }
        public IRegionBehaviorFactory RegionBehaviorFactory { get; set; }

        public IRegion Initialize(object regionTarget, string regionName)
        {
            var region = CreateRegion();
            region.Name = regionName;
            Adapt(region, (T)regionTarget);
            return region;
        }

        protected abstract void Adapt(IRegion region, T regionTarget);
        protected abstract IRegion CreateRegion();
    }

    /// <summary>ContentControl: the active view is its content.</summary>
    public class ContentControlRegionAdapter : RegionAdapterBase<ContentControl>
    {
        public ContentControlRegionAdapter(IRegionBehaviorFactory f) : base(f) { }
        protected override void Adapt(IRegion region, ContentControl regionTarget)
        {
            // Prism's adapter throws if the control already has content and activates the first
            // view added; here the content is just replaced, and views added by Region.Add stay
            // inactive.
            region.ActiveViews.CollectionChanged += (s, e) => regionTarget.Content = region.ActiveViews.FirstOrDefault();
        }
        protected override IRegion CreateRegion() => new SingleActiveRegion();
    }

    /// <summary>ItemsControl: every view is an item.</summary>
    public class ItemsControlRegionAdapter : RegionAdapterBase<ItemsControl>
    {
        public ItemsControlRegionAdapter(IRegionBehaviorFactory f) : base(f) { }
        /// <summary>
        /// Prism throws if ItemsSource is already set and uses a region where all views are active;
        /// neither holds here.
        /// </summary>
        protected override void Adapt(IRegion region, ItemsControl regionTarget) => regionTarget.ItemsSource = region.Views;
        protected override IRegion CreateRegion() => new Region();
    }

    public class RegionAdapterMappings
    {
        private readonly Dictionary<Type, IRegionAdapter> _mappings = new Dictionary<Type, IRegionAdapter>();
        public void RegisterMapping(Type controlType, IRegionAdapter adapter) => _mappings[controlType] = adapter;

        /// <summary>The adapter of the control's type or of its nearest base type.</summary>
        public IRegionAdapter GetMapping(Type controlType)
        {
            for (var t = controlType; t != null; t = t.BaseType)
                if (_mappings.TryGetValue(t, out var adapter)) return adapter;
            throw new KeyNotFoundException("No region adapter for " + controlType);
        }
    }

    public class RegionCollection
    {
        private readonly Dictionary<string, IRegion> _regions = new Dictionary<string, IRegion>();
        public IRegion this[string regionName] => _regions[regionName];
        public bool ContainsRegionWithName(string regionName) => _regions.ContainsKey(regionName);
        /// <summary>
        /// A repeated name replaces the region; Prism throws.
        /// </summary>
        public void Add(IRegion region) => _regions[region.Name] = region;
    }

    public interface IRegionManager
    {
        RegionCollection Regions { get; }
        IRegionManager RegisterViewWithRegion(string regionName, Func<object> getContentDelegate);
    }

    public class RegionManager : IRegionManager
    {
        private readonly Dictionary<string, List<Func<object>>> _registeredViews = new Dictionary<string, List<Func<object>>>();

        public RegionManager(IContainerProvider container, RegionAdapterMappings mappings)
        {
            Container = container;
            Mappings = mappings;
        }

        internal IContainerProvider Container { get; }
        internal RegionAdapterMappings Mappings { get; }
        public RegionCollection Regions { get; } = new RegionCollection();

        /// <summary>The manager that regions named in XAML join (set by the bootstrapper before the shell is created).</summary>
        public static RegionManager Current { get; set; }

        public IRegionManager RegisterViewWithRegion(string regionName, Func<object> getContentDelegate)
        {
            if (!_registeredViews.TryGetValue(regionName, out var list)) _registeredViews[regionName] = list = new List<Func<object>>();
            list.Add(getContentDelegate);
            if (Regions.ContainsRegionWithName(regionName)) AddView(Regions[regionName], getContentDelegate);
            return this;
        }

        private static void AddView(IRegion region, Func<object> getContent)
        {
            var view = getContent();
            region.Add(view);
            if (region.ActiveViews.Count == 0) region.Activate(view);
        }

        internal void CreateRegion(DependencyObject target, string regionName)
        {
            var region = Mappings.GetMapping(target.GetType()).Initialize(target, regionName);
            if (region is Region r) r.Container = Container;
            Regions.Add(region);
            if (_registeredViews.TryGetValue(regionName, out var list))
                foreach (var getContent in list) AddView(region, getContent);
        }

        public static readonly DependencyProperty RegionNameProperty = DependencyProperty.RegisterAttached(
            "RegionName", typeof(string), typeof(RegionManager), new PropertyMetadata(null, OnRegionNameChanged));

        public static void SetRegionName(DependencyObject target, string value) => target.SetValue(RegionNameProperty, value);
        public static string GetRegionName(DependencyObject target) => (string)target.GetValue(RegionNameProperty);

        private static void OnRegionNameChanged(DependencyObject d, DependencyPropertyChangedEventArgs e)
        {
            // The region is created at once, as the XAML sets the name, through the static
            // Current; Prism defers creation until the control joins a tree with a region manager.
            // When Current is null, the name is ignored.
            if (e.NewValue is string name && Current != null) Current.CreateRegion(d, name);
        }
    }
}
