/*
 * Records one employee working one shift definition on one calendar day, with a status and a
 * free-text manager comment, stored in table HR_ShiftAssignment. The date setter drops the time of
 * day, so every assignment for the same day holds the same midnight value. AssignmentSummary is a
 * PersistentAlias expression that joins employee name, shift name and date. XPO can evaluate that
 * expression in queries, while in memory EvaluateAlias computes it and Convert.ToString turns a
 * null result into an empty string. The summary is also the object's default caption.
 */
using cydevex.Module.Code.Common;
using cydevex.Module.Helpers;
using cydevex.Module.Code.HR;
using DevExpress.ExpressApp.DC;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Base.General;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using System;
using System.ComponentModel;

namespace cydevex.Module.BusinessObjects.HR.Shifts;

[DefaultClassOptions]
[NavigationItem("Ljudski resursi")]
[XafDisplayName("Dodijeljena smjena (Dnevnik)")]
[DefaultProperty(nameof(AssignmentSummary))]
[Persistent("HR_ShiftAssignment")]
public class ShiftAssignment : cydevexBaseObject
{
    public ShiftAssignment(Session session) : base(session) { }

    private Employee _employee;
    /// <summary>
    /// Employee is one end of the association named Employee-ShiftAssignments, and XPO pairs it
    /// with the member carrying the same name on the other end.
    /// </summary>
    [XafDisplayName("Zaposlenik")]
    [RuleRequiredField]
    [Association("Employee-ShiftAssignments")]
    public Employee Employee
    {
        get { return _employee; }
        set { SetPropertyValue(nameof(Employee), ref _employee, value); }
    }

    private DateTime _assignedDate;
    [XafDisplayName("Datum")]
    [RuleRequiredField]
    public DateTime AssignedDate
    {
        get => _assignedDate;
        // value.Date keeps only the day: a value at 14:30 is stored as 00:00 of that same day, so
        // grouping or comparing assignments by date needs no time handling.
        set => SetPropertyValue(nameof(AssignedDate), ref _assignedDate, value.Date);
    }

    private ShiftDefinition _shiftDefinition;
    [XafDisplayName("Smjena")]
    [RuleRequiredField]
    public ShiftDefinition ShiftDefinition
    {
        get { return _shiftDefinition; }
        set { SetPropertyValue(nameof(ShiftDefinition), ref _shiftDefinition, value); }
    }

    private ShiftAssignmentStatus _status;
    [XafDisplayName("Status")]
    public ShiftAssignmentStatus Status
    {
        get { return _status; }
        set { SetPropertyValue(nameof(Status), ref _status, value); }
    }

    private string _managerComment;
    [XafDisplayName("Komentar voditelja")]
    [Size(SizeAttribute.Unlimited)]
    public string ManagerComment
    {
        get { return _managerComment; }
        set { SetPropertyValue(nameof(ManagerComment), ref _managerComment, value); }
    }

    // Generira sažetak dodjele
    [PersistentAlias("Concat([Employee.FullName], ' - ', [ShiftDefinition.Name], ' (', GetDate([AssignedDate]), ')')")]
    [XafDisplayName("Sažetak")]
    public string AssignmentSummary => Convert.ToString(EvaluateAlias(nameof(AssignmentSummary)));
}
