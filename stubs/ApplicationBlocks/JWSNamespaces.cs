// Stand-in for the in-house JWS helper libraries. App_Code imports two of their namespaces
// (AlnorexGlobleMth.cs: JWS.Infrastructure.Helpers, SyncTasks.cs: JWSResources) and uses
// nothing from them, so the namespaces only need to exist.
namespace JWS.Infrastructure.Helpers
{
    internal static class NamespaceStandIn { }
}

namespace JWSResources
{
    internal static class NamespaceStandIn { }
}
