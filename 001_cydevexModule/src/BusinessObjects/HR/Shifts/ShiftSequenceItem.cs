using DevExpress.ExpressApp.DC;
using DevExpress.Xpo;

namespace cydevex.Module.BusinessObjects.HR.Shifts;

/// <summary>
/// One day of a group's rotation pattern: the day number in the cycle and the shift worked on it
/// (none for a day off). Aggregated into ShiftGroup.SequenceItems.
/// </summary>
[XafDisplayName("Dan uzorka rotacije")]
[Persistent("HR_ShiftSequenceItem")]
public class ShiftSequenceItem : cydevex.Module.Code.Common.cydevexBaseObject
{
    public ShiftSequenceItem(Session session)
        : base(session)
    {
    }

    private ShiftGroup _shiftGroup;
    [Association("ShiftGroup-SequenceItems")]
    public ShiftGroup ShiftGroup
    {
        get { return _shiftGroup; }
        set { SetPropertyValue(nameof(ShiftGroup), ref _shiftGroup, value); }
    }

    private int _dayNumber;
    [XafDisplayName("Dan u ciklusu")]
    public int DayNumber
    {
        get { return _dayNumber; }
        set { SetPropertyValue(nameof(DayNumber), ref _dayNumber, value); }
    }

    private ShiftDefinition _shiftDefinition;
    [XafDisplayName("Smjena")]
    public ShiftDefinition ShiftDefinition
    {
        get { return _shiftDefinition; }
        set { SetPropertyValue(nameof(ShiftDefinition), ref _shiftDefinition, value); }
    }
}
