/*
 * Holds one break inside a shift definition: its place in the order, a description and a length in
 * minutes. Each break belongs to a ShiftDefinition through the ShiftDefinition-Breaks association.
 * That class marks the association as aggregated, so breaks are edited and deleted together with
 * their shift.
 */
using DevExpress.ExpressApp.DC;
using DevExpress.Xpo;
using System.ComponentModel;

namespace cydevex.Module.BusinessObjects.HR.Shifts;

[XafDisplayName("Pauza unutar smjene")]
[Persistent("HR_ShiftBreak")]
public class ShiftBreak : cydevex.Module.Code.Common.cydevexBaseObject
{
    public ShiftBreak(Session session)
        : base(session)
    {
    }

    private ShiftDefinition _shiftDefinition;
    [Association("ShiftDefinition-Breaks")]
    public ShiftDefinition ShiftDefinition
    {
        get
        {
            return _shiftDefinition;
        }
        set
        {
            SetPropertyValue<ShiftDefinition>(nameof(ShiftDefinition), ref _shiftDefinition, value);
        }
    }

    /// <summary>
    /// SortOrder is only stored; nothing here sorts by it or keeps its values unique.
    /// </summary>
    private int _sortOrder;
    [XafDisplayName("Redoslijed")]
    public int SortOrder
    {
        get { return _sortOrder; }
        set { SetPropertyValue(nameof(SortOrder), ref _sortOrder, value); }
    }

    private string _description;
    [XafDisplayName("Opis pauze")]
    public string Description
    {
        get { return _description; }
        set { SetPropertyValue(nameof(Description), ref _description, value); }
    }

    /// <summary>
    /// Whole minutes with no range check here; a half-hour break is stored as 30.
    /// </summary>
    private int _durationMinutes;
    [XafDisplayName("Trajanje (minute)")]
    public int DurationMinutes
    {
        get { return _durationMinutes; }
        set { SetPropertyValue(nameof(DurationMinutes), ref _durationMinutes, value); }
    }
}
