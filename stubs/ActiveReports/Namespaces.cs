// Stand-in for DataDynamics ActiveReports 3 (ActiveReports3.dll): namespaces that designer code imports without using any
// of their types. Each holds one internal marker so that the imports resolve.
namespace DataDynamics.ActiveReports.Annotation { internal static class NamespaceMarker { } }

namespace DataDynamics.ActiveReports.Data.SqlDBMeta { internal static class NamespaceMarker { } }

namespace DataDynamics.ActiveReports.Rendering { internal static class NamespaceMarker { } }
