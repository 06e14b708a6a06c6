// Stand-in for the OpenWorld adapter. 003_part only imports OpenWorld.Adapter.Bde and
// OpenWorld.ServiceAccess.MetaInfo and uses nothing in them, so one empty type makes each exist.
namespace OpenWorld.Adapter.Bde
{
  internal static class Marker { }
}

namespace OpenWorld.ServiceAccess.MetaInfo
{
  internal static class Marker { }
}
