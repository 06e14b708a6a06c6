/*
 * Exercises ServiceOrder_V3 only through its public accessors: header fields, date truncation,
 * unset defaults, creating, listing and deleting activity and engineer components, the length and
 * enumeration rules, and the primary-key string. Lines and Engineers drain the typed iterators
 * into lists so a whole listing can be compared in one assertion.
 */
using System;
using System.Collections.Generic;
using Xunit;

public class ServiceOrderTests
{
  static List<long> Lines(ServiceOrder_V3 so)
  {
    var r = new List<long>();
    var it = so.ListServiceOrderActivity();
    // The loop ends on the null that NextElement returns after the last component, and the list
    // keeps the listing order.
    for (var a = it.NextElement(); a != null; a = it.NextElement()) r.Add(a.GetServiceOrderActivityLineNumber());
    return r;
  }

  static List<int> Engineers(ServiceOrder_V3 so)
  {
    var r = new List<int>();
    var it = so.ListActivityEngineer();
    for (var e = it.NextElement(); e != null; e = it.NextElement()) r.Add(e.GetAssignmentLineNumber());
    return r;
  }

  [Fact]
  public void HeaderFieldsKeepTheirValuesAndADateDropsTheTime()
  {
    var so = new ServiceOrder_V3("SO0000001");
    so.SetOrderStatus("planned");
    so.SetOrderTime(new DateTime(2024, 5, 6, 7, 8, 9));
    so.SetCancelDate(new DateTime(2024, 5, 7, 10, 30, 0));
    Assert.Equal("SO0000001", so.GetServiceOrderCode());
    Assert.Equal("planned", so.GetOrderStatus());
    Assert.Equal(new DateTime(2024, 5, 6, 7, 8, 9), so.GetOrderTime());
    // The cancel date keeps only its day, so 10:30 on 7 May reads back as midnight, while the
    // order time keeps its seconds.
    Assert.Equal(new DateTime(2024, 5, 7), so.GetCancelDate());
  }

  [Fact]
  public void UnsetClearsAFieldAndAnUnsetFieldReadsAsDefault()
  {
    var so = new ServiceOrder_V3("SO1");
    Assert.False(so.HasOrderStatus());
    so.SetOrderStatus("free");
    Assert.True(so.HasOrderStatus());
    so.UnsetOrderStatus();
    Assert.False(so.HasOrderStatus());
    Assert.Null(so.GetOrderStatus());
    var a = so.CreateServiceOrderActivity(10);
    // Neither duration nor planned start was set, so each reads as its type's default, 0.0 and
    // default(DateTime).
    Assert.Equal(0.0, a.GetActivityDuration());
    Assert.Equal(default(DateTime), a.GetServiceOrderActivityPlannedStartTime());
  }

  [Fact]
  public void ActivitiesAreCreatedListedAndDeleted()
  {
    var so = new ServiceOrder_V3("SO1");
    var a10 = so.CreateServiceOrderActivity(10);
    a10.SetActivityDuration(1.5);
    so.CreateServiceOrderActivity(20);
    so.ChangeServiceOrderActivity(30).SetActivityStatus("closed");
    Assert.Equal(new List<long> { 10, 20, 30 }, Lines(so));
    Assert.Equal(1.5, so.ListServiceOrderActivity().NextElement().GetActivityDuration());
    // One line is removed through the held object and one by key only, which leaves 20.
    so.DeleteServiceOrderActivity(a10);
    so.DeleteServiceOrderActivity(30);
    Assert.Equal(new List<long> { 20 }, Lines(so));
  }

  [Fact]
  public void EngineersAreCreatedListedAndDeleted()
  {
    var so = new ServiceOrder_V3("SO1");
    var e1 = so.CreateActivityEngineer(1);
    so.CreateActivityEngineer(2);
    so.ChangeActivityEngineer(3);
    Assert.Equal(new List<int> { 1, 2, 3 }, Engineers(so));
    so.DeleteActivityEngineer(2);
    so.DeleteActivityEngineer(e1);
    Assert.Equal(new List<int> { 3 }, Engineers(so));
    // Engineer rows never appear in the activity listing.
    Assert.Empty(Lines(so));
  }

  [Fact]
  public void DeleteByKeyOfALineNeverListedLeavesTheOthers()
  {
    var so = new ServiceOrder_V3("SO1");
    so.CreateServiceOrderActivity(10);
    so.DeleteServiceOrderActivity(99);
    Assert.Equal(new List<long> { 10 }, Lines(so));
  }

  [Fact]
  public void ValueLongerThanMaxLengthIsRefused()
  {
    // Ten characters are refused for the order code, while nine pass in the other tests; 17
    // characters are refused for the template code, and 30 are kept for the reference.
    Assert.Throws<ArgumentException>(() => new ServiceOrder_V3("SO00000001"));
    var so = new ServiceOrder_V3("SO1");
    Assert.Throws<ArgumentException>(() => so.CreateServiceOrderActivity(10).SetActivityTemplateCode(new string('x', 17)));
    so.SetCustomerOrderReference(new string('x', 30));
    Assert.Equal(30, so.GetCustomerOrderReference().Length);
  }

  [Fact]
  public void ValueOutsideTheEnumerationIsRefused()
  {
    var so = new ServiceOrder_V3("SO1");
    Assert.Throws<ArgumentException>(() => so.SetOrderStatus("bogus"));
    // A refused value leaves the field unset; the empty string passes for the order status but not
    // for blocked.
    Assert.False(so.HasOrderStatus());
    so.SetOrderStatus("");
    Assert.Equal("", so.GetOrderStatus());
    Assert.Throws<ArgumentException>(() => so.SetBlocked(""));
  }

  [Fact]
  public void PrimaryKeysNestTheComponentKeysUnderTheHeader()
  {
    // Only the header key carries the caller's prefix P., and each component key is prefixed with
    // the header item name.
    Assert.Equal("P.ServiceOrder_V3.serviceOrderCode;ServiceOrder_V3.ServiceOrderActivity.serviceOrderActivityLineNumber;"
      + "ServiceOrder_V3.ActivityEngineer.assignmentLineNumber;", ServiceOrder_V3._getPrimaryKeys("P."));
  }
}
