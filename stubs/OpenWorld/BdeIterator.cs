// Stand-in for the OpenWorld adapter: OpenWorld.Adapter.BdeImpl.BdeIterator, the base of the
// generated iterators. It walks the components that BusinessDataEntity.listComponents put in it.
using System.Collections.Generic;

namespace OpenWorld.Adapter.BdeImpl
{
  public abstract class BdeIterator
  {
    internal readonly List<BusinessDataEntity> m_items = new List<BusinessDataEntity>();
    private int m_next;

    // The next component, or null after the last one.
    protected BusinessDataEntity _nextElement()
    {
      return m_next < m_items.Count ? m_items[m_next++] : null;
    }

    // The generated iterators supply the empty entity a record is read into.
    protected abstract BusinessDataEntity _createBde();
  }
}
