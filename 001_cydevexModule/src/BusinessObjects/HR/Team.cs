/*
 * Groups employees into a named team with a type, an optional leader and an active flag, mapped to
 * table HR_Team. Members come from the Team-Members association, and the leader lookup reads from
 * that same collection. Members and TeamType post their changes immediately. The detail view then
 * refreshes dependent editors, such as the leader list after members are added or removed.
 */
using cydevex.Module.Code.Common;
using cydevex.Module.Helpers;
using cydevex.Module.Code.HR;
using DevExpress.Xpo;
using System.ComponentModel;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Base.General;
using DevExpress.ExpressApp.DC;
using DevExpress.Persistent.Validation;

namespace cydevex.Module.BusinessObjects.HR;

[DefaultClassOptions]
[NavigationItem("Ljudski resursi")]
[XafDisplayName("Tim / Radna grupa")]
[ImageName("BO_Department")]
[DefaultProperty(nameof(Name))]
[Persistent("HR_Team")]
public class Team : cydevexBaseObject
{
    public Team(Session session) : base(session) { }

    /// <summary>
    /// Name is required only when saving and holds up to 150 characters.
    /// </summary>
    private string _name;
    [XafDisplayName("Naziv tima")]
    [RuleRequiredField(DefaultContexts.Save)]
    [Size(150)]
    public string Name
    {
        get { return _name; }
        set { SetPropertyValue(nameof(Name), ref _name, value); }
    }

    // OVO JE KLIJUČNO: Omogućava organizaciju više timova pod istom krovnom grupom
    private TeamType _teamType;
    [XafDisplayName("Vrsta tima / Modul")]
    [ImmediatePostData]
    public TeamType TeamType
    {
        get { return _teamType; }
        set { SetPropertyValue(nameof(TeamType), ref _teamType, value); }
    }

    /// <summary>
    /// DataSourceProperty limits the lookup editor to current Members; a value set from code is not
    /// filtered by it.
    /// </summary>
    private Employee _leader;
    [XafDisplayName("Voditelj tima")]
    // Ograničavamo odabir samo na zaposlenike koji su već članovi tima
    [DataSourceProperty(nameof(Members))]
    [ImmediatePostData]
    public Employee Leader
    {
        get { return _leader; }
        set { SetPropertyValue(nameof(Leader), ref _leader, value); }
    }

    /// <summary>
    /// The field initializer makes every new team active; for a loaded team the stored value
    /// replaces it.
    /// </summary>
    private bool _isActive = true;
    [XafDisplayName("Aktivno")]
    public bool IsActive
    {
        get { return _isActive; }
        set { SetPropertyValue(nameof(IsActive), ref _isActive, value); }
    }

    // Relacija prema članovima (Jedan-prema-Mnogo: Jedan tim ima više Employee objekata)
    [Association("Team-Members")]
    [XafDisplayName("Članovi tima")]
    [ImmediatePostData]
    public XPCollection<Employee> Members => GetCollection<Employee>(nameof(Members));
}
