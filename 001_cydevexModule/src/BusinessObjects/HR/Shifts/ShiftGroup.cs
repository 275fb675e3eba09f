/*
 * Defines a group that works in rotation, mapped to table HR_ShiftGroup. It stores a name, a
 * rotation type, a reference start date and default flags for working weekends and holidays. It
 * links many-to-many to the ShiftDefinition rows it uses and owns its rotation pattern as
 * aggregated ShiftSequenceItem rows. The class only stores these values; no rotation is computed
 * here.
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
[XafDisplayName("Smjenska grupa")]
[DefaultProperty(nameof(Name))]
[Persistent("HR_ShiftGroup")]
public class ShiftGroup : cydevexBaseObject
{
    public ShiftGroup(Session session) : base(session) { }

    private string _name;
    [XafDisplayName("Naziv grupe")]
    [RuleRequiredField]
    public string Name
    {
        get { return _name; }
        set { SetPropertyValue(nameof(Name), ref _name, value); }
    }

    /// <summary>
    /// RotationType is a plain stored enum value with no logic attached in this class.
    /// </summary>
    private ShiftRotationType _rotationType;
    [XafDisplayName("Tip rotacije smjena")]
    public ShiftRotationType RotationType
    {
        get { return _rotationType; }
        set { SetPropertyValue(nameof(RotationType), ref _rotationType, value); }
    }

    /// <summary>
    /// Stored as given, time of day included, unlike ShiftAssignment.AssignedDate, which keeps only
    /// the date.
    /// </summary>
    private DateTime _referenceStartDate;
    [XafDisplayName("Početni referentni datum")]
    public DateTime ReferenceStartDate
    {
        get { return _referenceStartDate; }
        set { SetPropertyValue(nameof(ReferenceStartDate), ref _referenceStartDate, value); }
    }

    /// <summary>
    /// WorkWeekends and WorkHolidays are false for a new group, since nothing here sets them on
    /// construction.
    /// </summary>
    private bool _workWeekends;
    [XafDisplayName("Rad vikendom (Zadano)")]
    [ToolTip("Onači ako ova grupa standardno radi subotom i nedjeljom.")]
    public bool WorkWeekends
    {
        get { return _workWeekends; }
        set { SetPropertyValue(nameof(WorkWeekends), ref _workWeekends, value); }
    }

    private bool _workHolidays;
    [XafDisplayName("Rad praznikom (Zadano)")]
    [ToolTip("Onači ako ova grupa standardno radi na državne praznike.")]
    public bool WorkHolidays
    {
        get { return _workHolidays; }
        set { SetPropertyValue(nameof(WorkHolidays), ref _workHolidays, value); }
    }
    // Veza na aktivne smjene koje pripadaju ovoj grupi
    [Association("ShiftGroup-ActiveShifts")]
    [XafDisplayName("Aktivne smjene grupe")]
    public XPCollection<ShiftDefinition> ActiveShifts
    {
        get { return GetCollection<ShiftDefinition>(nameof(ActiveShifts)); }
    }

    /// <summary>
    /// Aggregated, so sequence items are created within the group and deleted with it;
    /// ShiftGroup-SequenceItems must match the name on the ShiftSequenceItem end.
    /// </summary>
    [Association("ShiftGroup-SequenceItems"), Aggregated]
    [XafDisplayName("Uzorak rotacije (dani)")]
    public XPCollection<ShiftSequenceItem> SequenceItems
    {
        get { return GetCollection<ShiftSequenceItem>(nameof(SequenceItems)); }
    }
}
