/*
 * Makes a StackPanel act as a Prism region by mirroring the region's view collection. CreateRegion
 * supplies a plain Region, and Adapt subscribes to changes of its Views, so added views become
 * children of the panel and removed ones are taken out.
 */
using System.Collections.Specialized;
using System.Windows;
using System.Windows.Controls;
using Prism.Regions;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Common.Infrastructure
{
    /// <summary>
    /// Lets a StackPanel be a region: every view added to the region becomes one of its children.
    /// </summary>
    public class StackPanelRegionAdapter : RegionAdapterBase<StackPanel>
    {
        public StackPanelRegionAdapter(IRegionBehaviorFactory regionBehaviorFactory) : base(regionBehaviorFactory)
        {
        }

        protected override void Adapt(IRegion region, StackPanel regionTarget)
        {
            region.Views.CollectionChanged += (s, e) =>
            {
                // Only Add and Remove are mirrored; any other change action leaves the panel's
                // children as they are.
                if (e.Action == NotifyCollectionChangedAction.Add)
                {
                    foreach (FrameworkElement element in e.NewItems)
                        regionTarget.Children.Add(element);
                }
                else if (e.Action == NotifyCollectionChangedAction.Remove)
                {
                    foreach (FrameworkElement element in e.OldItems)
                        regionTarget.Children.Remove(element);
                }
            };
        }

        protected override IRegion CreateRegion()
        {
            return new Region();
        }
    }
}
