// Stand-in for the vendor framework (DevExpress XPO): the base classes of persistent business objects.
using System.ComponentModel;
using System.Runtime.CompilerServices;
using DevExpress.Data.Filtering;
using DevExpress.Data.Filtering.Helpers;
using DevExpress.Xpo.Metadata;

namespace DevExpress.Xpo;

public interface IXPSimpleObject {
    Session Session { get; }
    XPClassInfo ClassInfo { get; }
}

public interface IXPObject : IXPSimpleObject {
    void OnLoading();
    void OnLoaded();
    void OnSaving();
    void OnSaved();
    void OnDeleting();
    void OnDeleted();
}

public enum ObjectChangeReason { PropertyChanged, Reset, BeginEdit, EndEdit, CancelEdit, Delete, Undelete }

public class ObjectChangeEventArgs : EventArgs {
    public ObjectChangeEventArgs(Session session, object theObject, ObjectChangeReason reason, string propertyName, object oldValue, object newValue) {
        Session = session; Object = theObject; Reason = reason; PropertyName = propertyName; OldValue = oldValue; NewValue = newValue;
    }
    public ObjectChangeEventArgs(object theObject, string propertyName, object oldValue, object newValue)
        : this(null, theObject, ObjectChangeReason.PropertyChanged, propertyName, oldValue, newValue) { }
    public Session Session { get; }
    public object Object { get; }
    public ObjectChangeReason Reason { get; }
    public string PropertyName { get; }
    public object OldValue { get; }
    public object NewValue { get; }
}

public delegate void ObjectChangeEventHandler(object sender, ObjectChangeEventArgs e);

/// <summary>
/// Holds the object's session, its loading/saving/deleted state, the values of properties kept without a field
/// (GetPropertyValue, delayed properties), the service fields (OptimisticLockField, GCRecord) and the cached
/// association collections. Changes go through SetPropertyValue, which raises OnChanged unless the object is loading.
/// </summary>
[NonPersistent]
public abstract class PersistentBase : IXPObject, INotifyPropertyChanged {
    readonly Dictionary<string, object> values = new();
    readonly Dictionary<string, XPBaseCollection> collections = new();
    int? optimisticLockField;
    int? gcRecord;
    bool isLoading;

    protected PersistentBase(Session session) {
        Session = session ?? throw new ArgumentNullException(nameof(session));
        isLoading = session.IsObjectsLoading;
        session.Register(this);
        if (!isLoading) AfterConstruction();
    }

    public Session Session { get; }

    public XPClassInfo ClassInfo => Session.Dictionary.GetClassInfo(GetType());

    public bool IsLoading => isLoading;

    public bool IsDeleted { get; private set; }

    public PersistentBase This => this;

    protected bool IsSaving { get; private set; }

    public event ObjectChangeEventHandler Changed;
    public event PropertyChangedEventHandler PropertyChanged;

    /// <summary>Called once for a new object (not for one loaded from the store), before the derived constructor body runs.</summary>
    public virtual void AfterConstruction() { }

    protected virtual void OnLoading() { }
    protected virtual void OnLoaded() { }
    protected virtual void OnSaving() { }
    protected virtual void OnSaved() { }
    protected virtual void OnDeleting() { }
    protected virtual void OnDeleted() { }

    void IXPObject.OnLoading() => OnLoading();
    void IXPObject.OnLoaded() => OnLoaded();
    void IXPObject.OnSaving() => OnSaving();
    void IXPObject.OnSaved() => OnSaved();
    void IXPObject.OnDeleting() => OnDeleting();
    void IXPObject.OnDeleted() => OnDeleted();

    /// <summary>Raises Changed and PropertyChanged, tells the session (modified tracking, ObjectChanged) and keeps associations in step.</summary>
    protected virtual void OnChanged(string propertyName, object oldValue, object newValue) {
        if (IsLoading) return;
        var member = ClassInfo.FindMember(propertyName);
        if (member is { IsAssociation: true, IsCollection: false } && !ReferenceEquals(oldValue, newValue))
            Session.UpdateAssociation(this, member, oldValue, newValue);
        var args = new ObjectChangeEventArgs(Session, this, ObjectChangeReason.PropertyChanged, propertyName, oldValue, newValue);
        Session.OnObjectChanged(this, args);
        Changed?.Invoke(this, args);
        PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
    }

    protected void OnChanged(string propertyName) => OnChanged(propertyName, null, null);

    protected bool SetPropertyValue<T>(string propertyName, ref T propertyValueHolder, T newValue) {
        if (EqualityComparer<T>.Default.Equals(propertyValueHolder, newValue)) return false;
        var oldValue = propertyValueHolder;
        propertyValueHolder = newValue;
        if (!IsLoading) OnChanged(propertyName, oldValue, newValue);
        return true;
    }

    protected bool SetPropertyValue<T>(string propertyName, T newValue) {
        values.TryGetValue(propertyName, out var old);
        var oldValue = old is T t ? t : default;
        values[propertyName] = newValue;
        if (EqualityComparer<T>.Default.Equals(oldValue, newValue)) return false;
        if (!IsLoading) OnChanged(propertyName, oldValue, newValue);
        return true;
    }

    protected bool SetPropertyValue(string propertyName, object newValue) => SetPropertyValue<object>(propertyName, newValue);

    protected T GetPropertyValue<T>([CallerMemberName] string propertyName = null) =>
        values.TryGetValue(propertyName, out var v) && v is T t ? t : default;

    protected object GetPropertyValue([CallerMemberName] string propertyName = null) =>
        values.TryGetValue(propertyName, out var v) ? v : null;

    /// <summary>A delayed member's value: read from the store when first asked for (a store may leave it out when the object is loaded).</summary>
    protected T GetDelayedPropertyValue<T>([CallerMemberName] string propertyName = null) {
        if (!values.ContainsKey(propertyName) && !isLoading && ClassInfo.FindMember(propertyName) is { IsDelayed: true } member)
            values[propertyName] = Session.LoadDelayedValue(this, member);
        return GetPropertyValue<T>(propertyName);
    }

    protected bool SetDelayedPropertyValue<T>(string propertyName, T newValue) {
        if (!isLoading) GetDelayedPropertyValue<T>(propertyName);   // the stored value first, so a change is told from none
        return SetPropertyValue(propertyName, newValue);
    }

    protected bool SetDelayedPropertyValue<T>(T newValue, [CallerMemberName] string propertyName = null) => SetDelayedPropertyValue(propertyName, newValue);

    internal bool IsDelayedValueLoaded(string propertyName) => values.ContainsKey(propertyName);

    internal void ForgetDelayedValues() {
        foreach (var m in ClassInfo.PersistentProperties) if (m.IsDelayed) values.Remove(m.Name);
    }

    protected XPCollection<T> GetCollection<T>([CallerMemberName] string propertyName = null) where T : class {
        if (collections.TryGetValue(propertyName, out var existing)) return (XPCollection<T>)existing;
        var member = ClassInfo.GetMember(propertyName);
        var collection = new XPCollection<T>(Session, this, member);
        collections[propertyName] = collection;
        return collection;
    }

    /// <summary>The collection of the member if it has been made already (for keeping the other end of an association in step).</summary>
    internal XPBaseCollection FindLoadedCollection(string propertyName) =>
        collections.TryGetValue(propertyName, out var c) ? c : null;

    internal void ResetCollections() {
        foreach (var c in collections.Values) c.Reset();
    }

    /// <summary>Evaluates the [PersistentAlias] expression of the member over this object.</summary>
    protected object EvaluateAlias([CallerMemberName] string memberName = null) {
        var member = ClassInfo.GetMember(memberName);
        if (!member.IsAliased) throw new InvalidOperationException($"{GetType().Name}.{memberName} has no [PersistentAlias].");
        return Evaluate(member.AliasCriteria);
    }

    public object Evaluate(CriteriaOperator expression) => CriteriaEvaluator.Evaluate(expression, this);

    public object Evaluate(string expression) => Evaluate(CriteriaOperator.Parse(expression));

    public object GetMemberValue(string propertyName) => ClassInfo.GetMember(propertyName).GetValue(this);

    public void SetMemberValue(string propertyName, object newValue) => ClassInfo.GetMember(propertyName).SetValue(this, newValue);

    public virtual void Save() => Session.Save(this);

    public virtual void Delete() => Session.Delete(this);

    public virtual void Reload() => Session.Reload(this);

    internal object GetServiceField(string name) => name == ServiceMember.OptimisticLockField ? optimisticLockField : gcRecord;

    internal void SetServiceField(string name, object value) {
        int? v = value is null ? null : Convert.ToInt32(value);
        if (name == ServiceMember.OptimisticLockField) optimisticLockField = v; else gcRecord = v;
    }

    internal void SetLoading(bool loading) => isLoading = loading;
    internal void SetSaving(bool saving) => IsSaving = saving;
    internal void SetDeleted(bool deleted) => IsDeleted = deleted;
}

/// <summary>A persistent object with optimistic locking.</summary>
[NonPersistent]
public abstract class XPBaseObject : PersistentBase {
    protected XPBaseObject(Session session) : base(session) { }
}

/// <summary>A persistent object with optimistic locking and deferred deletion (GCRecord); the key is declared by the class.</summary>
[NonPersistent]
public abstract class XPCustomObject : XPBaseObject {
    protected XPCustomObject(Session session) : base(session) { }
}
