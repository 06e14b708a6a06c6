// Stand-in for the OpenWorld adapter: OpenWorld.Adapter.BdeImpl.BusinessDataEntity, the base of the
// generated entities. Values are kept by field number (the row of the entity's metadata); a string
// is checked against the row's maxLength and enumeration rules. Components created, changed or
// deleted under this entity are kept in order, and listComponents hands out those not deleted.
using System;
using System.Collections.Generic;
using System.Linq;

namespace OpenWorld.Adapter.BdeImpl
{
  public abstract class BusinessDataEntity
  {
    public const int ITEM_NAME = 0;

    private enum Action { Create, Change, Delete }

    private readonly string m_itemName;
    private readonly Dictionary<int, object> m_values = new Dictionary<int, object>();
    private readonly List<KeyValuePair<BusinessDataEntity, Action>> m_components = new List<KeyValuePair<BusinessDataEntity, Action>>();

    protected BusinessDataEntity(string itemName)
    {
      m_itemName = itemName;
    }

    // Row ItemIndex, entry ProperyIndex of the metadata (0 name, 1 type, then rules); null past the end.
    protected abstract string getMetaData(int ItemIndex, int ProperyIndex);

    protected abstract BdeIterator _createComponentIterator(int index);

    protected string getStringValue(int index) { return get<string>(index); }
    protected void setStringValue(int index, string value) { check(index, value); set(index, value); }
    protected long getLongValue(int index) { return get<long>(index); }
    protected void setLongValue(int index, long value) { set(index, value); }
    protected int getIntValue(int index) { return get<int>(index); }
    protected void setIntValue(int index, int value) { set(index, value); }
    protected double getDoubleValue(int index) { return get<double>(index); }
    protected void setDoubleValue(int index, double value) { set(index, value); }
    protected byte getByteValue(int index) { return get<byte>(index); }
    protected void setByteValue(int index, byte value) { set(index, value); }
    protected DateTime getDateTimeValue(int index) { return get<DateTime>(index); }
    protected void setDateTimeValue(int index, DateTime value) { set(index, value); }
    // A "date" field keeps no time of day.
    protected DateTime getDateValue(int index) { return get<DateTime>(index); }
    protected void setDateValue(int index, DateTime value) { set(index, value.Date); }

    protected bool hasValue(int index) { return m_values.ContainsKey(index); }
    protected void unsetValue(int index) { m_values.Remove(index); }

    protected BdeIterator listComponents(int index)
    {
      BdeIterator it = _createComponentIterator(index);
      string item = getMetaData(index, 0);
      if (it != null)
        it.m_items.AddRange(m_components.Where(c => c.Value != Action.Delete && c.Key.m_itemName == item).Select(c => c.Key));
      return it;
    }

    protected void createComponent(BusinessDataEntity component) { m_components.Add(new KeyValuePair<BusinessDataEntity, Action>(component, Action.Create)); }
    protected void changeComponent(BusinessDataEntity component) { m_components.Add(new KeyValuePair<BusinessDataEntity, Action>(component, Action.Change)); }

    // By key: the component carries only its key, so it matches every held one with those values.
    protected void deleteComponent(BusinessDataEntity component)
    {
      drop(component, c => c.m_itemName == component.m_itemName
        && component.m_values.All(v => c.m_values.TryGetValue(v.Key, out object o) && Equals(o, v.Value)));
    }

    protected void deleteExistingComponent(BusinessDataEntity component)
    {
      drop(component, c => c == component);
    }

    // A component created here and deleted again is forgotten; any other is kept as deleted.
    private void drop(BusinessDataEntity component, Func<BusinessDataEntity, bool> match)
    {
      bool created = m_components.Any(c => c.Value == Action.Create && match(c.Key));
      m_components.RemoveAll(c => match(c.Key));
      if (!created)
        m_components.Add(new KeyValuePair<BusinessDataEntity, Action>(component, Action.Delete));
    }

    // An unset field reads as the type's default.
    private T get<T>(int index)
    {
      return m_values.TryGetValue(index, out object value) ? (T)value : default(T);
    }

    private void set(int index, object value)
    {
      if (value == null)
        m_values.Remove(index);
      else
        m_values[index] = value;
    }

    private void check(int index, string value)
    {
      if (value == null)
        return;
      List<string> allowed = new List<string>();
      string rule;
      for (int i = 2; (rule = getMetaData(index, i)) != null; i++)
      {
        if (rule.StartsWith("enumeration:"))
          allowed.Add(rule.Substring("enumeration:".Length));
        else if (rule.StartsWith("maxLength:") && value.Length > int.Parse(rule.Substring("maxLength:".Length)))
          throw new ArgumentException(getMetaData(index, 0) + " is longer than " + rule.Substring("maxLength:".Length) + ": " + value);
      }
      if (allowed.Count > 0 && !allowed.Contains(value))
        throw new ArgumentException(getMetaData(index, 0) + " must be one of \"" + string.Join("\", \"", allowed) + "\": " + value);
    }
  }
}
