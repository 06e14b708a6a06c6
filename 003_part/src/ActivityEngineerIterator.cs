/*
 * Typed walk over ActivityEngineer components; NextElement casts each base entry and returns null
 * once they run out.
 */
using OpenWorld.Adapter.BdeImpl;

public class ActivityEngineerIterator : BdeIterator
{
  public ActivityEngineerIterator()
  {
  }

  public ActivityEngineer NextElement()
  {
    return ((ActivityEngineer)_nextElement());
  }

  protected override BusinessDataEntity _createBde()
  {
    return new ActivityEngineer();
  }
}
