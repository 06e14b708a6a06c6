//------------------------------------------------------------------------------
// This file was generated using bde java binding generator
// Version: 2, 0, 163, 1
//------------------------------------------------------------------------------
using System;
using OpenWorld.Adapter.Bde;

/// <summary>
/// Wraps one service order activity record as a typed business data entity. Each field is kept in
/// the base class's indexed value store, and the named Get, Set, Has and Unset methods reach a
/// field by its row number in s_metaData. Row 0 of that table holds the entity name passed to the
/// base constructor. Rows 1 to 60 each describe one field by name, type and facet strings, and
/// getMetaData returns these by row and column. The line number is set once by the keyed
/// constructor and is the only field that _getPrimaryKeys names, and _createComponentIterator
/// returns null for every index.
/// </summary>
public class ServiceOrderActivity : OpenWorld.Adapter.BdeImpl.BusinessDataEntity
{
    /// <summary>
    /// Schema table read by getMetaData. Row 0 has a single entry, the entity name. Every later row
    /// is field name, type, then any facets. A row's number is the index its accessors pass to the
    /// base value methods, so callID sits at row 5 and uses index 5. Rows differ in length, from
    /// two entries for dateTime fields to ten for activityStatus. A column lookup past a row's end
    /// is therefore expected, and getMetaData absorbs it. Moving or inserting a row without
    /// renumbering the accessors would pair them with the wrong metadata.
    /// </summary>
    private static string[][] s_metaData = new string[][]
    {
        new string[] {"ServiceOrderActivity"},
        new string[] {"activityAppointmentIndicator", "string", "enumeration:", "enumeration:yes", "enumeration:no"},
        new string[] {"activityStatus", "string", "enumeration:", "enumeration:canceled", "enumeration:closed", "enumeration:completed", "enumeration:costed", "enumeration:free", "enumeration:planned", "enumeration:released"},
        new string[] {"activityTemplateCode", "string", "maxLength:16"},
        new string[] {"activityTemplateDescription", "string", "maxLength:30"},
        new string[] {"callID", "string", "maxLength:9"},
        new string[] {"installationNumber", "string", "maxLength:30"},
        new string[] {"serviceOrderActivityCoverageTypeCode", "string", "maxLength:3"},
        new string[] {"serviceOrderActivityCoverageTypeDesc", "string", "maxLength:30"},
        new string[] {"serviceOrderActivityDescription", "string", "maxLength:30"},
        new string[] {"serviceOrderActivityEngineer", "string", "maxLength:9"},
        new string[] {"serviceOrderActivityEngineerName", "string", "maxLength:35"},
        new string[] {"serviceOrderActivityExecutionFinishTime", "dateTime"},
        new string[] {"serviceOrderActivityExecutionStartTime", "dateTime"},
        new string[] {"serviceOrderActivityInstallationCluster", "string", "maxLength:8"},
        new string[] {"serviceOrderActivityInstallationItem", "string", "maxLength:47"},
        new string[] {"serviceOrderActivityLineNumber", "long", "totalDigits:3"},
        new string[] {"serviceOrderActivityPlannedFinishTime", "dateTime"},
        new string[] {"serviceOrderActivityPlannedStartTime", "dateTime"},
        new string[] {"serviceOrderActivityServiceContractCode", "string", "maxLength:9"},
        new string[] {"serviceOrderActivityServiceContractDesc", "string", "maxLength:30"},
        new string[] {"serviceOrderActivityServiceTypeCode", "string", "maxLength:3"},
        new string[] {"serviceOrderActivityServiceTypeDesc", "string", "maxLength:30"},
        new string[] {"subContractorCode", "string", "maxLength:9"},
        new string[] {"subContractorName", "string", "maxLength:35"},
        new string[] {"warrantyDescription", "string", "maxLength:30"},
        new string[] {"warrantyID", "string", "maxLength:16"},
        new string[] {"SOAInstallationItemDesc", "string", "maxLength:30"},
        new string[] {"SOAInstallationClusterDesc", "string", "maxLength:50"},
        new string[] {"activityDuration", "decimal", "totalDigits:8", "fractionDigits:2"},
        new string[] {"activityGroupCode", "string", "maxLength:6"},
        new string[] {"actualDependentValInDependentUOMValue", "decimal", "totalDigits:12", "fractionDigits:2"},
        new string[] {"actualIndependentValInIndependentUOMVal", "decimal", "totalDigits:12", "fractionDigits:2"},
        new string[] {"actualProblemCode", "string", "maxLength:10"},
        new string[] {"actualSolutionCode", "string", "maxLength:10"},
        new string[] {"checkListCode", "long", "totalDigits:3"},
        new string[] {"customerPriority", "byte", "totalDigits:2"},
        new string[] {"expectedProblemCode", "string", "maxLength:10"},
        new string[] {"expectedSolutionCode", "string", "maxLength:10"},
        new string[] {"installationDownTimePercentage", "decimal", "totalDigits:5", "fractionDigits:2"},
        new string[] {"installationPriority", "byte", "totalDigits:2"},
        new string[] {"linkedMaintenanceActivityTemplate", "string", "maxLength:16"},
        new string[] {"linkedMaintenancePlanID", "long", "totalDigits:4"},
        new string[] {"mainCounter", "string", "maxLength:6"},
        new string[] {"mainCounterValue", "decimal", "totalDigits:12", "fractionDigits:2"},
        new string[] {"planDependentValInDependentUOMValue", "decimal", "totalDigits:12", "fractionDigits:2"},
        new string[] {"planIndependentValInIndependentUOMValue", "decimal", "totalDigits:12", "fractionDigits:2"},
        new string[] {"problemPriority", "byte", "totalDigits:2"},
        new string[] {"reportedProblemCode", "string", "maxLength:10"},
        new string[] {"serviceCostItem", "string", "maxLength:47"},
        new string[] {"serviceKitAssignedToActivity", "string", "maxLength:6"},
        new string[] {"serviceOrderActivityCoverageTime", "dateTime"},
        new string[] {"serviceOrderActivityEarliestStartTime", "dateTime"},
        new string[] {"serviceOrderActivityLatestFinishTime", "dateTime"},
        new string[] {"serviceOrderActivityMeasurement", "string", "maxLength:6"},
        new string[] {"skill1Code", "string", "maxLength:4"},
        new string[] {"skill2Code", "string", "maxLength:4"},
        new string[] {"skill3Code", "string", "maxLength:4"},
        new string[] {"taxIndicator", "string", "enumeration:", "enumeration:services", "enumeration:goods"},
        new string[] {"responseTimeCode", "string", "maxLength:3"},
        new string[] {"businessPartnerSerialNumber", "string", "maxLength:30"}
    };
  
    //getAll XPath
    public static string _ALL_ = "ServiceOrderActivity.*";
  
    //---- constant definitions -----
    public static string ACTIVITYAPPOINTMENTINDICATOR = "ServiceOrderActivity.activityAppointmentIndicator";
    /// <summary>
    /// Each constant is the entity name, a dot, and the field name spelled exactly as in
    /// s_metaData, case included. _ALL_ uses the same prefix followed by a star.
    /// </summary>
    public static string ACTIVITYSTATUS = "ServiceOrderActivity.activityStatus";
    public static string ACTIVITYTEMPLATECODE = "ServiceOrderActivity.activityTemplateCode";
    public static string ACTIVITYTEMPLATEDESCRIPTION = "ServiceOrderActivity.activityTemplateDescription";
    public static string CALLID = "ServiceOrderActivity.callID";
    public static string INSTALLATIONNUMBER = "ServiceOrderActivity.installationNumber";
    public static string SERVICEORDERACTIVITYCOVERAGETYPECODE = "ServiceOrderActivity.serviceOrderActivityCoverageTypeCode";
    public static string SERVICEORDERACTIVITYCOVERAGETYPEDESC = "ServiceOrderActivity.serviceOrderActivityCoverageTypeDesc";
    public static string SERVICEORDERACTIVITYDESCRIPTION = "ServiceOrderActivity.serviceOrderActivityDescription";
    public static string SERVICEORDERACTIVITYENGINEER = "ServiceOrderActivity.serviceOrderActivityEngineer";
    public static string SERVICEORDERACTIVITYENGINEERNAME = "ServiceOrderActivity.serviceOrderActivityEngineerName";
    public static string SERVICEORDERACTIVITYEXECUTIONFINISHTIME = "ServiceOrderActivity.serviceOrderActivityExecutionFinishTime";
    public static string SERVICEORDERACTIVITYEXECUTIONSTARTTIME = "ServiceOrderActivity.serviceOrderActivityExecutionStartTime";
    public static string SERVICEORDERACTIVITYINSTALLATIONCLUSTER = "ServiceOrderActivity.serviceOrderActivityInstallationCluster";
    public static string SERVICEORDERACTIVITYINSTALLATIONITEM = "ServiceOrderActivity.serviceOrderActivityInstallationItem";
    /// <summary>
    /// Names the key field. _getPrimaryKeys reads this constant alone, so its text becomes part of
    /// every key path that method returns.
    /// </summary>
    public static string SERVICEORDERACTIVITYLINENUMBER = "ServiceOrderActivity.serviceOrderActivityLineNumber";
    public static string SERVICEORDERACTIVITYPLANNEDFINISHTIME = "ServiceOrderActivity.serviceOrderActivityPlannedFinishTime";
    public static string SERVICEORDERACTIVITYPLANNEDSTARTTIME = "ServiceOrderActivity.serviceOrderActivityPlannedStartTime";
    public static string SERVICEORDERACTIVITYSERVICECONTRACTCODE = "ServiceOrderActivity.serviceOrderActivityServiceContractCode";
    public static string SERVICEORDERACTIVITYSERVICECONTRACTDESC = "ServiceOrderActivity.serviceOrderActivityServiceContractDesc";
    public static string SERVICEORDERACTIVITYSERVICETYPECODE = "ServiceOrderActivity.serviceOrderActivityServiceTypeCode";
    public static string SERVICEORDERACTIVITYSERVICETYPEDESC = "ServiceOrderActivity.serviceOrderActivityServiceTypeDesc";
    public static string SUBCONTRACTORCODE = "ServiceOrderActivity.subContractorCode";
    public static string SUBCONTRACTORNAME = "ServiceOrderActivity.subContractorName";
    public static string WARRANTYDESCRIPTION = "ServiceOrderActivity.warrantyDescription";
    public static string WARRANTYID = "ServiceOrderActivity.warrantyID";
    /// <summary>
    /// The text keeps the upper-case SOA prefix of rows 27 and 28, rather than the lower-camel form
    /// the other field names use.
    /// </summary>
    public static string SOAINSTALLATIONITEMDESC = "ServiceOrderActivity.SOAInstallationItemDesc";
    public static string SOAINSTALLATIONCLUSTERDESC = "ServiceOrderActivity.SOAInstallationClusterDesc";
    public static string ACTIVITYDURATION = "ServiceOrderActivity.activityDuration";
    public static string ACTIVITYGROUPCODE = "ServiceOrderActivity.activityGroupCode";
    public static string ACTUALDEPENDENTVALINDEPENDENTUOMVALUE = "ServiceOrderActivity.actualDependentValInDependentUOMValue";
    public static string ACTUALINDEPENDENTVALININDEPENDENTUOMVAL = "ServiceOrderActivity.actualIndependentValInIndependentUOMVal";
    public static string ACTUALPROBLEMCODE = "ServiceOrderActivity.actualProblemCode";
    public static string ACTUALSOLUTIONCODE = "ServiceOrderActivity.actualSolutionCode";
    public static string CHECKLISTCODE = "ServiceOrderActivity.checkListCode";
    public static string CUSTOMERPRIORITY = "ServiceOrderActivity.customerPriority";
    public static string EXPECTEDPROBLEMCODE = "ServiceOrderActivity.expectedProblemCode";
    public static string EXPECTEDSOLUTIONCODE = "ServiceOrderActivity.expectedSolutionCode";
    public static string INSTALLATIONDOWNTIMEPERCENTAGE = "ServiceOrderActivity.installationDownTimePercentage";
    public static string INSTALLATIONPRIORITY = "ServiceOrderActivity.installationPriority";
    public static string LINKEDMAINTENANCEACTIVITYTEMPLATE = "ServiceOrderActivity.linkedMaintenanceActivityTemplate";
    public static string LINKEDMAINTENANCEPLANID = "ServiceOrderActivity.linkedMaintenancePlanID";
    public static string MAINCOUNTER = "ServiceOrderActivity.mainCounter";
    public static string MAINCOUNTERVALUE = "ServiceOrderActivity.mainCounterValue";
    public static string PLANDEPENDENTVALINDEPENDENTUOMVALUE = "ServiceOrderActivity.planDependentValInDependentUOMValue";
    public static string PLANINDEPENDENTVALININDEPENDENTUOMVALUE = "ServiceOrderActivity.planIndependentValInIndependentUOMValue";
    public static string PROBLEMPRIORITY = "ServiceOrderActivity.problemPriority";
    public static string REPORTEDPROBLEMCODE = "ServiceOrderActivity.reportedProblemCode";
    public static string SERVICECOSTITEM = "ServiceOrderActivity.serviceCostItem";
    public static string SERVICEKITASSIGNEDTOACTIVITY = "ServiceOrderActivity.serviceKitAssignedToActivity";
    public static string SERVICEORDERACTIVITYCOVERAGETIME = "ServiceOrderActivity.serviceOrderActivityCoverageTime";
    public static string SERVICEORDERACTIVITYEARLIESTSTARTTIME = "ServiceOrderActivity.serviceOrderActivityEarliestStartTime";
    public static string SERVICEORDERACTIVITYLATESTFINISHTIME = "ServiceOrderActivity.serviceOrderActivityLatestFinishTime";
    public static string SERVICEORDERACTIVITYMEASUREMENT = "ServiceOrderActivity.serviceOrderActivityMeasurement";
    public static string SKILL1CODE = "ServiceOrderActivity.skill1Code";
    public static string SKILL2CODE = "ServiceOrderActivity.skill2Code";
    public static string SKILL3CODE = "ServiceOrderActivity.skill3Code";
    public static string TAXINDICATOR = "ServiceOrderActivity.taxIndicator";
    public static string RESPONSETIMECODE = "ServiceOrderActivity.responseTimeCode";
    public static string BUSINESSPARTNERSERIALNUMBER = "ServiceOrderActivity.businessPartnerSerialNumber";
    
    //-------- constructors -------
    internal ServiceOrderActivity() 
      : base (s_metaData[0][OpenWorld.Adapter.BdeImpl.BusinessDataEntity.ITEM_NAME])
    { } //default constructor
    /// <summary>
    /// Keyed constructor. The parameterless one is internal, so this is the only public way to
    /// create the entity, and the only public route to the line number, whose setter is private.
    /// Both constructors pass s_metaData[0][ITEM_NAME] to the base. Row 0 has one entry, so that
    /// lookup succeeds only when ITEM_NAME is 0. Row 16 limits the line number to three digits,
    /// such as 10 or 999, but the value goes to the store without a range check here.
    /// </summary>
    public ServiceOrderActivity(long p_serviceOrderActivityLineNumber) 
      : base (s_metaData[0][OpenWorld.Adapter.BdeImpl.BusinessDataEntity.ITEM_NAME]) //constructor with keys
    { setServiceOrderActivityLineNumber(p_serviceOrderActivityLineNumber); }
    
    //--------property methods--------   
    // Getter and Setter methods for string type: activityAppointmentIndicator 
    public string GetActivityAppointmentIndicator()
    {
      // Index 1 is the activityAppointmentIndicator row, whose enumeration facets list yes and no.
      return this.getStringValue(1);
    }
    public void SetActivityAppointmentIndicator(string value)
    {
      // Nothing here compares the value with the yes/no facets or any other facet. The string goes
      // to setStringValue as given, so any checking happens there and not in this class.
      this.setStringValue(1, value);
    }
    
    /// <summary>
    /// Has asks the base store whether index 1 holds a value, and Unset asks it to drop that value.
    /// Every field except the line number has this same Get, Set, Has and Unset set.
    /// </summary>
    public bool HasActivityAppointmentIndicator()
    {
      return this.hasValue(1);
    }
    public void UnsetActivityAppointmentIndicator()
    {
      this.unsetValue(1);
    }
    
    // Getter and Setter methods for string type: activityStatus 
    public string GetActivityStatus()
    {
      // Row 2 lists canceled, closed, completed, costed, free, planned and released as enumeration
      // facets. They exist only as metadata, and neither this getter nor its setter tests against
      // them.
      return this.getStringValue(2);
    }
    public void SetActivityStatus(string value)
    {
      this.setStringValue(2, value);
    }
    
    public bool HasActivityStatus()
    {
      return this.hasValue(2);
    }
    public void UnsetActivityStatus()
    {
      this.unsetValue(2);
    }
    
    // Getter and Setter methods for string type: activityTemplateCode 
    public string GetActivityTemplateCode()
    {
      // Row 3 caps the template code at 16 characters, and row 4 caps its description at 30. The
      // two are separate values; setting the code does not fill the description.
      return this.getStringValue(3);
    }
    public void SetActivityTemplateCode(string value)
    {
      this.setStringValue(3, value);
    }
    
    public bool HasActivityTemplateCode()
    {
      return this.hasValue(3);
    }
    public void UnsetActivityTemplateCode()
    {
      this.unsetValue(3);
    }
    
    // Getter and Setter methods for string type: activityTemplateDescription 
    public string GetActivityTemplateDescription()
    {
      return this.getStringValue(4);
    }
    public void SetActivityTemplateDescription(string value)
    {
      this.setStringValue(4, value);
    }
    
    public bool HasActivityTemplateDescription()
    {
      return this.hasValue(4);
    }
    public void UnsetActivityTemplateDescription()
    {
      this.unsetValue(4);
    }
    
    // Getter and Setter methods for string type: callID 
    public string GetCallID()
    {
      // Row 5 records maxLength:9 for callID. A tenth character exceeds that metadata limit, but
      // neither accessor trims or rejects it.
      return this.getStringValue(5);
    }
    public void SetCallID(string value)
    {
      this.setStringValue(5, value);
    }
    
    public bool HasCallID()
    {
      return this.hasValue(5);
    }
    public void UnsetCallID()
    {
      this.unsetValue(5);
    }
    
    // Getter and Setter methods for string type: installationNumber 
    public string GetInstallationNumber()
    {
      // The installation number at row 6 allows 30 characters and is stored as a string, so
      // leading zeros or letters are kept as typed.
      return this.getStringValue(6);
    }
    public void SetInstallationNumber(string value)
    {
      this.setStringValue(6, value);
    }
    
    public bool HasInstallationNumber()
    {
      return this.hasValue(6);
    }
    public void UnsetInstallationNumber()
    {
      this.unsetValue(6);
    }
    
    // Getter and Setter methods for string type: serviceOrderActivityCoverageTypeCode 
    public string GetServiceOrderActivityCoverageTypeCode()
    {
      // The coverage type code at row 7 allows 3 characters, and its description at row 8 allows
      // 30. Each has its own index, and this class keeps them in step in neither direction.
      return this.getStringValue(7);
    }
    public void SetServiceOrderActivityCoverageTypeCode(string value)
    {
      this.setStringValue(7, value);
    }
    
    public bool HasServiceOrderActivityCoverageTypeCode()
    {
      return this.hasValue(7);
    }
    public void UnsetServiceOrderActivityCoverageTypeCode()
    {
      this.unsetValue(7);
    }
    
    // Getter and Setter methods for string type: serviceOrderActivityCoverageTypeDesc 
    public string GetServiceOrderActivityCoverageTypeDesc()
    {
      return this.getStringValue(8);
    }
    public void SetServiceOrderActivityCoverageTypeDesc(string value)
    {
      this.setStringValue(8, value);
    }
    
    public bool HasServiceOrderActivityCoverageTypeDesc()
    {
      return this.hasValue(8);
    }
    public void UnsetServiceOrderActivityCoverageTypeDesc()
    {
      this.unsetValue(8);
    }
    
    // Getter and Setter methods for string type: serviceOrderActivityDescription 
    public string GetServiceOrderActivityDescription()
    {
      return this.getStringValue(9);
    }
    public void SetServiceOrderActivityDescription(string value)
    {
      this.setStringValue(9, value);
    }
    
    public bool HasServiceOrderActivityDescription()
    {
      return this.hasValue(9);
    }
    public void UnsetServiceOrderActivityDescription()
    {
      this.unsetValue(9);
    }
    
    // Getter and Setter methods for string type: serviceOrderActivityEngineer 
    public string GetServiceOrderActivityEngineer()
    {
      // The engineer code at row 10 allows 9 characters, and the engineer name at row 11 allows
      // 35. Writing one leaves the other unchanged.
      return this.getStringValue(10);
    }
    public void SetServiceOrderActivityEngineer(string value)
    {
      this.setStringValue(10, value);
    }
    
    public bool HasServiceOrderActivityEngineer()
    {
      return this.hasValue(10);
    }
    public void UnsetServiceOrderActivityEngineer()
    {
      this.unsetValue(10);
    }
    
    // Getter and Setter methods for string type: serviceOrderActivityEngineerName 
    public string GetServiceOrderActivityEngineerName()
    {
      return this.getStringValue(11);
    }
    public void SetServiceOrderActivityEngineerName(string value)
    {
      this.setStringValue(11, value);
    }
    
    public bool HasServiceOrderActivityEngineerName()
    {
      return this.hasValue(11);
    }
    public void UnsetServiceOrderActivityEngineerName()
    {
      this.unsetValue(11);
    }
    
    // Getter and Setter methods for dateTime type: serviceOrderActivityExecutionFinishTime 
    public System.DateTime GetServiceOrderActivityExecutionFinishTime()
    {
      // Row 12 is dateTime with no facets. The return type is a non-nullable System.DateTime, so
      // this getter cannot signal absence; call HasServiceOrderActivityExecutionFinishTime first
      // when that matters.
      return this.getDateTimeValue(12);
    }
    public void SetServiceOrderActivityExecutionFinishTime(System.DateTime value)
    {
      // Execution finish and start are separate indices, 12 and 13, and nothing here relates them.
      // A finish earlier than the start is stored as given.
      this.setDateTimeValue(12, value);
    }
    
    public bool HasServiceOrderActivityExecutionFinishTime()
    {
      return this.hasValue(12);
    }
    public void UnsetServiceOrderActivityExecutionFinishTime()
    {
      this.unsetValue(12);
    }
    
    // Getter and Setter methods for dateTime type: serviceOrderActivityExecutionStartTime 
    public System.DateTime GetServiceOrderActivityExecutionStartTime()
    {
      return this.getDateTimeValue(13);
    }
    public void SetServiceOrderActivityExecutionStartTime(System.DateTime value)
    {
      this.setDateTimeValue(13, value);
    }
    
    public bool HasServiceOrderActivityExecutionStartTime()
    {
      return this.hasValue(13);
    }
    public void UnsetServiceOrderActivityExecutionStartTime()
    {
      this.unsetValue(13);
    }
    
    // Getter and Setter methods for string type: serviceOrderActivityInstallationCluster 
    public string GetServiceOrderActivityInstallationCluster()
    {
      // Row 14 gives the installation cluster only 8 characters, much shorter than the 50 allowed
      // for its description at row 28.
      return this.getStringValue(14);
    }
    public void SetServiceOrderActivityInstallationCluster(string value)
    {
      this.setStringValue(14, value);
    }
    
    public bool HasServiceOrderActivityInstallationCluster()
    {
      return this.hasValue(14);
    }
    public void UnsetServiceOrderActivityInstallationCluster()
    {
      this.unsetValue(14);
    }
    
    // Getter and Setter methods for string type: serviceOrderActivityInstallationItem 
    public string GetServiceOrderActivityInstallationItem()
    {
      // The installation item at row 15 allows 47 characters. Its description at row 27 allows 30
      // and is a separate value.
      return this.getStringValue(15);
    }
    public void SetServiceOrderActivityInstallationItem(string value)
    {
      this.setStringValue(15, value);
    }
    
    public bool HasServiceOrderActivityInstallationItem()
    {
      return this.hasValue(15);
    }
    public void UnsetServiceOrderActivityInstallationItem()
    {
      this.unsetValue(15);
    }
    
    // Getter and Setter methods for long type: serviceOrderActivityLineNumber 
    public long GetServiceOrderActivityLineNumber()
    {
      // Index 16 is the key row, a long with totalDigits:3. Unlike every other field, it has no
      // public setter, Has or Unset. After construction, callers can read it but cannot change or
      // clear it through this class.
      return this.getLongValue(16);
    }
    /// <summary>
    /// Private, so the key is written only by the keyed constructor. The internal default
    /// constructor does not call it, so entities built that way receive no line number from this
    /// class.
    /// </summary>
    private void setServiceOrderActivityLineNumber(long value) //private setter for KEY members
    {
      this.setLongValue(16, value);
    }
        
    // Getter and Setter methods for dateTime type: serviceOrderActivityPlannedFinishTime 
    public System.DateTime GetServiceOrderActivityPlannedFinishTime()
    {
      // Row 17 is the planned finish. It is independent of the execution times at 12 and 13 and of
      // the latest finish at 53.
      return this.getDateTimeValue(17);
    }
    public void SetServiceOrderActivityPlannedFinishTime(System.DateTime value)
    {
      this.setDateTimeValue(17, value);
    }
    
    public bool HasServiceOrderActivityPlannedFinishTime()
    {
      return this.hasValue(17);
    }
    public void UnsetServiceOrderActivityPlannedFinishTime()
    {
      this.unsetValue(17);
    }
    
    // Getter and Setter methods for dateTime type: serviceOrderActivityPlannedStartTime 
    public System.DateTime GetServiceOrderActivityPlannedStartTime()
    {
      // Planned start at row 18 and planned finish at row 17 are not compared here, so any pair of
      // DateTime values is accepted in either order.
      return this.getDateTimeValue(18);
    }
    public void SetServiceOrderActivityPlannedStartTime(System.DateTime value)
    {
      this.setDateTimeValue(18, value);
    }
    
    public bool HasServiceOrderActivityPlannedStartTime()
    {
      return this.hasValue(18);
    }
    public void UnsetServiceOrderActivityPlannedStartTime()
    {
      this.unsetValue(18);
    }
    
    // Getter and Setter methods for string type: serviceOrderActivityServiceContractCode 
    public string GetServiceOrderActivityServiceContractCode()
    {
      // The service contract code at row 19 allows 9 characters, and its description at row 20
      // allows 30.
      return this.getStringValue(19);
    }
    public void SetServiceOrderActivityServiceContractCode(string value)
    {
      this.setStringValue(19, value);
    }
    
    public bool HasServiceOrderActivityServiceContractCode()
    {
      return this.hasValue(19);
    }
    public void UnsetServiceOrderActivityServiceContractCode()
    {
      this.unsetValue(19);
    }
    
    // Getter and Setter methods for string type: serviceOrderActivityServiceContractDesc 
    public string GetServiceOrderActivityServiceContractDesc()
    {
      return this.getStringValue(20);
    }
    public void SetServiceOrderActivityServiceContractDesc(string value)
    {
      this.setStringValue(20, value);
    }
    
    public bool HasServiceOrderActivityServiceContractDesc()
    {
      return this.hasValue(20);
    }
    public void UnsetServiceOrderActivityServiceContractDesc()
    {
      this.unsetValue(20);
    }
    
    // Getter and Setter methods for string type: serviceOrderActivityServiceTypeCode 
    public string GetServiceOrderActivityServiceTypeCode()
    {
      // The service type code at row 21 allows 3 characters, and its description at row 22 allows
      // 30. The two are written independently.
      return this.getStringValue(21);
    }
    public void SetServiceOrderActivityServiceTypeCode(string value)
    {
      this.setStringValue(21, value);
    }
    
    public bool HasServiceOrderActivityServiceTypeCode()
    {
      return this.hasValue(21);
    }
    public void UnsetServiceOrderActivityServiceTypeCode()
    {
      this.unsetValue(21);
    }
    
    // Getter and Setter methods for string type: serviceOrderActivityServiceTypeDesc 
    public string GetServiceOrderActivityServiceTypeDesc()
    {
      return this.getStringValue(22);
    }
    public void SetServiceOrderActivityServiceTypeDesc(string value)
    {
      this.setStringValue(22, value);
    }
    
    public bool HasServiceOrderActivityServiceTypeDesc()
    {
      return this.hasValue(22);
    }
    public void UnsetServiceOrderActivityServiceTypeDesc()
    {
      this.unsetValue(22);
    }
    
    // Getter and Setter methods for string type: subContractorCode 
    public string GetSubContractorCode()
    {
      // The subcontractor code at row 23 allows 9 characters, and the name at row 24 allows 35,
      // the same widths as the engineer code and name.
      return this.getStringValue(23);
    }
    public void SetSubContractorCode(string value)
    {
      this.setStringValue(23, value);
    }
    
    public bool HasSubContractorCode()
    {
      return this.hasValue(23);
    }
    public void UnsetSubContractorCode()
    {
      this.unsetValue(23);
    }
    
    // Getter and Setter methods for string type: subContractorName 
    public string GetSubContractorName()
    {
      return this.getStringValue(24);
    }
    public void SetSubContractorName(string value)
    {
      this.setStringValue(24, value);
    }
    
    public bool HasSubContractorName()
    {
      return this.hasValue(24);
    }
    public void UnsetSubContractorName()
    {
      this.unsetValue(24);
    }
    
    // Getter and Setter methods for string type: warrantyDescription 
    public string GetWarrantyDescription()
    {
      return this.getStringValue(25);
    }
    public void SetWarrantyDescription(string value)
    {
      this.setStringValue(25, value);
    }
    
    public bool HasWarrantyDescription()
    {
      return this.hasValue(25);
    }
    public void UnsetWarrantyDescription()
    {
      this.unsetValue(25);
    }
    
    // Getter and Setter methods for string type: warrantyID 
    public string GetWarrantyID()
    {
      // The warranty ID at row 26 allows 16 characters, and the warranty description at row 25
      // allows 30.
      return this.getStringValue(26);
    }
    public void SetWarrantyID(string value)
    {
      this.setStringValue(26, value);
    }
    
    public bool HasWarrantyID()
    {
      return this.hasValue(26);
    }
    public void UnsetWarrantyID()
    {
      this.unsetValue(26);
    }
    
    // Getter and Setter methods for string type: SOAInstallationItemDesc 
    public string GetSOAInstallationItemDesc()
    {
      // Row 27 is one of the two SOA-prefixed rows. Method names keep that spelling, so the
      // accessors read GetSOAInstallationItemDesc rather than a lower-camel form.
      return this.getStringValue(27);
    }
    public void SetSOAInstallationItemDesc(string value)
    {
      this.setStringValue(27, value);
    }
    
    public bool HasSOAInstallationItemDesc()
    {
      return this.hasValue(27);
    }
    public void UnsetSOAInstallationItemDesc()
    {
      this.unsetValue(27);
    }
    
    // Getter and Setter methods for string type: SOAInstallationClusterDesc 
    public string GetSOAInstallationClusterDesc()
    {
      return this.getStringValue(28);
    }
    public void SetSOAInstallationClusterDesc(string value)
    {
      this.setStringValue(28, value);
    }
    
    public bool HasSOAInstallationClusterDesc()
    {
      return this.hasValue(28);
    }
    public void UnsetSOAInstallationClusterDesc()
    {
      this.unsetValue(28);
    }
    
    // Getter and Setter methods for decimal type: activityDuration 
    public double GetActivityDuration()
    {
      // Row 29 is decimal with totalDigits:8 and fractionDigits:2, which covers values up to
      // 999999.99, but the accessor carries a double. A value such as 1.25 is exact in binary,
      // while 0.1 is held as the nearest double, so compare with a tolerance rather than exact
      // equality.
      return this.getDoubleValue(29);
    }
    public void SetActivityDuration(double value)
    {
      // No rounding to two fraction digits happens here. A value of 1.234 reaches setDoubleValue
      // unchanged.
      this.setDoubleValue(29, value);
    }
    
    public bool HasActivityDuration()
    {
      return this.hasValue(29);
    }
    public void UnsetActivityDuration()
    {
      this.unsetValue(29);
    }
    
    // Getter and Setter methods for string type: activityGroupCode 
    public string GetActivityGroupCode()
    {
      // The activity group code at row 30 is a 6-character string.
      return this.getStringValue(30);
    }
    public void SetActivityGroupCode(string value)
    {
      this.setStringValue(30, value);
    }
    
    public bool HasActivityGroupCode()
    {
      return this.hasValue(30);
    }
    public void UnsetActivityGroupCode()
    {
      this.unsetValue(30);
    }
    
    // Getter and Setter methods for decimal type: actualDependentValInDependentUOMValue 
    public double GetActualDependentValInDependentUOMValue()
    {
      // Row 31 is decimal with 12 total and 2 fraction digits, so metadata allows up to
      // 9999999999.99. Like every decimal row here, it is read and written as a double.
      return this.getDoubleValue(31);
    }
    public void SetActualDependentValInDependentUOMValue(double value)
    {
      this.setDoubleValue(31, value);
    }
    
    public bool HasActualDependentValInDependentUOMValue()
    {
      return this.hasValue(31);
    }
    public void UnsetActualDependentValInDependentUOMValue()
    {
      this.unsetValue(31);
    }
    
    // Getter and Setter methods for decimal type: actualIndependentValInIndependentUOMVal 
    public double GetActualIndependentValInIndependentUOMVal()
    {
      // This row's name ends in Val, while the planned counterpart at row 46 ends in Value. Method
      // and constant names follow each row's own spelling.
      return this.getDoubleValue(32);
    }
    public void SetActualIndependentValInIndependentUOMVal(double value)
    {
      this.setDoubleValue(32, value);
    }
    
    public bool HasActualIndependentValInIndependentUOMVal()
    {
      return this.hasValue(32);
    }
    public void UnsetActualIndependentValInIndependentUOMVal()
    {
      this.unsetValue(32);
    }
    
    // Getter and Setter methods for string type: actualProblemCode 
    public string GetActualProblemCode()
    {
      // Actual problem and solution codes at rows 33 and 34 allow 10 characters each. They are
      // separate from the expected codes at 37 and 38 and the reported code at 48.
      return this.getStringValue(33);
    }
    public void SetActualProblemCode(string value)
    {
      this.setStringValue(33, value);
    }
    
    public bool HasActualProblemCode()
    {
      return this.hasValue(33);
    }
    public void UnsetActualProblemCode()
    {
      this.unsetValue(33);
    }
    
    // Getter and Setter methods for string type: actualSolutionCode 
    public string GetActualSolutionCode()
    {
      return this.getStringValue(34);
    }
    public void SetActualSolutionCode(string value)
    {
      this.setStringValue(34, value);
    }
    
    public bool HasActualSolutionCode()
    {
      return this.hasValue(34);
    }
    public void UnsetActualSolutionCode()
    {
      this.unsetValue(34);
    }
    
    // Getter and Setter methods for long type: checkListCode 
    public long GetCheckListCode()
    {
      // Row 35 is a long limited by metadata to three digits, a far smaller range than the long
      // parameter admits. The value is passed on without a range test.
      return this.getLongValue(35);
    }
    public void SetCheckListCode(long value)
    {
      this.setLongValue(35, value);
    }
    
    public bool HasCheckListCode()
    {
      return this.hasValue(35);
    }
    public void UnsetCheckListCode()
    {
      this.unsetValue(35);
    }
    
    // Getter and Setter methods for byte type: customerPriority 
    public byte GetCustomerPriority()
    {
      // Row 36 declares totalDigits:2, so metadata admits 0 to 99, while a byte holds up to 255.
      // The same holds for installationPriority at row 40 and problemPriority at row 47. None of
      // the setters compares the value with the two-digit limit.
      return this.getByteValue(36);
    }
    public void SetCustomerPriority(byte value)
    {
      this.setByteValue(36, value);
    }
    
    public bool HasCustomerPriority()
    {
      return this.hasValue(36);
    }
    public void UnsetCustomerPriority()
    {
      this.unsetValue(36);
    }
    
    // Getter and Setter methods for string type: expectedProblemCode 
    public string GetExpectedProblemCode()
    {
      // Expected problem and solution codes at rows 37 and 38 mirror the 10-character width of the
      // actual codes. Nothing copies values between the expected and actual fields.
      return this.getStringValue(37);
    }
    public void SetExpectedProblemCode(string value)
    {
      this.setStringValue(37, value);
    }
    
    public bool HasExpectedProblemCode()
    {
      return this.hasValue(37);
    }
    public void UnsetExpectedProblemCode()
    {
      this.unsetValue(37);
    }
    
    // Getter and Setter methods for string type: expectedSolutionCode 
    public string GetExpectedSolutionCode()
    {
      return this.getStringValue(38);
    }
    public void SetExpectedSolutionCode(string value)
    {
      this.setStringValue(38, value);
    }
    
    public bool HasExpectedSolutionCode()
    {
      return this.hasValue(38);
    }
    public void UnsetExpectedSolutionCode()
    {
      this.unsetValue(38);
    }
    
    // Getter and Setter methods for decimal type: installationDownTimePercentage 
    public double GetInstallationDownTimePercentage()
    {
      // Row 39 allows 5 total and 2 fraction digits, so metadata permits up to 999.99. Nothing
      // here caps the percentage at 100 or rejects negative values.
      return this.getDoubleValue(39);
    }
    public void SetInstallationDownTimePercentage(double value)
    {
      this.setDoubleValue(39, value);
    }
    
    public bool HasInstallationDownTimePercentage()
    {
      return this.hasValue(39);
    }
    public void UnsetInstallationDownTimePercentage()
    {
      this.unsetValue(39);
    }
    
    // Getter and Setter methods for byte type: installationPriority 
    public byte GetInstallationPriority()
    {
      return this.getByteValue(40);
    }
    public void SetInstallationPriority(byte value)
    {
      this.setByteValue(40, value);
    }
    
    public bool HasInstallationPriority()
    {
      return this.hasValue(40);
    }
    public void UnsetInstallationPriority()
    {
      this.unsetValue(40);
    }
    
    // Getter and Setter methods for string type: linkedMaintenanceActivityTemplate 
    public string GetLinkedMaintenanceActivityTemplate()
    {
      // The linked maintenance activity template at row 41 uses the same 16-character width as
      // activityTemplateCode at row 3, but it is a separate value.
      return this.getStringValue(41);
    }
    public void SetLinkedMaintenanceActivityTemplate(string value)
    {
      this.setStringValue(41, value);
    }
    
    public bool HasLinkedMaintenanceActivityTemplate()
    {
      return this.hasValue(41);
    }
    public void UnsetLinkedMaintenanceActivityTemplate()
    {
      this.unsetValue(41);
    }
    
    // Getter and Setter methods for long type: linkedMaintenancePlanID 
    public long GetLinkedMaintenancePlanID()
    {
      // Row 42 limits the plan ID to four digits, 0 to 9999 by metadata, and the long is stored
      // without that check.
      return this.getLongValue(42);
    }
    public void SetLinkedMaintenancePlanID(long value)
    {
      this.setLongValue(42, value);
    }
    
    public bool HasLinkedMaintenancePlanID()
    {
      return this.hasValue(42);
    }
    public void UnsetLinkedMaintenancePlanID()
    {
      this.unsetValue(42);
    }
    
    // Getter and Setter methods for string type: mainCounter 
    public string GetMainCounter()
    {
      // The main counter at row 43 is a 6-character string code. Its reading is a separate decimal
      // at row 44.
      return this.getStringValue(43);
    }
    public void SetMainCounter(string value)
    {
      this.setStringValue(43, value);
    }
    
    public bool HasMainCounter()
    {
      return this.hasValue(43);
    }
    public void UnsetMainCounter()
    {
      this.unsetValue(43);
    }
    
    // Getter and Setter methods for decimal type: mainCounterValue 
    public double GetMainCounterValue()
    {
      // The counter value at row 44 is decimal with 12 total and 2 fraction digits, handled as a
      // double like the other decimal rows.
      return this.getDoubleValue(44);
    }
    public void SetMainCounterValue(double value)
    {
      this.setDoubleValue(44, value);
    }
    
    public bool HasMainCounterValue()
    {
      return this.hasValue(44);
    }
    public void UnsetMainCounterValue()
    {
      this.unsetValue(44);
    }
    
    // Getter and Setter methods for decimal type: planDependentValInDependentUOMValue 
    public double GetPlanDependentValInDependentUOMValue()
    {
      // Planned values at rows 45 and 46 share the 12.2 digit layout of the actual values at rows
      // 31 and 32. Each of the four has its own index, and none is derived from another.
      return this.getDoubleValue(45);
    }
    public void SetPlanDependentValInDependentUOMValue(double value)
    {
      this.setDoubleValue(45, value);
    }
    
    public bool HasPlanDependentValInDependentUOMValue()
    {
      return this.hasValue(45);
    }
    public void UnsetPlanDependentValInDependentUOMValue()
    {
      this.unsetValue(45);
    }
    
    // Getter and Setter methods for decimal type: planIndependentValInIndependentUOMValue 
    public double GetPlanIndependentValInIndependentUOMValue()
    {
      return this.getDoubleValue(46);
    }
    public void SetPlanIndependentValInIndependentUOMValue(double value)
    {
      this.setDoubleValue(46, value);
    }
    
    public bool HasPlanIndependentValInIndependentUOMValue()
    {
      return this.hasValue(46);
    }
    public void UnsetPlanIndependentValInIndependentUOMValue()
    {
      this.unsetValue(46);
    }
    
    // Getter and Setter methods for byte type: problemPriority 
    public byte GetProblemPriority()
    {
      return this.getByteValue(47);
    }
    public void SetProblemPriority(byte value)
    {
      this.setByteValue(47, value);
    }
    
    public bool HasProblemPriority()
    {
      return this.hasValue(47);
    }
    public void UnsetProblemPriority()
    {
      this.unsetValue(47);
    }
    
    // Getter and Setter methods for string type: reportedProblemCode 
    public string GetReportedProblemCode()
    {
      // The reported problem code at row 48 allows 10 characters, the same width as the expected
      // and actual problem codes.
      return this.getStringValue(48);
    }
    public void SetReportedProblemCode(string value)
    {
      this.setStringValue(48, value);
    }
    
    public bool HasReportedProblemCode()
    {
      return this.hasValue(48);
    }
    public void UnsetReportedProblemCode()
    {
      this.unsetValue(48);
    }
    
    // Getter and Setter methods for string type: serviceCostItem 
    public string GetServiceCostItem()
    {
      // The service cost item at row 49 allows 47 characters, the same width as the installation
      // item at row 15.
      return this.getStringValue(49);
    }
    public void SetServiceCostItem(string value)
    {
      this.setStringValue(49, value);
    }
    
    public bool HasServiceCostItem()
    {
      return this.hasValue(49);
    }
    public void UnsetServiceCostItem()
    {
      this.unsetValue(49);
    }
    
    // Getter and Setter methods for string type: serviceKitAssignedToActivity 
    public string GetServiceKitAssignedToActivity()
    {
      // The service kit code at row 50 is a 6-character string.
      return this.getStringValue(50);
    }
    public void SetServiceKitAssignedToActivity(string value)
    {
      this.setStringValue(50, value);
    }
    
    public bool HasServiceKitAssignedToActivity()
    {
      return this.hasValue(50);
    }
    public void UnsetServiceKitAssignedToActivity()
    {
      this.unsetValue(50);
    }
    
    // Getter and Setter methods for dateTime type: serviceOrderActivityCoverageTime 
    public System.DateTime GetServiceOrderActivityCoverageTime()
    {
      // Row 51 is a dateTime with no facets. As with the other dateTime getters, use the matching
      // Has method to tell an unset value apart, because DateTime cannot be null.
      return this.getDateTimeValue(51);
    }
    public void SetServiceOrderActivityCoverageTime(System.DateTime value)
    {
      this.setDateTimeValue(51, value);
    }
    
    public bool HasServiceOrderActivityCoverageTime()
    {
      return this.hasValue(51);
    }
    public void UnsetServiceOrderActivityCoverageTime()
    {
      this.unsetValue(51);
    }
    
    // Getter and Setter methods for dateTime type: serviceOrderActivityEarliestStartTime 
    public System.DateTime GetServiceOrderActivityEarliestStartTime()
    {
      // Earliest start at row 52 and latest finish at row 53 form a window kept apart from the
      // planned times at 17 and 18 and the execution times at 12 and 13. No comparison among these
      // six values is made here.
      return this.getDateTimeValue(52);
    }
    public void SetServiceOrderActivityEarliestStartTime(System.DateTime value)
    {
      this.setDateTimeValue(52, value);
    }
    
    public bool HasServiceOrderActivityEarliestStartTime()
    {
      return this.hasValue(52);
    }
    public void UnsetServiceOrderActivityEarliestStartTime()
    {
      this.unsetValue(52);
    }
    
    // Getter and Setter methods for dateTime type: serviceOrderActivityLatestFinishTime 
    public System.DateTime GetServiceOrderActivityLatestFinishTime()
    {
      return this.getDateTimeValue(53);
    }
    public void SetServiceOrderActivityLatestFinishTime(System.DateTime value)
    {
      this.setDateTimeValue(53, value);
    }
    
    public bool HasServiceOrderActivityLatestFinishTime()
    {
      return this.hasValue(53);
    }
    public void UnsetServiceOrderActivityLatestFinishTime()
    {
      this.unsetValue(53);
    }
    
    // Getter and Setter methods for string type: serviceOrderActivityMeasurement 
    public string GetServiceOrderActivityMeasurement()
    {
      // The measurement at row 54 is a 6-character string, the same width as the main counter at
      // row 43.
      return this.getStringValue(54);
    }
    public void SetServiceOrderActivityMeasurement(string value)
    {
      this.setStringValue(54, value);
    }
    
    public bool HasServiceOrderActivityMeasurement()
    {
      return this.hasValue(54);
    }
    public void UnsetServiceOrderActivityMeasurement()
    {
      this.unsetValue(54);
    }
    
    // Getter and Setter methods for string type: skill1Code 
    public string GetSkill1Code()
    {
      // Three skill codes occupy rows 55 to 57, each with 4 characters. They are three fixed slots
      // rather than a list, so a fourth skill has no index here.
      return this.getStringValue(55);
    }
    public void SetSkill1Code(string value)
    {
      this.setStringValue(55, value);
    }
    
    public bool HasSkill1Code()
    {
      return this.hasValue(55);
    }
    public void UnsetSkill1Code()
    {
      this.unsetValue(55);
    }
    
    // Getter and Setter methods for string type: skill2Code 
    public string GetSkill2Code()
    {
      return this.getStringValue(56);
    }
    public void SetSkill2Code(string value)
    {
      this.setStringValue(56, value);
    }
    
    public bool HasSkill2Code()
    {
      return this.hasValue(56);
    }
    public void UnsetSkill2Code()
    {
      this.unsetValue(56);
    }
    
    // Getter and Setter methods for string type: skill3Code 
    public string GetSkill3Code()
    {
      return this.getStringValue(57);
    }
    public void SetSkill3Code(string value)
    {
      this.setStringValue(57, value);
    }
    
    public bool HasSkill3Code()
    {
      return this.hasValue(57);
    }
    public void UnsetSkill3Code()
    {
      this.unsetValue(57);
    }
    
    // Getter and Setter methods for string type: taxIndicator 
    public string GetTaxIndicator()
    {
      // Row 58 lists services and goods as enumeration facets. The setter passes any string
      // through without comparing it to them.
      return this.getStringValue(58);
    }
    public void SetTaxIndicator(string value)
    {
      this.setStringValue(58, value);
    }
    
    public bool HasTaxIndicator()
    {
      return this.hasValue(58);
    }
    public void UnsetTaxIndicator()
    {
      this.unsetValue(58);
    }
    
    // Getter and Setter methods for string type: responseTimeCode 
    public string GetResponseTimeCode()
    {
      // The response time code at row 59 is a 3-character string.
      return this.getStringValue(59);
    }
    public void SetResponseTimeCode(string value)
    {
      this.setStringValue(59, value);
    }
    
    public bool HasResponseTimeCode()
    {
      return this.hasValue(59);
    }
    public void UnsetResponseTimeCode()
    {
      this.unsetValue(59);
    }
    
    // Getter and Setter methods for string type: businessPartnerSerialNumber 
    public string GetBusinessPartnerSerialNumber()
    {
      // Row 60 is the last row and the highest accessor index. A field appended to s_metaData
      // would take row 61 and need accessors using that index.
      return this.getStringValue(60);
    }
    public void SetBusinessPartnerSerialNumber(string value)
    {
      this.setStringValue(60, value);
    }
    
    public bool HasBusinessPartnerSerialNumber()
    {
      return this.hasValue(60);
    }
    public void UnsetBusinessPartnerSerialNumber()
    {
      this.unsetValue(60);
    }
    
    protected override OpenWorld.Adapter.BdeImpl.BdeIterator _createComponentIterator(int index)
    {
      // The switch has only a default arm, so every index, negative ones included, returns null.
      // No index maps to a component iterator for this entity.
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
        // Indexes the jagged table directly. For example, getMetaData(16, 2) gives totalDigits:3
        // and getMetaData(1, 3) gives enumeration:yes. Row 16 has three entries, so (16, 3) falls
        // past its end.
        return s_metaData[ItemIndex][ProperyIndex];
      }
      catch(Exception)
      {
        // Any exception becomes null, such as an item index outside 0 to 60 or a column past a
        // row's end. Callers get null for both a missing facet and a bad row, and cannot tell them
        // apart.
        return null;
      }
    }
    
    internal static string _getPrimaryKeys(string sParentName)
    {
      // Builds the key list by concatenation with no separator added between parent and constant,
      // so the caller supplies any separator. With sParentName "Order/", the result is
      // "Order/ServiceOrderActivity.serviceOrderActivityLineNumber;". A null parent is treated as
      // empty by string concatenation, leaving just the constant and a semicolon.
      string ret = "";
      // The single key entry ends with a semicolon, so the returned string always ends in ';'.
      ret += sParentName + SERVICEORDERACTIVITYLINENUMBER + ";";
      return ret;
    }
}
