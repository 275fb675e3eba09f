/*
 * Describes a reusable shift: its name, start and end time of day, calendar colour and the rules
 * for its breaks, mapped to table HR_ShiftDefinition. New objects get break-rule defaults in
 * AfterConstruction before the user edits them. The shift owns its ShiftBreak rows through an
 * aggregated association. It is linked many-to-many to ShiftGroup, whose ActiveShifts collection
 * uses the same association name. Apart from requiring a name, the class checks nothing between
 * these values.
 */
using cydevex.Module.Code.Common;
using cydevex.Module.Code.Helpers; 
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
[XafDisplayName("Definicija smjene")]
[DefaultProperty(nameof(Name))]
[Persistent("HR_ShiftDefinition")]
public class ShiftDefinition : cydevexBaseObject
{
    public ShiftDefinition(Session session) : base(session) { }

    /// <summary>
    /// XPO calls this only for newly created objects, not when loading saved ones, so these
    /// defaults never overwrite stored values. The defaults are 25 percent, 1.0 hour before the
    /// first break, a 1.0 hour end-of-shift margin, and breaks counted as working time.
    /// </summary>
    public override void AfterConstruction()
    {
        base.AfterConstruction();
        MaxSimultaneousBreakPercentage = 25;
        MinHoursBeforeFirstBreak = 1.0;
        MaxHoursBeforeShiftEnd = 1.0;
        IsBreakIncludedInWorkingHours = true;
    }

    private string _name;
    [XafDisplayName("Naziv smjene")]
    [RuleRequiredField]
    public string Name
    {
        get { return _name; }
        set { SetPropertyValue(nameof(Name), ref _name, value); }
    }

    /// <summary>
    /// StartTime and EndTime are times of day held as TimeSpan; nothing here requires EndTime to be
    /// later than StartTime.
    /// </summary>
    private TimeSpan _startTime;
    [XafDisplayName("Vrijeme početka")]
    public TimeSpan StartTime
    {
        get { return _startTime; }
        set { SetPropertyValue(nameof(StartTime), ref _startTime, value); }
    }

    private TimeSpan _endTime;
    [XafDisplayName("Vrijeme završetka")]
    public TimeSpan EndTime
    {
        get { return _endTime; }
        set { SetPropertyValue(nameof(EndTime), ref _endTime, value); }
    }

    /// <summary>
    /// The colour is persisted through ColorValueConverter, which converts it to and from the value
    /// kept in the column.
    /// </summary>
    private global::System.Drawing.Color _displayColor;
    [XafDisplayName("Boja u kalendaru")]
    [ValueConverter(typeof(ColorValueConverter))]
    public global::System.Drawing.Color DisplayColor
    {
        get { return _displayColor; }
        set { SetPropertyValue(nameof(DisplayColor), ref _displayColor, value); }
    }

    private bool _isStandardFixedShift;
    [XafDisplayName("Osnovna fiksna smjena (Ured)")]
    [ToolTip("Uključite ako je ovo standardno fiksno radno vrijeme. Sustav će sakriti ovu smjenu iz roster matrice i preskočit će generiranje dnevnih zapisa.")]
    public bool IsStandardFixedShift
    {
        get { return _isStandardFixedShift; }
        set { SetPropertyValue(nameof(IsStandardFixedShift), ref _isStandardFixedShift, value); }
    }

    private bool _isBreakIncludedInWorkingHours;
    [XafDisplayName("Pauza uključena u radno vrijeme")]
    public bool IsBreakIncludedInWorkingHours
    {
        get { return _isBreakIncludedInWorkingHours; }
        set { SetPropertyValue(nameof(IsBreakIncludedInWorkingHours), ref _isBreakIncludedInWorkingHours, value); }
    }

    private bool _allowBreakOverlaps;
    [XafDisplayName("Dopusti istovremene pauze (Preklapanja)")]
    public bool AllowBreakOverlaps
    {
        get { return _allowBreakOverlaps; }
        set { SetPropertyValue(nameof(AllowBreakOverlaps), ref _allowBreakOverlaps, value); }
    }

    /// <summary>
    /// Stored as a whole percent with no bounds check; the default set in AfterConstruction is 25.
    /// </summary>
    private int _maxSimultaneousBreakPercentage;
    [XafDisplayName("Max. postotak ljudi istovremeno na pauzi")]
    [ToolTip("Npr. 25% znači da od 4 radnika u smjeni, samo 1 može biti na pauzi istovremeno.")]
    public int MaxSimultaneousBreakPercentage
    {
        get { return _maxSimultaneousBreakPercentage; }
        set { SetPropertyValue(nameof(MaxSimultaneousBreakPercentage), ref _maxSimultaneousBreakPercentage, value); }
    }

    /// <summary>
    /// Hours as a double with a default of 1.0, so ninety minutes is entered as 1.5.
    /// </summary>
    private double _minHoursBeforeFirstBreak;
    [XafDisplayName("Min. sati rada prije prve pauze")]
    public double MinHoursBeforeFirstBreak
    {
        get { return _minHoursBeforeFirstBreak; }
        set { SetPropertyValue(nameof(MinHoursBeforeFirstBreak), ref _minHoursBeforeFirstBreak, value); }
    }

    /// <summary>
    /// Also hours as a double with a default of 1.0, so half an hour is 0.5.
    /// </summary>
    private double _maxHoursBeforeShiftEnd;
    [XafDisplayName("Min. sati slobodno prije kraja smjene")]
    public double MaxHoursBeforeShiftEnd
    {
        get { return _maxHoursBeforeShiftEnd; }
        set { SetPropertyValue(nameof(MaxHoursBeforeShiftEnd), ref _maxHoursBeforeShiftEnd, value); }
    }

    /// <summary>
    /// Aggregated makes each ShiftBreak part of this shift: breaks are created inside its detail
    /// view and deleted with it.
    /// </summary>
    [Association("ShiftDefinition-Breaks"), Aggregated]
    [XafDisplayName("Pauze")]
    public XPCollection<ShiftBreak> Breaks
    {
        get { return GetCollection<ShiftBreak>(nameof(Breaks)); }
    }

    /// <summary>
    /// This collection and ShiftGroup.ActiveShifts both name ShiftGroup-ActiveShifts, so XPO treats
    /// the pair as many-to-many and keeps the links in an intermediate table.
    /// </summary>
    [Association("ShiftGroup-ActiveShifts")]
    public XPCollection<ShiftGroup> ShiftGroups 
    {
        get { return GetCollection<ShiftGroup>(nameof(ShiftGroups)); }
    }
}
