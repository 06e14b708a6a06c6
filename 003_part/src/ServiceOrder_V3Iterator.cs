/*
 * Typed BdeIterator for ServiceOrder_V3 elements that casts each base result and creates instances
 * through the factory override.
 */
using OpenWorld.Adapter.BdeImpl;

public class ServiceOrder_V3Iterator : BdeIterator
{
  public ServiceOrder_V3Iterator()
  {
  }

  public ServiceOrder_V3 NextElement()
  {
    return ((ServiceOrder_V3)_nextElement());
  }

  protected override BusinessDataEntity _createBde()
  {
    return new ServiceOrder_V3();
  }
}
