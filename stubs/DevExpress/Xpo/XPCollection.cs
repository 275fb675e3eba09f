// Stand-in for the vendor framework (DevExpress XPO): collections of persistent objects, association collections kept in step with their other end.
using System.Collections;
using System.ComponentModel;
using DevExpress.Data.Filtering;
using DevExpress.Data.Filtering.Helpers;
using DevExpress.Xpo.Metadata;

namespace DevExpress.Xpo;

/// <summary>
/// A lazily loaded list. Three kinds: an association collection of an owner (one-to-many: the elements whose
/// reference member points at the owner; many-to-many: the linked elements), or a free collection of the objects
/// of a class that fit <see cref="Criteria"/>. <see cref="Filter"/> and <see cref="Sorting"/> apply over either.
/// Adding to or removing from an association collection changes the element's reference (or the link), and the
/// loaded collections of both ends follow.
/// </summary>
public abstract class XPBaseCollection : IList {
    readonly List<object> items = new();
    bool isLoaded;
    CriteriaOperator filter;
    SortingCollection sorting = new();

    private protected XPBaseCollection(Session session, XPClassInfo elementClass, PersistentBase owner, XPMemberInfo collectionMember, CriteriaOperator criteria) {
        Session = session ?? throw new ArgumentNullException(nameof(session));
        ObjectClassInfo = elementClass;
        Owner = owner;
        CollectionMember = collectionMember;
        Criteria = criteria;
    }

    public Session Session { get; }
    public XPClassInfo ObjectClassInfo { get; }
    public object Owner { get; }
    internal XPMemberInfo CollectionMember { get; }
    public CriteriaOperator Criteria { get; set; }
    public bool IsLoaded => isLoaded;
    public int TopReturnedObjects { get; set; }

    public CriteriaOperator Filter {
        get => filter;
        set { filter = value; Reset(); }
    }

    public SortingCollection Sorting {
        get => sorting;
        set { sorting = value ?? new(); Reset(); }
    }

    public event ListChangedEventHandler ListChanged;
    public event EventHandler CollectionChanged;

    XPMemberInfo ReferenceMember => CollectionMember is { IsManyToMany: false } ? CollectionMember.GetAssociatedMember() : null;

    internal void Reset() {
        if (!isLoaded) return;
        isLoaded = false;
        items.Clear();
        OnListChanged(new ListChangedEventArgs(ListChangedType.Reset, -1));
    }

    public void Reload() {
        Reset();
        Load();
    }

    public void Load() {
        if (isLoaded) return;
        IEnumerable<PersistentBase> loaded;
        var owner = (PersistentBase)Owner;
        if (CollectionMember is null)
            loaded = Session.GetObjectsCore(ObjectClassInfo, Criteria, null, 0, false);
        else if (CollectionMember.IsManyToMany)
            loaded = Session.LoadLinked(owner, CollectionMember);
        else {
            var reference = ReferenceMember ?? throw new InvalidOperationException($"{CollectionMember} has no reference member on the other end of its association.");
            loaded = Session.LoadByReference(ObjectClassInfo, reference, owner);
        }
        if (!ReferenceEquals(filter, null)) loaded = loaded.Where(o => CriteriaEvaluator.Fit(filter, o));
        loaded = Session.Sort(loaded, sorting);
        if (TopReturnedObjects > 0) loaded = loaded.Take(TopReturnedObjects);
        items.Clear();
        items.AddRange(loaded);
        isLoaded = true;
    }

    List<object> Items {
        get { Load(); return items; }
    }

    /// <summary>The other end changed (a reference was set, a link added): show the element without touching it again.</summary>
    internal void AddToList(object element) {
        if (!isLoaded) { Load(); OnListChanged(new ListChangedEventArgs(ListChangedType.Reset, -1)); return; }
        if (items.Contains(element) || (!ReferenceEquals(filter, null) && !CriteriaEvaluator.Fit(filter, element))) return;
        items.Add(element);
        OnListChanged(new ListChangedEventArgs(ListChangedType.ItemAdded, items.Count - 1));
    }

    internal void RemoveFromList(object element) {
        if (!isLoaded) return;
        int index = items.IndexOf(element);
        if (index < 0) return;
        items.RemoveAt(index);
        OnListChanged(new ListChangedEventArgs(ListChangedType.ItemDeleted, index));
    }

    protected virtual void OnListChanged(ListChangedEventArgs e) {
        ListChanged?.Invoke(this, e);
        CollectionChanged?.Invoke(this, e);
    }

    public int BaseAdd(object newObject) {
        if (newObject is null) throw new ArgumentNullException(nameof(newObject));
        var owner = (PersistentBase)Owner;
        if (CollectionMember is null) {
            if (!Items.Contains(newObject)) { items.Add(newObject); OnListChanged(new ListChangedEventArgs(ListChangedType.ItemAdded, items.Count - 1)); }
        } else if (CollectionMember.IsManyToMany) {
            if (Items.Contains(newObject)) return items.IndexOf(newObject);
            var element = (PersistentBase)newObject;
            Session.AddLink(owner, CollectionMember, element);
            AddToList(element);
            element.FindLoadedCollection(CollectionMember.GetAssociatedMember().Name)?.AddToList(owner);
        } else {
            var reference = ReferenceMember;
            if (ReferenceEquals(reference.GetValue(newObject), owner)) AddToList(newObject);
            else reference.SetValue(newObject, owner);
        }
        return Items.IndexOf(newObject);
    }

    public bool BaseRemove(object theObject) {
        if (!Items.Contains(theObject)) return false;
        var owner = (PersistentBase)Owner;
        if (CollectionMember is null) {
            RemoveFromList(theObject);
        } else if (CollectionMember.IsManyToMany) {
            var element = (PersistentBase)theObject;
            Session.RemoveLink(owner, CollectionMember, element);
            RemoveFromList(element);
            element.FindLoadedCollection(CollectionMember.GetAssociatedMember().Name)?.RemoveFromList(owner);
        } else {
            var reference = ReferenceMember;
            if (ReferenceEquals(reference.GetValue(theObject), owner)) reference.SetValue(theObject, null);
            RemoveFromList(theObject);
        }
        return true;
    }

    public int Count => Items.Count;
    public bool Contains(object value) => Items.Contains(value);
    public int IndexOf(object value) => Items.IndexOf(value);
    public IEnumerator GetEnumerator() => Items.ToList().GetEnumerator();
    public void CopyTo(Array array, int index) => ((ICollection)Items).CopyTo(array, index);

    public void Clear() {
        foreach (var o in Items.ToList()) BaseRemove(o);
    }

    int IList.Add(object value) => BaseAdd(value);
    void IList.Remove(object value) => BaseRemove(value);
    void IList.Insert(int index, object value) => BaseAdd(value);
    void IList.RemoveAt(int index) => BaseRemove(Items[index]);
    object IList.this[int index] { get => Items[index]; set => throw new NotSupportedException("Elements are added or removed, not replaced."); }
    bool IList.IsReadOnly => false;
    bool IList.IsFixedSize => false;
    object ICollection.SyncRoot => this;
    bool ICollection.IsSynchronized => false;

    internal object ItemAt(int index) => Items[index];
}

public class XPCollection<T> : XPBaseCollection, IList<T> where T : class {
    public XPCollection(Session session) : this(session, (CriteriaOperator)null) { }

    public XPCollection(Session session, CriteriaOperator criteria, params SortProperty[] sortProperties)
        : base(session, session.Dictionary.GetClassInfo(typeof(T)), null, null, criteria) {
        if (sortProperties is { Length: > 0 }) Sorting = new SortingCollection(sortProperties);
    }

    public XPCollection(Session session, object theOwner, XPMemberInfo refProperty)
        : base(session, session.Dictionary.GetClassInfo(typeof(T)), (PersistentBase)theOwner, refProperty, null) { }

    public T this[int index] {
        get => (T)ItemAt(index);
        set => throw new NotSupportedException("Elements are added or removed, not replaced.");
    }

    public void Add(T newObject) => BaseAdd(newObject);

    public void AddRange(IEnumerable<T> newObjects) {
        foreach (var o in newObjects.ToList()) BaseAdd(o);
    }

    public bool Remove(T theObject) => BaseRemove(theObject);

    public bool Contains(T item) => base.Contains(item);
    public int IndexOf(T item) => base.IndexOf(item);
    public void CopyTo(T[] array, int arrayIndex) => base.CopyTo(array, arrayIndex);
    public new IEnumerator<T> GetEnumerator() => base.GetEnumerator().Cast<T>().ToList().GetEnumerator();

    void IList<T>.Insert(int index, T item) => BaseAdd(item);
    void IList<T>.RemoveAt(int index) => BaseRemove(this[index]);
    bool ICollection<T>.IsReadOnly => false;
}

internal static class EnumeratorExtensions {
    public static IEnumerable<T> Cast<T>(this IEnumerator e) {
        while (e.MoveNext()) yield return (T)e.Current;
    }
}
