using System;

/// <summary>
/// Engineer assignment line of a service order, the "ActivityEngineer" component row of
/// ServiceOrder_V3; it holds only its key, the int assignmentLineNumber.
/// </summary>
public class ActivityEngineer : OpenWorld.Adapter.BdeImpl.BusinessDataEntity
{
    /// <summary>
    /// Row 0 is the item name and must equal the component row name in ServiceOrder_V3.
    /// </summary>
    private static string[][] s_metaData = new string[][]
    {
        new string[] {"ActivityEngineer"},
        new string[] {"assignmentLineNumber", "int"}
    };

    public static string ASSIGNMENTLINENUMBER = "ActivityEngineer.assignmentLineNumber";

    //-------- constructors -------
    internal ActivityEngineer()
      : base (s_metaData[0][OpenWorld.Adapter.BdeImpl.BusinessDataEntity.ITEM_NAME])
    { } //default constructor
    public ActivityEngineer(int p_assignmentLineNumber)
      : base (s_metaData[0][OpenWorld.Adapter.BdeImpl.BusinessDataEntity.ITEM_NAME]) //constructor with keys
    { setAssignmentLineNumber(p_assignmentLineNumber); }

    // Getter and Setter methods for int type: assignmentLineNumber
    public int GetAssignmentLineNumber()
    {
      return this.getIntValue(1);
    }
    private void setAssignmentLineNumber(int value) //private setter for KEY members
    {
      this.setIntValue(1, value);
    }

    protected override OpenWorld.Adapter.BdeImpl.BdeIterator _createComponentIterator(int index)
    {
      switch(index)
      {
        default :
          return null;
      }
    }

    protected override string getMetaData(int ItemIndex, int ProperyIndex)
    {
      try
      {
        return s_metaData[ItemIndex][ProperyIndex];
      }
      catch(Exception)
      {
        return null;
      }
    }

    internal static string _getPrimaryKeys(string sParentName)
    {
      string ret = "";
      ret += sParentName + ASSIGNMENTLINENUMBER + ";";
      return ret;
    }
}
