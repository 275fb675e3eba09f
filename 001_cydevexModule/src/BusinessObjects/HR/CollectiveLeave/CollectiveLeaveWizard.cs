/*
 * Two non-persistent view objects for the collective leave wizard: the wizard holds the period,
 * scope and department, plus a list of employee rows. Each object gets a new Guid key when it is
 * created. The wizard's four editable fields go through SetField, which raises PropertyChanged
 * only when the value really changes. In a row, only IsIncluded raises PropertyChanged. Employee,
 * HasOverlap and OverlapDetails are plain properties whose changes raise no event.
 */
using System;
using System.ComponentModel;
using System.Runtime.CompilerServices;
using DevExpress.ExpressApp.Data;
using DevExpress.ExpressApp.DC;
using DevExpress.Persistent.Base;
using cydevex.Module.Code.HR;

namespace cydevex.Module.BusinessObjects.HR.CollectiveLeave;

/// <summary>
/// Non-persistent form of the collective leave wizard: the period, the scope and the employee rows
/// the controller fills.
/// </summary>
[DomainComponent, XafDisplayName("Kolektivni godišnji odmor")]
public class CollectiveLeaveWizard : INotifyPropertyChanged
{
    private DateTime _startDate;
    private DateTime _endDate;
    private CollectiveLeaveScope _scope;
    private Department _department;

    /// <summary>
    /// A new Guid is generated for each instance, so two wizards created in a row never share a
    /// key.
    /// </summary>
    [Key, Browsable(false)]
    public Guid Id { get; set; } = Guid.NewGuid();

    [XafDisplayName("Od datuma"), ImmediatePostData]
    public DateTime StartDate { get => _startDate; set => SetField(ref _startDate, value); }

    [XafDisplayName("Do datuma"), ImmediatePostData]
    public DateTime EndDate { get => _endDate; set => SetField(ref _endDate, value); }

    [XafDisplayName("Opseg"), ImmediatePostData]
    public CollectiveLeaveScope Scope { get => _scope; set => SetField(ref _scope, value); }

    [XafDisplayName("Odjel"), ImmediatePostData]
    public Department Department { get => _department; set => SetField(ref _department, value); }

    /// <summary>
    /// The property is get-only, so the list instance is never replaced: rows are added to and
    /// removed from this same BindingList, which raises its own ListChanged.
    /// </summary>
    [XafDisplayName("Zaposlenici")]
    public BindingList<CollectiveLeaveEmployeeItem> Employees { get; } = new();

    public event PropertyChangedEventHandler PropertyChanged;

    /// <summary>
    /// CallerMemberName fills propertyName from the calling setter, so assigning StartDate raises
    /// "StartDate" with no string passed by hand.
    /// </summary>
    private void SetField<T>(ref T field, T value, [CallerMemberName] string propertyName = null)
    {
        // The static Equals compares boxed values and copes with null, so setting Department from
        // null to null, or StartDate to the same date, raises nothing.
        if (Equals(field, value)) return;
        field = value;
        PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
    }
}

/// <summary>
/// One employee row of the wizard: whether a request is made and the requests already overlapping
/// the period.
/// </summary>
[DomainComponent, XafDisplayName("Zaposlenik")]
public class CollectiveLeaveEmployeeItem : INotifyPropertyChanged
{
    private bool _isIncluded;

    [Key, Browsable(false)]
    public Guid Id { get; set; } = Guid.NewGuid();

    [XafDisplayName("Zaposlenik")]
    public Employee Employee { get; set; }

    [XafDisplayName("Uključen")]
    public bool IsIncluded
    {
        get => _isIncluded;
        set
        {
            // Re-setting the same value returns early, so a row toggled to its current state
            // raises no PropertyChanged.
            if (_isIncluded == value) return;
            _isIncluded = value;
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(nameof(IsIncluded)));
        }
    }

    /// <summary>
    /// Unlike IsIncluded, changing this or OverlapDetails raises no PropertyChanged, so a bound
    /// view is not told about the change.
    /// </summary>
    [XafDisplayName("Preklapanje")]
    public bool HasOverlap { get; set; }

    [XafDisplayName("Detalji preklapanja")]
    public string OverlapDetails { get; set; }

    public event PropertyChangedEventHandler PropertyChanged;
}
