/*
 * Typed BdeIterator that returns ServiceOrderActivity elements by casting the base results, and
 * supplies new instances through its factory override.
 */
using OpenWorld.Adapter.BdeImpl;

public class ServiceOrderActivityIterator : BdeIterator
{
  public ServiceOrderActivityIterator()
  {
  }
  
  public ServiceOrderActivity NextElement()
  {
    return ((ServiceOrderActivity)_nextElement());
  }

  protected override BusinessDataEntity _createBde()
  {
    return new ServiceOrderActivity();
  }

}
