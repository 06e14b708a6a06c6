/*
 * Wraps one service order record as a typed facade over the generic field store of
 * BusinessDataEntity. Every public accessor passes a fixed integer index to the base class's typed
 * get, set, has and unset calls. That same index is the row of s_metaData that holds the field's
 * name, type and constraints, which the base reads back through getMetaData. Two child
 * collections, service order activities and activity engineers, sit at indexes 63 and 64; their
 * list, create, change and delete methods hand component objects to base methods, and
 * _createComponentIterator supplies the iterator type that list results are cast to. The service
 * order code at index 12 is the key and can only be set through the public constructor.
 */
using System;

using OpenWorld.Adapter.BdeImpl;
using OpenWorld.ServiceAccess.MetaInfo;

/// <summary>
/// Accessor indexes, s_metaData rows and the cases in _createComponentIterator are tied only by
/// position, so reordering or inserting a metadata row means changing every matching number below.
/// </summary>
public class ServiceOrder_V3 : BusinessDataEntity
{

  /// <summary>
  /// Builds an order without writing the service order code, so the key at index 12 stays unset;
  /// only code in the same assembly can create such an instance. Row 0 of s_metaData holds just the
  /// entity name, which the base receives as the item name.
  /// </summary>
  internal ServiceOrder_V3():base(s_metaData[0][ITEM_NAME])
  {
  }

  /// <summary>
  /// Public way to create an order with its key. The code goes to index 12 through the private
  /// setter, because that field has no public setter, Has or Unset; row 12 declares it maxLength:9.
  /// </summary>
  public ServiceOrder_V3(String p_serviceOrderCode):
    base(s_metaData[0][ITEM_NAME])
  {
    setServiceOrderCode(p_serviceOrderCode);
  }


  /// <summary>
  /// Index 63 is the ServiceOrderActivity row of s_metaData, marked Comp, and
  /// _createComponentIterator returns a ServiceOrderActivityIterator for that same index, which
  /// keeps this cast consistent; the two numbers must change together.
  /// </summary>
  public ServiceOrderActivityIterator ListServiceOrderActivity()
  {
    return (ServiceOrderActivityIterator)listComponents(63);
  }

  /// <summary>
  /// Creates a new activity keyed by the given line number and passes it to createComponent before
  /// returning it, so the caller fills in its fields on an object that has already been handed to
  /// the order.
  /// </summary>
  public ServiceOrderActivity CreateServiceOrderActivity(
    long p_serviceOrderActivityLineNumber)
  {
    ServiceOrderActivity c;
    c = new ServiceOrderActivity(p_serviceOrderActivityLineNumber);
    createComponent(c);
    return c;
  }

  /// <summary>
  /// Same sequence as the keyed overload, but no line number is supplied here; the activity comes
  /// from the parameterless ServiceOrderActivity constructor.
  /// </summary>
  public ServiceOrderActivity CreateServiceOrderActivity()
  {
    ServiceOrderActivity c;
    c = new ServiceOrderActivity();
    createComponent(c);
    return c;
  }

  /// <summary>
  /// The object is built here with only the line number set and then passed to changeComponent; the
  /// caller sets on the returned object just the fields it wants changed.
  /// </summary>
  public ServiceOrderActivity ChangeServiceOrderActivity(
    long p_serviceOrderActivityLineNumber)
  {
    ServiceOrderActivity c;
    c = new ServiceOrderActivity(p_serviceOrderActivityLineNumber);
    changeComponent(c);
    return c;
  }

  /// <summary>
  /// Deletes by key alone: a new activity carrying only the line number identifies the entry for
  /// deleteComponent, so the caller needs no prior lookup.
  /// </summary>
  public void DeleteServiceOrderActivity(long p_serviceOrderActivityLineNumber)
  {
    deleteComponent(new ServiceOrderActivity(p_serviceOrderActivityLineNumber));
  }

  /// <summary>
  /// Overload for an activity object already in hand, such as one taken from
  /// ListServiceOrderActivity; it goes to deleteExistingComponent instead of being rebuilt from its
  /// key.
  /// </summary>
  public void DeleteServiceOrderActivity(
    ServiceOrderActivity componentToDelete)
  {
    deleteExistingComponent(componentToDelete);
  }

  /// <summary>
  /// Index 64 is the ActivityEngineer Comp row and matches the ActivityEngineerIterator case in
  /// _createComponentIterator.
  /// </summary>
  public ActivityEngineerIterator ListActivityEngineer()
  {
    return (ActivityEngineerIterator)listComponents(64);
  }

  /// <summary>
  /// Engineer assignments are keyed by an int line number, while activities use a long; otherwise
  /// the construct, createComponent, return sequence is the same.
  /// </summary>
  public ActivityEngineer CreateActivityEngineer(
    int p_assignmentLineNumber)
  {
    ActivityEngineer c;
    c = new ActivityEngineer(p_assignmentLineNumber);
    createComponent(c);
    return c;
  }

  public ActivityEngineer CreateActivityEngineer()
  {
    ActivityEngineer c;
    c = new ActivityEngineer();
    createComponent(c);
    return c;
  }

  /// <summary>
  /// As with ChangeServiceOrderActivity, only the assignment line number is set on the object given
  /// to changeComponent.
  /// </summary>
  public ActivityEngineer ChangeActivityEngineer(
    int p_assignmentLineNumber)
  {
    ActivityEngineer c;
    c = new ActivityEngineer(p_assignmentLineNumber);
    changeComponent(c);
    return c;
  }

  /// <summary>
  /// Identifies the assignment for deleteComponent by building a throwaway engineer object holding
  /// only its line number.
  /// </summary>
  public void DeleteActivityEngineer(int p_assignmentLineNumber)
  {
    deleteComponent(new ActivityEngineer(p_assignmentLineNumber));
  }

  /// <summary>
  /// Takes an engineer object the caller already holds and passes it unchanged to
  /// deleteExistingComponent.
  /// </summary>
  public void DeleteActivityEngineer(
    ActivityEngineer componentToDelete)
  {
    deleteExistingComponent(componentToDelete);
  }
  /// <summary>
  /// Each scalar field below has up to four accessors sharing one index. Get and Set use the typed
  /// base call that matches the type in that index's metadata row (dateTime here), Has reports
  /// whether a value is present, and Unset clears it.
  /// </summary>
  public DateTime GetActualTravelStartTime()
  {
    return getDateTimeValue(1);
  }

  public void SetActualTravelStartTime(DateTime value)
  {
    setDateTimeValue(1, value);
  }

  /// <summary>
  /// DateTime is a value type, so GetActualTravelStartTime cannot return null for a missing value;
  /// call this first to tell an absent time apart from a stored one.
  /// </summary>
  public Boolean HasActualTravelStartTime()
  {
    return hasValue(1);
  }

  public void UnsetActualTravelStartTime()
  {
    unsetValue(1);
  }

  /// <summary>
  /// Row 2 declares maxLength:30; this setter passes the string straight to setStringValue without
  /// checking its length.
  /// </summary>
  public String GetCustomerOrderReference()
  {
    return getStringValue(2);
  }

  public void SetCustomerOrderReference(String value)
  {
    setStringValue(2, value);
  }

  public Boolean HasCustomerOrderReference()
  {
    return hasValue(2);
  }

  public void UnsetCustomerOrderReference()
  {
    unsetValue(2);
  }

  /// <summary>
  /// A yes/no flag kept as text rather than a Boolean: row 3 lists enumeration:yes and
  /// enumeration:no as its values.
  /// </summary>
  public String GetConsolidatedTravelCosts()
  {
    return getStringValue(3);
  }

  public void SetConsolidatedTravelCosts(String value)
  {
    setStringValue(3, value);
  }

  public Boolean HasConsolidatedTravelCosts()
  {
    return hasValue(3);
  }

  public void UnsetConsolidatedTravelCosts()
  {
    unsetValue(3);
  }

  public String GetCancelReasonCode()
  {
    return getStringValue(4);
  }

  public void SetCancelReasonCode(String value)
  {
    setStringValue(4, value);
  }

  public Boolean HasCancelReasonCode()
  {
    return hasValue(4);
  }

  public void UnsetCancelReasonCode()
  {
    unsetValue(4);
  }

  /// <summary>
  /// Row 5 types this field as date rather than dateTime, which is why it uses getDateValue and
  /// setDateValue instead of the dateTime calls used at indexes 1, 28, 40, 43 to 48, 52 and 54.
  /// </summary>
  public DateTime GetCancelDate()
  {
    return getDateValue(5);
  }

  public void SetCancelDate(DateTime value)
  {
    setDateValue(5, value);
  }

  public Boolean HasCancelDate()
  {
    return hasValue(5);
  }

  public void UnsetCancelDate()
  {
    unsetValue(5);
  }

  /// <summary>
  /// Despite the flag-like name this returns a string; row 6 lists yes and no as its enumeration
  /// values.
  /// </summary>
  public String GetBlocked()
  {
    return getStringValue(6);
  }

  public void SetBlocked(String value)
  {
    setStringValue(6, value);
  }

  public Boolean HasBlocked()
  {
    return hasValue(6);
  }

  public void UnsetBlocked()
  {
    unsetValue(6);
  }

  /// <summary>
  /// Description2 comes before Description1 in the index order; rows 7 and 8 cap them at 20 and 30
  /// characters respectively.
  /// </summary>
  public String GetDescription2()
  {
    return getStringValue(7);
  }

  public void SetDescription2(String value)
  {
    setStringValue(7, value);
  }

  public Boolean HasDescription2()
  {
    return hasValue(7);
  }

  public void UnsetDescription2()
  {
    unsetValue(7);
  }

  public String GetDescription1()
  {
    return getStringValue(8);
  }

  public void SetDescription1(String value)
  {
    setStringValue(8, value);
  }

  public Boolean HasDescription1()
  {
    return hasValue(8);
  }

  public void UnsetDescription1()
  {
    unsetValue(8);
  }

  public String GetExchangeRateType()
  {
    return getStringValue(9);
  }

  public void SetExchangeRateType(String value)
  {
    setStringValue(9, value);
  }

  public Boolean HasExchangeRateType()
  {
    return hasValue(9);
  }

  public void UnsetExchangeRateType()
  {
    unsetValue(9);
  }

  /// <summary>
  /// Row 10 caps the currency at 3 characters, the same limit row 9 gives the exchange rate type.
  /// </summary>
  public String GetOrderSalesCurrency()
  {
    return getStringValue(10);
  }

  public void SetOrderSalesCurrency(String value)
  {
    setStringValue(10, value);
  }

  public Boolean HasOrderSalesCurrency()
  {
    return hasValue(10);
  }

  public void UnsetOrderSalesCurrency()
  {
    unsetValue(10);
  }

  public String GetServiceCenter()
  {
    return getStringValue(11);
  }

  public void SetServiceCenter(String value)
  {
    setStringValue(11, value);
  }

  public Boolean HasServiceCenter()
  {
    return hasValue(11);
  }

  public void UnsetServiceCenter()
  {
    unsetValue(11);
  }

  /// <summary>
  /// The key can be read but not changed from outside: there is no public setter,
  /// HasServiceOrderCode or UnsetServiceOrderCode, so after the public constructor writes it the
  /// public API can neither replace nor clear it.
  /// </summary>
  public String GetServiceOrderCode()
  {
    return getStringValue(12);
  }

  /// <summary>
  /// Private so that only the public constructor writes the key.
  /// </summary>
  private void setServiceOrderCode(String value)
  {
    setStringValue(12, value);
  }

  /// <summary>
  /// Sold-to data is spread across the index order: code and name at 13 and 14, address and contact
  /// codes at 59 and 60.
  /// </summary>
  public String GetSoldToBusinessPartnerCode()
  {
    return getStringValue(13);
  }

  public void SetSoldToBusinessPartnerCode(String value)
  {
    setStringValue(13, value);
  }

  public Boolean HasSoldToBusinessPartnerCode()
  {
    return hasValue(13);
  }

  public void UnsetSoldToBusinessPartnerCode()
  {
    unsetValue(13);
  }

  public String GetSoldToBusinessPartnerName()
  {
    return getStringValue(14);
  }

  public void SetSoldToBusinessPartnerName(String value)
  {
    setStringValue(14, value);
  }

  public Boolean HasSoldToBusinessPartnerName()
  {
    return hasValue(14);
  }

  public void UnsetSoldToBusinessPartnerName()
  {
    unsetValue(14);
  }

  public String GetInstallationClusterCode()
  {
    return getStringValue(15);
  }

  public void SetInstallationClusterCode(String value)
  {
    setStringValue(15, value);
  }

  public Boolean HasInstallationClusterCode()
  {
    return hasValue(15);
  }

  public void UnsetInstallationClusterCode()
  {
    unsetValue(15);
  }

  public String GetInterruptionReasonCode()
  {
    return getStringValue(16);
  }

  public void SetInterruptionReasonCode(String value)
  {
    setStringValue(16, value);
  }

  public Boolean HasInterruptionReasonCode()
  {
    return hasValue(16);
  }

  public void UnsetInterruptionReasonCode()
  {
    unsetValue(16);
  }

  public String GetInvoiceAtOnceYesNo()
  {
    return getStringValue(17);
  }

  public void SetInvoiceAtOnceYesNo(String value)
  {
    setStringValue(17, value);
  }

  public Boolean HasInvoiceAtOnceYesNo()
  {
    return hasValue(17);
  }

  public void UnsetInvoiceAtOnceYesNo()
  {
    unsetValue(17);
  }

  /// <summary>
  /// Indexes 18 to 20 form the invoice-to group of address, business partner and contact codes,
  /// each capped at 9 characters; the pay-from group at 30 to 32 and the ship-to group at 55 to 57
  /// have the same shape and limits.
  /// </summary>
  public String GetInvoiceToAddressCode()
  {
    return getStringValue(18);
  }

  public void SetInvoiceToAddressCode(String value)
  {
    setStringValue(18, value);
  }

  public Boolean HasInvoiceToAddressCode()
  {
    return hasValue(18);
  }

  public void UnsetInvoiceToAddressCode()
  {
    unsetValue(18);
  }

  public String GetInvoiceToBusinessPartnerCode()
  {
    return getStringValue(19);
  }

  public void SetInvoiceToBusinessPartnerCode(String value)
  {
    setStringValue(19, value);
  }

  public Boolean HasInvoiceToBusinessPartnerCode()
  {
    return hasValue(19);
  }

  public void UnsetInvoiceToBusinessPartnerCode()
  {
    unsetValue(19);
  }

  public String GetInvoiceToContact()
  {
    return getStringValue(20);
  }

  public void SetInvoiceToContact(String value)
  {
    setStringValue(20, value);
  }

  public Boolean HasInvoiceToContact()
  {
    return hasValue(20);
  }

  public void UnsetInvoiceToContact()
  {
    unsetValue(20);
  }

  public String GetLineOfBusinessCode()
  {
    return getStringValue(21);
  }

  public void SetLineOfBusinessCode(String value)
  {
    setStringValue(21, value);
  }

  public Boolean HasLineOfBusinessCode()
  {
    return hasValue(21);
  }

  public void UnsetLineOfBusinessCode()
  {
    unsetValue(21);
  }

  /// <summary>
  /// Row 22 allows up to 16 characters, longer than the 9-character limit on most other codes in
  /// this entity.
  /// </summary>
  public String GetLoginCode()
  {
    return getStringValue(22);
  }

  public void SetLoginCode(String value)
  {
    setStringValue(22, value);
  }

  public Boolean HasLoginCode()
  {
    return hasValue(22);
  }

  public void UnsetLoginCode()
  {
    unsetValue(22);
  }

  /// <summary>
  /// Durations are kept as strings of up to 24 characters rather than as TimeSpan; TravelDuration
  /// at index 62 works the same way.
  /// </summary>
  public String GetOrderDuration()
  {
    return getStringValue(23);
  }

  public void SetOrderDuration(String value)
  {
    setStringValue(23, value);
  }

  public Boolean HasOrderDuration()
  {
    return hasValue(23);
  }

  public void UnsetOrderDuration()
  {
    unsetValue(23);
  }

  public String GetOrderInterruptedYesNo()
  {
    return getStringValue(24);
  }

  public void SetOrderInterruptedYesNo(String value)
  {
    setStringValue(24, value);
  }

  public Boolean HasOrderInterruptedYesNo()
  {
    return hasValue(24);
  }

  public void UnsetOrderInterruptedYesNo()
  {
    unsetValue(24);
  }

  /// <summary>
  /// Row 25 lists an empty enumeration value beside normal and emergency, so an empty string is a
  /// declared value here, separate from the field being unset.
  /// </summary>
  public String GetOrderPriority()
  {
    return getStringValue(25);
  }

  public void SetOrderPriority(String value)
  {
    setStringValue(25, value);
  }

  public Boolean HasOrderPriority()
  {
    return hasValue(25);
  }

  public void UnsetOrderPriority()
  {
    unsetValue(25);
  }

  public String GetOrderServiceEngineer()
  {
    return getStringValue(26);
  }

  public void SetOrderServiceEngineer(String value)
  {
    setStringValue(26, value);
  }

  public Boolean HasOrderServiceEngineer()
  {
    return hasValue(26);
  }

  public void UnsetOrderServiceEngineer()
  {
    unsetValue(26);
  }

  /// <summary>
  /// Row 27 lists an empty value plus seven status words: canceled, closed, completed, costed,
  /// free, planned and released. The setter accepts any string, and nothing in this class checks it
  /// against that list.
  /// </summary>
  public String GetOrderStatus()
  {
    return getStringValue(27);
  }

  public void SetOrderStatus(String value)
  {
    setStringValue(27, value);
  }

  public Boolean HasOrderStatus()
  {
    return hasValue(27);
  }

  public void UnsetOrderStatus()
  {
    unsetValue(27);
  }

  /// <summary>
  /// Stored through the dateTime calls at index 28; use HasOrderTime to tell whether a value is
  /// present.
  /// </summary>
  public DateTime GetOrderTime()
  {
    return getDateTimeValue(28);
  }

  public void SetOrderTime(DateTime value)
  {
    setDateTimeValue(28, value);
  }

  public Boolean HasOrderTime()
  {
    return hasValue(28);
  }

  public void UnsetOrderTime()
  {
    unsetValue(28);
  }

  public String GetOverTimeYesNo()
  {
    return getStringValue(29);
  }

  public void SetOverTimeYesNo(String value)
  {
    setStringValue(29, value);
  }

  public Boolean HasOverTimeYesNo()
  {
    return hasValue(29);
  }

  public void UnsetOverTimeYesNo()
  {
    unsetValue(29);
  }

  public String GetPayFromAddressCode()
  {
    return getStringValue(30);
  }

  public void SetPayFromAddressCode(String value)
  {
    setStringValue(30, value);
  }

  public Boolean HasPayFromAddressCode()
  {
    return hasValue(30);
  }

  public void UnsetPayFromAddressCode()
  {
    unsetValue(30);
  }

  public String GetPayFromBusinessPartnerCode()
  {
    return getStringValue(31);
  }

  public void SetPayFromBusinessPartnerCode(String value)
  {
    setStringValue(31, value);
  }

  public Boolean HasPayFromBusinessPartnerCode()
  {
    return hasValue(31);
  }

  public void UnsetPayFromBusinessPartnerCode()
  {
    unsetValue(31);
  }

  public String GetPayFromContact()
  {
    return getStringValue(32);
  }

  public void SetPayFromContact(String value)
  {
    setStringValue(32, value);
  }

  public Boolean HasPayFromContact()
  {
    return hasValue(32);
  }

  public void UnsetPayFromContact()
  {
    unsetValue(32);
  }

  public String GetProjectCode()
  {
    return getStringValue(33);
  }

  public void SetProjectCode(String value)
  {
    setStringValue(33, value);
  }

  public Boolean HasProjectCode()
  {
    return hasValue(33);
  }

  public void UnsetProjectCode()
  {
    unsetValue(33);
  }

  /// <summary>
  /// Unlike the plain yes/no flags, row 34 also lists an empty enumeration value alongside yes and
  /// no.
  /// </summary>
  public String GetReadyForRelease()
  {
    return getStringValue(34);
  }

  public void SetReadyForRelease(String value)
  {
    setStringValue(34, value);
  }

  public Boolean HasReadyForRelease()
  {
    return hasValue(34);
  }

  public void UnsetReadyForRelease()
  {
    unsetValue(34);
  }

  public String GetSalesPriceListCode()
  {
    return getStringValue(35);
  }

  public void SetSalesPriceListCode(String value)
  {
    setStringValue(35, value);
  }

  public Boolean HasSalesPriceListCode()
  {
    return hasValue(35);
  }

  public void UnsetSalesPriceListCode()
  {
    unsetValue(35);
  }

  public String GetSalesRepresentative()
  {
    return getStringValue(36);
  }

  public void SetSalesRepresentative(String value)
  {
    setStringValue(36, value);
  }

  public Boolean HasSalesRepresentative()
  {
    return hasValue(36);
  }

  public void UnsetSalesRepresentative()
  {
    unsetValue(36);
  }

  public String GetServiceAreaCode()
  {
    return getStringValue(37);
  }

  public void SetServiceAreaCode(String value)
  {
    setStringValue(37, value);
  }

  public Boolean HasServiceAreaCode()
  {
    return hasValue(37);
  }

  public void UnsetServiceAreaCode()
  {
    unsetValue(37);
  }

  public String GetServiceCarCode()
  {
    return getStringValue(38);
  }

  public void SetServiceCarCode(String value)
  {
    setStringValue(38, value);
  }

  public Boolean HasServiceCarCode()
  {
    return hasValue(38);
  }

  public void UnsetServiceCarCode()
  {
    unsetValue(38);
  }

  public String GetServiceOrderAppointmentIndicator()
  {
    return getStringValue(39);
  }

  public void SetServiceOrderAppointmentIndicator(String value)
  {
    setStringValue(39, value);
  }

  public Boolean HasServiceOrderAppointmentIndicator()
  {
    return hasValue(39);
  }

  public void UnsetServiceOrderAppointmentIndicator()
  {
    unsetValue(39);
  }

  /// <summary>
  /// Indexes 40 to 48 form the header scheduling group; all of them are dateTime fields except the
  /// coverage type code and description at 41 and 42, which are strings capped at 3 and 30
  /// characters.
  /// </summary>
  public DateTime GetServiceOrderHeaderCoverageTime()
  {
    return getDateTimeValue(40);
  }

  public void SetServiceOrderHeaderCoverageTime(DateTime value)
  {
    setDateTimeValue(40, value);
  }

  public Boolean HasServiceOrderHeaderCoverageTime()
  {
    return hasValue(40);
  }

  public void UnsetServiceOrderHeaderCoverageTime()
  {
    unsetValue(40);
  }

  public String GetServiceOrderHeaderCoverageTypeCode()
  {
    return getStringValue(41);
  }

  public void SetServiceOrderHeaderCoverageTypeCode(String value)
  {
    setStringValue(41, value);
  }

  public Boolean HasServiceOrderHeaderCoverageTypeCode()
  {
    return hasValue(41);
  }

  public void UnsetServiceOrderHeaderCoverageTypeCode()
  {
    unsetValue(41);
  }

  public String GetServiceOrderHeaderCoverageTypeDesc()
  {
    return getStringValue(42);
  }

  public void SetServiceOrderHeaderCoverageTypeDesc(String value)
  {
    setStringValue(42, value);
  }

  public Boolean HasServiceOrderHeaderCoverageTypeDesc()
  {
    return hasValue(42);
  }

  public void UnsetServiceOrderHeaderCoverageTypeDesc()
  {
    unsetValue(42);
  }

  public DateTime GetServiceOrderHeaderEarliestStartTime()
  {
    return getDateTimeValue(43);
  }

  public void SetServiceOrderHeaderEarliestStartTime(DateTime value)
  {
    setDateTimeValue(43, value);
  }

  public Boolean HasServiceOrderHeaderEarliestStartTime()
  {
    return hasValue(43);
  }

  public void UnsetServiceOrderHeaderEarliestStartTime()
  {
    unsetValue(43);
  }

  public DateTime GetServiceOrderHeaderExecutionFinishTime()
  {
    return getDateTimeValue(44);
  }

  public void SetServiceOrderHeaderExecutionFinishTime(DateTime value)
  {
    setDateTimeValue(44, value);
  }

  public Boolean HasServiceOrderHeaderExecutionFinishTime()
  {
    return hasValue(44);
  }

  public void UnsetServiceOrderHeaderExecutionFinishTime()
  {
    unsetValue(44);
  }

  public DateTime GetServiceOrderHeaderExecutionStartTime()
  {
    return getDateTimeValue(45);
  }

  public void SetServiceOrderHeaderExecutionStartTime(DateTime value)
  {
    setDateTimeValue(45, value);
  }

  public Boolean HasServiceOrderHeaderExecutionStartTime()
  {
    return hasValue(45);
  }

  public void UnsetServiceOrderHeaderExecutionStartTime()
  {
    unsetValue(45);
  }

  public DateTime GetServiceOrderHeaderLatestFinishTime()
  {
    return getDateTimeValue(46);
  }

  public void SetServiceOrderHeaderLatestFinishTime(DateTime value)
  {
    setDateTimeValue(46, value);
  }

  public Boolean HasServiceOrderHeaderLatestFinishTime()
  {
    return hasValue(46);
  }

  public void UnsetServiceOrderHeaderLatestFinishTime()
  {
    unsetValue(46);
  }

  public DateTime GetServiceOrderHeaderPlannedFinishTime()
  {
    return getDateTimeValue(47);
  }

  public void SetServiceOrderHeaderPlannedFinishTime(DateTime value)
  {
    setDateTimeValue(47, value);
  }

  public Boolean HasServiceOrderHeaderPlannedFinishTime()
  {
    return hasValue(47);
  }

  public void UnsetServiceOrderHeaderPlannedFinishTime()
  {
    unsetValue(47);
  }

  public DateTime GetServiceOrderHeaderPlannedStartTime()
  {
    return getDateTimeValue(48);
  }

  public void SetServiceOrderHeaderPlannedStartTime(DateTime value)
  {
    setDateTimeValue(48, value);
  }

  public Boolean HasServiceOrderHeaderPlannedStartTime()
  {
    return hasValue(48);
  }

  public void UnsetServiceOrderHeaderPlannedStartTime()
  {
    unsetValue(48);
  }

  public String GetServiceOrderHeaderServiceTypeCode()
  {
    return getStringValue(49);
  }

  public void SetServiceOrderHeaderServiceTypeCode(String value)
  {
    setStringValue(49, value);
  }

  public Boolean HasServiceOrderHeaderServiceTypeCode()
  {
    return hasValue(49);
  }

  public void UnsetServiceOrderHeaderServiceTypeCode()
  {
    unsetValue(49);
  }

  public String GetServiceOrderHeaderServiceTypeDesc()
  {
    return getStringValue(50);
  }

  public void SetServiceOrderHeaderServiceTypeDesc(String value)
  {
    setStringValue(50, value);
  }

  public Boolean HasServiceOrderHeaderServiceTypeDesc()
  {
    return hasValue(50);
  }

  public void UnsetServiceOrderHeaderServiceTypeDesc()
  {
    unsetValue(50);
  }

  /// <summary>
  /// Rows 51 and 53 cap the quotation and contract codes at 9 characters each.
  /// </summary>
  public String GetServiceOrderQuotationCode()
  {
    return getStringValue(51);
  }

  public void SetServiceOrderQuotationCode(String value)
  {
    setStringValue(51, value);
  }

  public Boolean HasServiceOrderQuotationCode()
  {
    return hasValue(51);
  }

  public void UnsetServiceOrderQuotationCode()
  {
    unsetValue(51);
  }

  public DateTime GetServiceOrderReleaseTime()
  {
    return getDateTimeValue(52);
  }

  public void SetServiceOrderReleaseTime(DateTime value)
  {
    setDateTimeValue(52, value);
  }

  public Boolean HasServiceOrderReleaseTime()
  {
    return hasValue(52);
  }

  public void UnsetServiceOrderReleaseTime()
  {
    unsetValue(52);
  }

  public String GetServiceOrderServiceContractCode()
  {
    return getStringValue(53);
  }

  public void SetServiceOrderServiceContractCode(String value)
  {
    setStringValue(53, value);
  }

  public Boolean HasServiceOrderServiceContractCode()
  {
    return hasValue(53);
  }

  public void UnsetServiceOrderServiceContractCode()
  {
    unsetValue(53);
  }

  /// <summary>
  /// Stored like the other dateTime fields; no setter in this class writes it as a side effect.
  /// </summary>
  public DateTime GetServiceOrderUpdateTime()
  {
    return getDateTimeValue(54);
  }

  public void SetServiceOrderUpdateTime(DateTime value)
  {
    setDateTimeValue(54, value);
  }

  public Boolean HasServiceOrderUpdateTime()
  {
    return hasValue(54);
  }

  public void UnsetServiceOrderUpdateTime()
  {
    unsetValue(54);
  }

  public String GetShipToAddressCode()
  {
    return getStringValue(55);
  }

  public void SetShipToAddressCode(String value)
  {
    setStringValue(55, value);
  }

  public Boolean HasShipToAddressCode()
  {
    return hasValue(55);
  }

  public void UnsetShipToAddressCode()
  {
    unsetValue(55);
  }

  public String GetShipToBusinessPartnerCode()
  {
    return getStringValue(56);
  }

  public void SetShipToBusinessPartnerCode(String value)
  {
    setStringValue(56, value);
  }

  public Boolean HasShipToBusinessPartnerCode()
  {
    return hasValue(56);
  }

  public void UnsetShipToBusinessPartnerCode()
  {
    unsetValue(56);
  }

  public String GetShipToContact()
  {
    return getStringValue(57);
  }

  public void SetShipToContact(String value)
  {
    setStringValue(57, value);
  }

  public Boolean HasShipToContact()
  {
    return hasValue(57);
  }

  public void UnsetShipToContact()
  {
    unsetValue(57);
  }

  public String GetSiteAddressCode()
  {
    return getStringValue(58);
  }

  public void SetSiteAddressCode(String value)
  {
    setStringValue(58, value);
  }

  public Boolean HasSiteAddressCode()
  {
    return hasValue(58);
  }

  public void UnsetSiteAddressCode()
  {
    unsetValue(58);
  }

  public String GetSoldToAddressCode()
  {
    return getStringValue(59);
  }

  public void SetSoldToAddressCode(String value)
  {
    setStringValue(59, value);
  }

  public Boolean HasSoldToAddressCode()
  {
    return hasValue(59);
  }

  public void UnsetSoldToAddressCode()
  {
    unsetValue(59);
  }

  public String GetSoldToContact()
  {
    return getStringValue(60);
  }

  public void SetSoldToContact(String value)
  {
    setStringValue(60, value);
  }

  public Boolean HasSoldToContact()
  {
    return hasValue(60);
  }

  public void UnsetSoldToContact()
  {
    unsetValue(60);
  }

  public String GetTermsOfPaymentCode()
  {
    return getStringValue(61);
  }

  public void SetTermsOfPaymentCode(String value)
  {
    setStringValue(61, value);
  }

  public Boolean HasTermsOfPaymentCode()
  {
    return hasValue(61);
  }

  public void UnsetTermsOfPaymentCode()
  {
    unsetValue(61);
  }

  /// <summary>
  /// Last scalar index; rows 63 and 64 after it describe the two component collections rather than
  /// fields.
  /// </summary>
  public String GetTravelDuration()
  {
    return getStringValue(62);
  }

  public void SetTravelDuration(String value)
  {
    setStringValue(62, value);
  }

  public Boolean HasTravelDuration()
  {
    return hasValue(62);
  }

  public void UnsetTravelDuration()
  {
    unsetValue(62);
  }

  /// <summary>
  /// Maps a component row index to a new iterator of the matching type: 63 gives activities and 64
  /// gives engineers. Any other index, including every scalar field index, returns null.
  /// </summary>
  protected override BdeIterator _createComponentIterator(int index)
  {
    switch(index)
    {
      case 63:
        return new ServiceOrderActivityIterator();
      case 64:
        return new ActivityEngineerIterator();
      default:
       return null;
    }
  }

  /// <summary>
  /// Looks up one metadata entry by row and position and turns any failure into null. Position 0 is
  /// the field name, 1 its type, and later positions hold its constraints. For example,
  /// getMetaData(12, 2) returns "maxLength:9", while getMetaData(12, 3) runs past the end of that
  /// row and returns null, as does any row above 64. A caller can therefore step through positions
  /// until it gets null to read every constraint of a field.
  /// </summary>
  protected override String getMetaData(int ItemIndex, int ProperyIndex)
  {
    try
    {
      return s_metaData[ItemIndex][ProperyIndex];
    }
    catch(Exception)
    {
      // The catch takes every exception type, so negative and too-large indexes both yield null
      // rather than an error.
      return null;
    }
  }

  /// <summary>
  /// Builds a semicolon-separated list of qualified key field names for this entity and its
  /// components. The order's own key comes first, prefixed by sParentName: with an empty prefix the
  /// first entry is "ServiceOrder_V3.serviceOrderCode;", and with "Parent." it becomes
  /// "Parent.ServiceOrder_V3.serviceOrderCode;". Each component class then appends its own keys,
  /// using the entity name plus a dot as its parent prefix.
  /// </summary>
  internal static String _getPrimaryKeys(String sParentName)
  {
    String keyString = "";
    keyString += sParentName + SERVICEORDERCODE + ";";
    // The prefix ends in a dot so the component's own names join onto "ServiceOrder_V3" in the
    // same dotted form used for the order's key.
    keyString += ServiceOrderActivity._getPrimaryKeys(s_metaData[0][ITEM_NAME] + ".");
    keyString += ActivityEngineer._getPrimaryKeys(s_metaData[0][ITEM_NAME] + ".");

    return keyString;
  }


/// <summary>
/// Field metadata indexed by the same numbers the accessors use. Row 0 holds only the entity name.
/// Rows 1 to 62 hold a field name, its type and optional constraints such as maxLength:n or a run
/// of enumeration:value entries. Rows 63 and 64 name the two component types with the marker Comp.
/// Reordering rows would remap every accessor and every getMetaData lookup.
/// </summary>
private static String[][] s_metaData =
{
new String[]{ "ServiceOrder_V3" },
new String[]{ "actualTravelStartTime", "dateTime" },
new String[]{ "customerOrderReference", "string", "maxLength:30" },
new String[]{ "consolidatedTravelCosts", "string", "enumeration:yes", "enumeration:no" },
new String[]{ "cancelReasonCode", "string", "maxLength:6" },
new String[]{ "cancelDate", "date" },
new String[]{ "blocked", "string", "enumeration:yes", "enumeration:no" },
new String[]{ "description2", "string", "maxLength:20" },
new String[]{ "description1", "string", "maxLength:30" },
new String[]{ "exchangeRateType", "string", "maxLength:3" },
new String[]{ "orderSalesCurrency", "string", "maxLength:3" },
new String[]{ "serviceCenter", "string", "maxLength:6" },
new String[]{ "serviceOrderCode", "string", "maxLength:9" },
new String[]{ "soldToBusinessPartnerCode", "string", "maxLength:9" },
new String[]{ "soldToBusinessPartnerName", "string", "maxLength:35" },
new String[]{ "installationClusterCode", "string", "maxLength:8" },
new String[]{ "interruptionReasonCode", "string", "maxLength:6" },
new String[]{ "invoiceAtOnceYesNo", "string", "enumeration:yes", "enumeration:no" },
new String[]{ "invoiceToAddressCode", "string", "maxLength:9" },
new String[]{ "invoiceToBusinessPartnerCode", "string", "maxLength:9" },
new String[]{ "invoiceToContact", "string", "maxLength:9" },
new String[]{ "lineOfBusinessCode", "string", "maxLength:6" },
new String[]{ "loginCode", "string", "maxLength:16" },
new String[]{ "orderDuration", "string", "maxLength:24" },
new String[]{ "orderInterruptedYesNo", "string", "enumeration:yes", "enumeration:no" },
new String[]{ "orderPriority", "string", "enumeration:", "enumeration:normal", "enumeration:emergency" },
new String[]{ "orderServiceEngineer", "string", "maxLength:9" },
new String[]{ "orderStatus", "string", "enumeration:", "enumeration:canceled", "enumeration:closed", "enumeration:completed", "enumeration:costed", "enumeration:free", "enumeration:planned", "enumeration:released" },
new String[]{ "orderTime", "dateTime" },
new String[]{ "overTimeYesNo", "string", "enumeration:yes", "enumeration:no" },
new String[]{ "payFromAddressCode", "string", "maxLength:9" },
new String[]{ "payFromBusinessPartnerCode", "string", "maxLength:9" },
new String[]{ "payFromContact", "string", "maxLength:9" },
new String[]{ "projectCode", "string", "maxLength:9" },
new String[]{ "readyForRelease", "string", "enumeration:", "enumeration:yes", "enumeration:no" },
new String[]{ "salesPriceListCode", "string", "maxLength:3" },
new String[]{ "salesRepresentative", "string", "maxLength:9" },
new String[]{ "serviceAreaCode", "string", "maxLength:3" },
new String[]{ "serviceCarCode", "string", "maxLength:10" },
new String[]{ "serviceOrderAppointmentIndicator", "string", "enumeration:yes", "enumeration:no" },
new String[]{ "serviceOrderHeaderCoverageTime", "dateTime" },
new String[]{ "serviceOrderHeaderCoverageTypeCode", "string", "maxLength:3" },
new String[]{ "serviceOrderHeaderCoverageTypeDesc", "string", "maxLength:30" },
new String[]{ "serviceOrderHeaderEarliestStartTime", "dateTime" },
new String[]{ "serviceOrderHeaderExecutionFinishTime", "dateTime" },
new String[]{ "serviceOrderHeaderExecutionStartTime", "dateTime" },
new String[]{ "serviceOrderHeaderLatestFinishTime", "dateTime" },
new String[]{ "serviceOrderHeaderPlannedFinishTime", "dateTime" },
new String[]{ "serviceOrderHeaderPlannedStartTime", "dateTime" },
new String[]{ "serviceOrderHeaderServiceTypeCode", "string", "maxLength:3" },
new String[]{ "serviceOrderHeaderServiceTypeDesc", "string", "maxLength:30" },
new String[]{ "serviceOrderQuotationCode", "string", "maxLength:9" },
new String[]{ "serviceOrderReleaseTime", "dateTime" },
new String[]{ "serviceOrderServiceContractCode", "string", "maxLength:9" },
new String[]{ "serviceOrderUpdateTime", "dateTime" },
new String[]{ "shipToAddressCode", "string", "maxLength:9" },
new String[]{ "shipToBusinessPartnerCode", "string", "maxLength:9" },
new String[]{ "shipToContact", "string", "maxLength:9" },
new String[]{ "siteAddressCode", "string", "maxLength:9" },
new String[]{ "soldToAddressCode", "string", "maxLength:9" },
new String[]{ "soldToContact", "string", "maxLength:9" },
new String[]{ "termsOfPaymentCode", "string", "maxLength:3" },
new String[]{ "travelDuration", "string", "maxLength:24" },
new String[]{ "ServiceOrderActivity", "Comp" },
new String[]{ "ActivityEngineer", "Comp" }
};

/// <summary>
/// Qualified names of the form entity name, dot, field name, spelled to match the first entry of
/// each s_metaData row; _ALL_ ends in an asterisk instead of a field name. SERVICEORDERCODE
/// supplies the key entry in _getPrimaryKeys. These strings are written out by hand, so renaming a
/// field in s_metaData also needs the matching string changed here.
/// </summary>
public static String
  _ALL_ = "ServiceOrder_V3.*",
  ACTUALTRAVELSTARTTIME = "ServiceOrder_V3.actualTravelStartTime",
  CUSTOMERORDERREFERENCE = "ServiceOrder_V3.customerOrderReference",
  CONSOLIDATEDTRAVELCOSTS = "ServiceOrder_V3.consolidatedTravelCosts",
  CANCELREASONCODE = "ServiceOrder_V3.cancelReasonCode",
  CANCELDATE = "ServiceOrder_V3.cancelDate",
  BLOCKED = "ServiceOrder_V3.blocked",
  DESCRIPTION2 = "ServiceOrder_V3.description2",
  DESCRIPTION1 = "ServiceOrder_V3.description1",
  EXCHANGERATETYPE = "ServiceOrder_V3.exchangeRateType",
  ORDERSALESCURRENCY = "ServiceOrder_V3.orderSalesCurrency",
  SERVICECENTER = "ServiceOrder_V3.serviceCenter",
  SERVICEORDERCODE = "ServiceOrder_V3.serviceOrderCode",
  SOLDTOBUSINESSPARTNERCODE = "ServiceOrder_V3.soldToBusinessPartnerCode",
  SOLDTOBUSINESSPARTNERNAME = "ServiceOrder_V3.soldToBusinessPartnerName",
  INSTALLATIONCLUSTERCODE = "ServiceOrder_V3.installationClusterCode",
  INTERRUPTIONREASONCODE = "ServiceOrder_V3.interruptionReasonCode",
  INVOICEATONCEYESNO = "ServiceOrder_V3.invoiceAtOnceYesNo",
  INVOICETOADDRESSCODE = "ServiceOrder_V3.invoiceToAddressCode",
  INVOICETOBUSINESSPARTNERCODE = "ServiceOrder_V3.invoiceToBusinessPartnerCode",
  INVOICETOCONTACT = "ServiceOrder_V3.invoiceToContact",
  LINEOFBUSINESSCODE = "ServiceOrder_V3.lineOfBusinessCode",
  LOGINCODE = "ServiceOrder_V3.loginCode",
  ORDERDURATION = "ServiceOrder_V3.orderDuration",
  ORDERINTERRUPTEDYESNO = "ServiceOrder_V3.orderInterruptedYesNo",
  ORDERPRIORITY = "ServiceOrder_V3.orderPriority",
  ORDERSERVICEENGINEER = "ServiceOrder_V3.orderServiceEngineer",
  ORDERSTATUS = "ServiceOrder_V3.orderStatus",
  ORDERTIME = "ServiceOrder_V3.orderTime",
  OVERTIMEYESNO = "ServiceOrder_V3.overTimeYesNo",
  PAYFROMADDRESSCODE = "ServiceOrder_V3.payFromAddressCode",
  PAYFROMBUSINESSPARTNERCODE = "ServiceOrder_V3.payFromBusinessPartnerCode",
  PAYFROMCONTACT = "ServiceOrder_V3.payFromContact",
  PROJECTCODE = "ServiceOrder_V3.projectCode",
  READYFORRELEASE = "ServiceOrder_V3.readyForRelease",
  SALESPRICELISTCODE = "ServiceOrder_V3.salesPriceListCode",
  SALESREPRESENTATIVE = "ServiceOrder_V3.salesRepresentative",
  SERVICEAREACODE = "ServiceOrder_V3.serviceAreaCode",
  SERVICECARCODE = "ServiceOrder_V3.serviceCarCode",
  SERVICEORDERAPPOINTMENTINDICATOR = "ServiceOrder_V3.serviceOrderAppointmentIndicator",
  SERVICEORDERHEADERCOVERAGETIME = "ServiceOrder_V3.serviceOrderHeaderCoverageTime",
  SERVICEORDERHEADERCOVERAGETYPECODE = "ServiceOrder_V3.serviceOrderHeaderCoverageTypeCode",
  SERVICEORDERHEADERCOVERAGETYPEDESC = "ServiceOrder_V3.serviceOrderHeaderCoverageTypeDesc",
  SERVICEORDERHEADEREARLIESTSTARTTIME = "ServiceOrder_V3.serviceOrderHeaderEarliestStartTime",
  SERVICEORDERHEADEREXECUTIONFINISHTIME = "ServiceOrder_V3.serviceOrderHeaderExecutionFinishTime",
  SERVICEORDERHEADEREXECUTIONSTARTTIME = "ServiceOrder_V3.serviceOrderHeaderExecutionStartTime",
  SERVICEORDERHEADERLATESTFINISHTIME = "ServiceOrder_V3.serviceOrderHeaderLatestFinishTime",
  SERVICEORDERHEADERPLANNEDFINISHTIME = "ServiceOrder_V3.serviceOrderHeaderPlannedFinishTime",
  SERVICEORDERHEADERPLANNEDSTARTTIME = "ServiceOrder_V3.serviceOrderHeaderPlannedStartTime",
  SERVICEORDERHEADERSERVICETYPECODE = "ServiceOrder_V3.serviceOrderHeaderServiceTypeCode",
  SERVICEORDERHEADERSERVICETYPEDESC = "ServiceOrder_V3.serviceOrderHeaderServiceTypeDesc",
  SERVICEORDERQUOTATIONCODE = "ServiceOrder_V3.serviceOrderQuotationCode",
  SERVICEORDERRELEASETIME = "ServiceOrder_V3.serviceOrderReleaseTime",
  SERVICEORDERSERVICECONTRACTCODE = "ServiceOrder_V3.serviceOrderServiceContractCode",
  SERVICEORDERUPDATETIME = "ServiceOrder_V3.serviceOrderUpdateTime",
  SHIPTOADDRESSCODE = "ServiceOrder_V3.shipToAddressCode",
  SHIPTOBUSINESSPARTNERCODE = "ServiceOrder_V3.shipToBusinessPartnerCode",
  SHIPTOCONTACT = "ServiceOrder_V3.shipToContact",
  SITEADDRESSCODE = "ServiceOrder_V3.siteAddressCode",
  SOLDTOADDRESSCODE = "ServiceOrder_V3.soldToAddressCode",
  SOLDTOCONTACT = "ServiceOrder_V3.soldToContact",
  TERMSOFPAYMENTCODE = "ServiceOrder_V3.termsOfPaymentCode",
  TRAVELDURATION = "ServiceOrder_V3.travelDuration";

}
