using StructureMap;

namespace Rallavik.Online.Infrastructure.Extensions
{
    public static class StructureMapExtensions {
        /// <summary>
        /// Use this method if you need something inside StructureMap HttpContextScopedLifecycle.
        /// </summary>
        public static IContainer GetNewTransientContainer(this IContainer container) {
            // The nested container is IDisposable, so dispose it when the work is done.
            return container.GetNestedContainer();
        }
    }
}
