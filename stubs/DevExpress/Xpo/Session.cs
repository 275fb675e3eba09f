// Stand-in for the vendor framework (DevExpress XPO): Session and UnitOfWork over the store of a data layer.
using System.Collections;
using System.Globalization;
using DevExpress.Data.Filtering;
using DevExpress.Data.Filtering.Helpers;
using DevExpress.Xpo.Metadata;

namespace DevExpress.Xpo;

public enum PersistentCriteriaEvaluationBehavior {
    /// <summary>Objects as stored: objects not committed yet are left out.</summary>
    BeforeTransaction,
    /// <summary>Objects with the session's uncommitted changes: new objects are included.</summary>
    InTransaction
}

public enum SortingDirection { Ascending, Descending }

public sealed class SortProperty {
    public SortProperty() { }
    public SortProperty(string propertyName, SortingDirection direction) : this(CriteriaOperator.Parse(propertyName), direction) { }
    public SortProperty(CriteriaOperator property, SortingDirection direction) { Property = property; Direction = direction; }
    public CriteriaOperator Property { get; set; }
    public SortingDirection Direction { get; set; }
}

public sealed class SortingCollection : List<SortProperty> {
    public SortingCollection() { }
    public SortingCollection(params SortProperty[] sortProperties) : base(sortProperties) { }
}

public interface IObjectLayer { }

/// <summary>The object layer of a session that works straight on a data layer.</summary>
public sealed class SimpleObjectLayer : IObjectLayer {
    public SimpleObjectLayer(IDataLayer dataLayer) { DataLayer = dataLayer; }
    public IDataLayer DataLayer { get; }
}

/// <summary>
/// Keeps one instance per stored object (identity map keyed by the class that declares the key and the key value),
/// the new, changed and deleted objects and the many-to-many link changes, and writes them to the store on commit
/// calling the objects' OnSaving/OnSaved hooks. A plain Session writes at once on Save/Delete unless a transaction
/// was begun; a UnitOfWork always collects until CommitChanges.
/// </summary>
public class Session : IDisposable {
    static Session() {
        CriteriaEvaluator.CurrentUserId ??= () => ExpressApp.SecuritySystem.CurrentUserId;
        CriteriaEvaluator.IsNewObject = o => o is PersistentBase p && p.Session.IsNewObject(p);
        var previous = CriteriaEvaluator.MemberResolver;
        CriteriaEvaluator.MemberResolver = (target, name) => {
            switch (target) {
                case PersistentBase p when p.ClassInfo.FindMember(name) is { } m:
                    // A [PersistentAlias] member stands for its expression, as the database evaluates it.
                    return (true, m.IsAliased ? CriteriaEvaluator.Evaluate(m.AliasCriteria, p) : m.GetValue(p));
                case StoredView view:
                    return (true, view.GetMemberValue(name));
            }
            return previous?.Invoke(target, name) ?? (false, null);
        };
    }

    readonly Dictionary<(Type, object), PersistentBase> identityMap = new();
    readonly HashSet<PersistentBase> newObjects = new();
    readonly List<PersistentBase> toSave = new();
    readonly HashSet<PersistentBase> toSaveSet = new();
    readonly List<PersistentBase> toDelete = new();
    readonly Dictionary<PersistentBase, int?> readLocks = new();
    readonly HashSet<LinkRecord> linksAdded = new();
    readonly HashSet<LinkRecord> linksRemoved = new();
    readonly IDisposable[] disposeOnDisconnect;
    int loadingDepth;
    bool explicitTransaction;

    public Session() : this(XpoDefault.DataLayer) { }

    public Session(IDataLayer layer, params IDisposable[] disposeOnDisconnect) {
        DataLayer = layer ?? throw new ArgumentNullException(nameof(layer));
        ObjectLayer = new SimpleObjectLayer(layer);
        this.disposeOnDisconnect = disposeOnDisconnect ?? [];
    }

    public IDataLayer DataLayer { get; }
    public IObjectLayer ObjectLayer { get; }
    public XPDictionary Dictionary => DataLayer.Dictionary;
    internal IObjectStore Store => ((SimpleDataLayer)DataLayer).Store;
    public bool IsObjectsLoading => loadingDepth > 0;
    public bool IsObjectsSaving { get; private set; }
    public bool IsConnected => !IsDisposed;
    public bool IsDisposed { get; private set; }

    /// <summary>True while changes are collected instead of written at once.</summary>
    public virtual bool InTransaction => explicitTransaction;

    public event ObjectChangeEventHandler ObjectChanged;
    public event ObjectChangeEventHandler ObjectSaving;
    public event ObjectChangeEventHandler ObjectSaved;
    public event ObjectChangeEventHandler ObjectDeleting;
    public event ObjectChangeEventHandler ObjectDeleted;
    public event EventHandler BeforeCommitTransaction;
    public event EventHandler AfterCommitTransaction;
    public event EventHandler AfterRollbackTransaction;

    public XPClassInfo GetClassInfo(object theObject) => Dictionary.GetClassInfo(theObject);
    public XPClassInfo GetClassInfo(Type classType) => Dictionary.GetClassInfo(classType);
    public XPClassInfo GetClassInfo<T>() => Dictionary.GetClassInfo(typeof(T));

    // ---- identity map and loading ----

    static Type KeyOwner(XPClassInfo ci) => ci.KeyProperty?.Owner.ClassType ?? ci.ClassType;

    /// <summary>Called from the PersistentBase constructor: a new object is tracked as new; a loading one is put in the map by the loader.</summary>
    internal void Register(PersistentBase obj) {
        ThrowIfDisposed();
        if (IsObjectsLoading) return;
        newObjects.Add(obj);
        MarkToSave(obj);
    }

    internal void MapKey(PersistentBase obj) {
        var ci = GetClassInfo(obj);
        var key = ci.KeyProperty?.GetValue(obj);
        if (key != null) identityMap[(KeyOwner(ci), key)] = obj;
    }

    PersistentBase FindInMap(XPClassInfo ci, object key) {
        if (key is null) return null;
        key = CoerceKey(ci, key);
        if (identityMap.TryGetValue((KeyOwner(ci), key), out var o) && ci.ClassType.IsInstanceOfType(o)) return o;
        foreach (var n in newObjects)
            if (ci.ClassType.IsInstanceOfType(n) && Equals(ci.KeyProperty?.GetValue(n), key)) return n;
        return null;
    }

    static object CoerceKey(XPClassInfo ci, object key) {
        var keyType = ci.KeyProperty?.MemberType;
        return keyType is null || keyType.IsInstanceOfType(key) ? key : ConvertStored(key, keyType);
    }

    PersistentBase Materialize(ObjectRecord record) {
        var existing = FindInMap(record.ClassInfo, record.Key);
        if (existing != null) return existing;
        loadingDepth++;
        PersistentBase obj;
        try {
            obj = (PersistentBase)record.ClassInfo.CreateNewObject(this);
            ((IXPObject)obj).OnLoading();
            record.ClassInfo.KeyProperty.SetValue(obj, ConvertStored(record.Key, record.ClassInfo.KeyProperty.MemberType));
            identityMap[(KeyOwner(record.ClassInfo), CoerceKey(record.ClassInfo, record.Key))] = obj;
            ApplyRecord(obj, record);
        } finally {
            loadingDepth--;
        }
        obj.SetLoading(false);
        ((IXPObject)obj).OnLoaded();
        return obj;
    }

    void ApplyRecord(PersistentBase obj, ObjectRecord record) {
        foreach (var m in record.ClassInfo.PersistentProperties) {
            if (m.IsKey || (m.IsReadOnly && !m.IsService) || !record.Values.TryGetValue(m.Name, out var stored)) continue;
            m.SetValue(obj, FromStorage(m, stored));
        }
        readLocks[obj] = obj.GetServiceField(ServiceMember.OptimisticLockField) as int?;
    }

    internal object FromStorage(XPMemberInfo m, object stored) {
        if (m.Converter is { } converter) return converter.ConvertFromStorageType(stored);
        if (m.ReferenceType is { } refType) return stored is null ? null : GetObjectByKey(refType, stored);
        return ConvertStored(stored, m.MemberType);
    }

    internal static object ConvertStored(object value, Type type) {
        if (value is null || value is DBNull) return type.IsValueType && Nullable.GetUnderlyingType(type) is null ? Activator.CreateInstance(type) : null;
        var target = Nullable.GetUnderlyingType(type) ?? type;
        if (target.IsInstanceOfType(value)) return value;
        if (target.IsEnum) return value is string s ? Enum.Parse(target, s) : Enum.ToObject(target, Convert.ToInt64(value, CultureInfo.InvariantCulture));
        if (target == typeof(Guid)) return value is byte[] b ? new Guid(b) : Guid.Parse(value.ToString());
        if (target == typeof(TimeSpan)) return value is string ts ? TimeSpan.Parse(ts, CultureInfo.InvariantCulture) : TimeSpan.FromTicks(Convert.ToInt64(value, CultureInfo.InvariantCulture));
        if (value is IConvertible) return Convert.ChangeType(value, target, CultureInfo.InvariantCulture);
        return value;
    }

    /// <summary>The stored objects of the class (loaded into the session) with the record each was read from, less those deleted in the session.</summary>
    List<(PersistentBase obj, ObjectRecord record)> LoadStored(XPClassInfo ci) {
        ThrowIfDisposed();
        var result = new List<(PersistentBase, ObjectRecord)>();
        var seen = new HashSet<PersistentBase>();
        foreach (var record in Store.Select(ci)) {
            var o = Materialize(record);
            if (!o.IsDeleted && seen.Add(o)) result.Add((o, record));
        }
        return result;
    }

    /// <summary>
    /// The elements of a one-to-many collection: the stored objects whose reference column holds the owner's key,
    /// and the objects of this session whose reference points at the owner now (changes not committed included).
    /// </summary>
    internal List<PersistentBase> LoadByReference(XPClassInfo ci, XPMemberInfo referenceMember, PersistentBase owner) {
        ThrowIfDisposed();
        var result = new List<PersistentBase>();
        var seen = new HashSet<PersistentBase>();
        bool Points(PersistentBase o) => !o.IsDeleted && ReferenceEquals(referenceMember.GetValue(o), owner);
        if (!IsNewObject(owner))
            foreach (var record in Store.SelectByReference(ci, referenceMember, GetKeyValue(owner))) {
                var o = Materialize(record);
                if (Points(o) && seen.Add(o)) result.Add(o);
            }
        foreach (var o in identityMap.Values.Concat(newObjects).ToList())
            if (ci.ClassType.IsInstanceOfType(o) && !seen.Contains(o) && Points(o) && seen.Add(o)) result.Add(o);
        return result;
    }

    /// <summary>The stored value of a delayed member, read when the member is first asked for.</summary>
    internal object LoadDelayedValue(PersistentBase obj, XPMemberInfo member) {
        if (IsNewObject(obj)) return null;
        return FromStorage(member, Store.SelectDelayed(obj.ClassInfo, GetKeyValue(obj), member));
    }

    /// <summary>All objects of the class the session knows (stored ones are loaded), less deleted ones; new ones only in transaction.</summary>
    internal List<PersistentBase> LoadAll(XPClassInfo ci, bool inTransaction) {
        ThrowIfDisposed();
        var result = new List<PersistentBase>();
        var seen = new HashSet<PersistentBase>();
        foreach (var record in Store.Select(ci)) {
            var o = Materialize(record);
            if (!o.IsDeleted && seen.Add(o)) result.Add(o);
        }
        if (inTransaction)
            foreach (var n in newObjects)
                if (ci.ClassType.IsInstanceOfType(n) && !n.IsDeleted && seen.Add(n)) result.Add(n);
        return result;
    }

    // ---- queries ----

    public object GetObjectByKey(XPClassInfo classInfo, object id) {
        if (id is null) return null;
        var found = FindInMap(classInfo, id);
        if (found != null) return found.IsDeleted ? null : found;
        var record = Store.SelectByKey(classInfo, CoerceKey(classInfo, id));
        return record is null ? null : Materialize(record);
    }

    public object GetObjectByKey(Type classType, object id) => GetObjectByKey(GetClassInfo(classType), id);

    public T GetObjectByKey<T>(object id) => (T)GetObjectByKey(typeof(T), id);

    public object GetKeyValue(object theObject) => theObject is null ? null : GetClassInfo(theObject).KeyProperty?.GetValue(theObject);

    /// <summary>
    /// The selectDeleted and force arguments are ignored in this stub. In XPO, selectDeleted set to
    /// true also returns objects marked deleted through deferred deletion (GCRecord), and force set
    /// to true reads objects already in the session again from the store. Here objects deleted in
    /// the session are always left out, because LoadStored skips IsDeleted objects. Objects already
    /// loaded are returned as they are, because Materialize hands back the identity-map instance
    /// without applying the record.
    /// </summary>
    public ICollection GetObjects(XPClassInfo classInfo, CriteriaOperator criteria, SortingCollection sorting, int topSelectedRecords, bool selectDeleted, bool force) =>
        GetObjectsCore(classInfo, criteria, sorting, topSelectedRecords, inTransaction: false);

    public ICollection GetObjects(XPClassInfo classInfo, CriteriaOperator criteria) => GetObjectsCore(classInfo, criteria, null, 0, false);

    /// <summary>
    /// The objects of the class that fit the criteria. In transaction the criteria sees the session's objects as they are
    /// now (new ones included); otherwise it sees each stored object as its row holds it ("as stored", as the database
    /// would answer), though the objects returned are the session's.
    /// </summary>
    internal List<PersistentBase> GetObjectsCore(XPClassInfo classInfo, CriteriaOperator criteria, SortingCollection sorting, int top, bool inTransaction) {
        IEnumerable<PersistentBase> items = inTransaction
            ? LoadAll(classInfo, true).Where(o => CriteriaEvaluator.Fit(criteria, o))
            : LoadStored(classInfo).Where(p => ReferenceEquals(criteria, null) || CriteriaEvaluator.Fit(criteria, new StoredView(this, p.obj, p.record))).Select(p => p.obj);
        items = Sort(items, sorting);
        if (top > 0) items = items.Take(top);
        return items.ToList();
    }

    internal static IEnumerable<T> Sort<T>(IEnumerable<T> items, SortingCollection sorting) {
        if (sorting is null || sorting.Count == 0) return items;
        IOrderedEnumerable<T> ordered = null;
        foreach (var s in sorting) {
            Func<T, object> key = o => CriteriaEvaluator.Evaluate(s.Property, o);
            var cmp = Comparer<object>.Create(CompareValues);
            ordered = ordered is null
                ? (s.Direction == SortingDirection.Ascending ? items.OrderBy(key, cmp) : items.OrderByDescending(key, cmp))
                : (s.Direction == SortingDirection.Ascending ? ordered.ThenBy(key, cmp) : ordered.ThenByDescending(key, cmp));
        }
        return ordered;
    }

    static int CompareValues(object a, object b) {
        if (a is null) return b is null ? 0 : -1;
        if (b is null) return 1;
        if (a is string sa && b is string sb) return string.Compare(sa, sb, StringComparison.CurrentCulture);
        if (a is IComparable ca && a.GetType() == b.GetType()) return ca.CompareTo(b);
        if (a is IConvertible && b is IConvertible) {
            try { return Convert.ToDecimal(a, CultureInfo.InvariantCulture).CompareTo(Convert.ToDecimal(b, CultureInfo.InvariantCulture)); } catch (FormatException) { } catch (InvalidCastException) { }
        }
        return string.CompareOrdinal(a.ToString(), b.ToString());
    }

    /// <summary>
    /// selectDeleted is ignored in this stub, unlike XPO, where true lets objects marked deleted
    /// through GCRecord be found. Here objects deleted in the session are never returned, because
    /// GetObjectsCore goes through LoadStored, which skips them.
    /// </summary>
    public object FindObject(XPClassInfo classInfo, CriteriaOperator criteria, bool selectDeleted = false) =>
        GetObjectsCore(classInfo, criteria, null, 1, false).FirstOrDefault();

    public object FindObject(PersistentCriteriaEvaluationBehavior behavior, XPClassInfo classInfo, CriteriaOperator criteria) =>
        GetObjectsCore(classInfo, criteria, null, 1, behavior == PersistentCriteriaEvaluationBehavior.InTransaction).FirstOrDefault();

    public object FindObject(Type classType, CriteriaOperator criteria) => FindObject(GetClassInfo(classType), criteria);

    public T FindObject<T>(CriteriaOperator criteria) => (T)FindObject(typeof(T), criteria);

    public T FindObject<T>(PersistentCriteriaEvaluationBehavior behavior, CriteriaOperator criteria) =>
        (T)FindObject(behavior, GetClassInfo(typeof(T)), criteria);

    public XPQuery<T> Query<T>() => new(this);

    /// <summary>Evaluates an expression (an aggregate such as Count() or Sum([X])) over the objects of the class that fit the criteria.</summary>
    public object Evaluate(XPClassInfo classInfo, CriteriaOperator expression, CriteriaOperator criteria) =>
        CriteriaEvaluator.Evaluate(expression, GetObjectsCore(classInfo, criteria, null, 0, false));

    public object Evaluate(Type objectType, CriteriaOperator expression, CriteriaOperator criteria) => Evaluate(GetClassInfo(objectType), expression, criteria);

    public object Evaluate<T>(CriteriaOperator expression, CriteriaOperator criteria) => Evaluate(typeof(T), expression, criteria);

    // ---- state ----

    public bool IsNewObject(object theObject) => theObject is PersistentBase p && newObjects.Contains(p);

    public bool IsObjectToSave(object theObject) => theObject is PersistentBase p && toSaveSet.Contains(p);

    public bool IsObjectToDelete(object theObject) => theObject is PersistentBase p && toDelete.Contains(p);

    public bool IsObjectMarkedDeleted(object theObject) => theObject is PersistentBase { IsDeleted: true };

    public ICollection GetObjectsToSave() => toSave.Where(o => !o.IsDeleted).ToList();

    public ICollection GetObjectsToDelete() => toDelete.ToList();

    internal bool HasChanges => toSave.Count > 0 || toDelete.Count > 0 || linksAdded.Count > 0 || linksRemoved.Count > 0;

    void MarkToSave(PersistentBase obj) {
        if (toSaveSet.Add(obj)) toSave.Add(obj);
    }

    internal void OnObjectChanged(PersistentBase obj, ObjectChangeEventArgs e) {
        if (InTransaction || IsObjectsSaving) MarkToSave(obj);
        if (!IsObjectsLoading && obj.ClassInfo.KeyProperty?.Name == e.PropertyName) MapKey(obj);
        ObjectChanged?.Invoke(this, e);
    }

    // ---- associations ----

    /// <summary>A reference member of an association changed: the loaded collections at both owners follow.</summary>
    internal void UpdateAssociation(PersistentBase obj, XPMemberInfo referenceMember, object oldOwner, object newOwner) {
        var collectionMember = referenceMember.GetAssociatedMember();
        if (collectionMember is not { IsCollection: true }) return;
        (oldOwner as PersistentBase)?.FindLoadedCollection(collectionMember.Name)?.RemoveFromList(obj);
        (newOwner as PersistentBase)?.FindLoadedCollection(collectionMember.Name)?.AddToList(obj);
    }

    internal void AddLink(PersistentBase owner, XPMemberInfo collectionMember, PersistentBase element) {
        var link = ToLinkRecord(owner, collectionMember, element);
        if (!linksRemoved.Remove(link)) linksAdded.Add(link);
        if (InTransaction) return;
        CommitChangesCore();
    }

    internal void RemoveLink(PersistentBase owner, XPMemberInfo collectionMember, PersistentBase element) {
        var link = ToLinkRecord(owner, collectionMember, element);
        if (!linksAdded.Remove(link)) linksRemoved.Add(link);
        if (InTransaction) return;
        CommitChangesCore();
    }

    LinkRecord ToLinkRecord(PersistentBase owner, XPMemberInfo collectionMember, PersistentBase element) {
        var table = LinkTable.For(collectionMember);
        object ownerKey = GetKeyValue(owner), elementKey = GetKeyValue(element);
        return collectionMember == table.First ? new LinkRecord(table, ownerKey, elementKey) : new LinkRecord(table, elementKey, ownerKey);
    }

    /// <summary>The elements of a many-to-many collection: the stored links with this session's link changes applied.</summary>
    internal List<PersistentBase> LoadLinked(PersistentBase owner, XPMemberInfo collectionMember) {
        var table = LinkTable.For(collectionMember);
        var ownerKey = GetKeyValue(owner);
        var elementClass = Dictionary.GetClassInfo(collectionMember.CollectionElementType);
        var keys = IsNewObject(owner) ? new List<object>() : Store.SelectLinkedKeys(table, collectionMember, ownerKey).ToList();
        bool ownerIsFirst = collectionMember == table.First;
        foreach (var l in linksRemoved.Where(l => l.Table.Equals(table) && Equals(ownerIsFirst ? l.FirstKey : l.SecondKey, ownerKey)))
            keys.RemoveAll(k => Equals(k, ownerIsFirst ? l.SecondKey : l.FirstKey));
        foreach (var l in linksAdded.Where(l => l.Table.Equals(table) && Equals(ownerIsFirst ? l.FirstKey : l.SecondKey, ownerKey)))
            keys.Add(ownerIsFirst ? l.SecondKey : l.FirstKey);
        return keys.Distinct().Select(k => (PersistentBase)GetObjectByKey(elementClass, k)).Where(o => o is { IsDeleted: false }).ToList();
    }

    // ---- saving and deleting ----

    public virtual void Save(object theObject) {
        if (theObject is not PersistentBase obj) return;
        MarkToSave(obj);
        if (!InTransaction) CommitChangesCore();
    }

    public void Save(ICollection objects) {
        foreach (var o in objects.Cast<object>().ToList()) if (o is PersistentBase p) MarkToSave(p);
        if (!InTransaction) CommitChangesCore();
    }

    /// <summary>Marks the object deleted: its aggregated parts go with it, references to it from loaded objects are cleared.</summary>
    public virtual void Delete(object theObject) {
        if (theObject is not PersistentBase obj || obj.IsDeleted) return;
        bool wasInTransaction = explicitTransaction;
        explicitTransaction = true;
        try {
            ((IXPObject)obj).OnDeleting();
            ObjectDeleting?.Invoke(this, new ObjectChangeEventArgs(this, obj, ObjectChangeReason.Delete, null, null, null));
            var ci = obj.ClassInfo;
            foreach (var m in ci.Members) {
                if (m.IsAssociationList) {
                    var items = ((IEnumerable)m.GetValue(obj)).Cast<PersistentBase>().ToList();
                    var other = m.GetAssociatedMember();
                    foreach (var item in items) {
                        if (m.IsAggregated) Delete(item);
                        else if (m.IsManyToMany) RemoveLink(obj, m, item);
                        else if (other is { IsCollection: false } && ReferenceEquals(other.GetValue(item), obj)) other.SetValue(item, null);
                    }
                } else if (m.IsAssociation && m.IsPersistent && m.GetValue(obj) is PersistentBase owner) {
                    var collectionMember = m.GetAssociatedMember();
                    if (collectionMember is { IsCollection: true }) owner.FindLoadedCollection(collectionMember.Name)?.RemoveFromList(obj);
                } else if (m.IsAggregated && m.IsPersistent && m.GetValue(obj) is PersistentBase part) {
                    Delete(part);
                }
            }
            obj.SetDeleted(true);
            if (!toDelete.Contains(obj)) toDelete.Add(obj);
            ((IXPObject)obj).OnDeleted();
            ObjectDeleted?.Invoke(this, new ObjectChangeEventArgs(this, obj, ObjectChangeReason.Delete, null, null, null));
        } finally {
            explicitTransaction = wasInTransaction;
        }
        if (!InTransaction) CommitChangesCore();
    }

    public void Delete(ICollection objects) {
        foreach (var o in objects.Cast<object>().ToList()) Delete(o);
    }

    public void BeginTransaction() => explicitTransaction = true;

    public void CommitTransaction() {
        CommitChangesCore();
        explicitTransaction = false;
    }

    public void RollbackTransaction() {
        DropChangesCore();
        explicitTransaction = false;
        AfterRollbackTransaction?.Invoke(this, EventArgs.Empty);
    }

    /// <summary>Runs OnSaving until no object is added, writes every change to the store at once, then runs OnSaved.</summary>
    protected void CommitChangesCore() {
        ThrowIfDisposed();
        if (!HasChanges) return;
        BeforeCommitTransaction?.Invoke(this, EventArgs.Empty);
        IsObjectsSaving = true;
        var hooked = new HashSet<PersistentBase>();
        try {
            while (true) {
                var pending = toSave.Concat(toDelete).Where(o => !hooked.Contains(o)).ToList();
                if (pending.Count == 0) break;
                foreach (var o in pending) {
                    hooked.Add(o);
                    o.SetSaving(true);
                    try { ((IXPObject)o).OnSaving(); } finally { o.SetSaving(false); }
                    ObjectSaving?.Invoke(this, new ObjectChangeEventArgs(this, o, ObjectChangeReason.PropertyChanged, null, null, null));
                }
            }

            var changes = new StoreChangeSet();
            var saved = toSave.Where(o => !o.IsDeleted && o.ClassInfo.IsPersistent).ToList();
            var newLocks = new Dictionary<PersistentBase, int?>();
            foreach (var o in saved) {
                var record = ToRecord(o);
                if (o.ClassInfo.OptimisticLocking) {
                    readLocks.TryGetValue(o, out var read);
                    int? next = newObjects.Contains(o) ? 0 : (read ?? -1) + 1;
                    record.Values[ServiceMember.OptimisticLockField] = next;
                    record.ExpectedLock = newObjects.Contains(o) ? null : read;
                    newLocks[o] = next;
                }
                (newObjects.Contains(o) ? changes.Inserted : changes.Updated).Add(record);
            }
            foreach (var o in toDelete.Where(o => !newObjects.Contains(o) && o.ClassInfo.IsPersistent)) {
                var record = ToRecord(o);
                readLocks.TryGetValue(o, out var read);
                record.ExpectedLock = read;
                changes.Deleted.Add(record);
            }
            changes.LinksAdded.AddRange(linksAdded);
            changes.LinksRemoved.AddRange(linksRemoved);
            if (!changes.IsEmpty) Store.Commit(changes);

            foreach (var kv in newLocks) { kv.Key.SetServiceField(ServiceMember.OptimisticLockField, kv.Value); readLocks[kv.Key] = kv.Value; }
            foreach (var o in saved) { newObjects.Remove(o); MapKey(o); }
            foreach (var o in toDelete) {
                newObjects.Remove(o);
                readLocks.Remove(o);
                var ci = o.ClassInfo;
                var key = ci.KeyProperty?.GetValue(o);
                if (key != null) identityMap.Remove((KeyOwner(ci), key));
            }
            toSave.Clear(); toSaveSet.Clear(); toDelete.Clear(); linksAdded.Clear(); linksRemoved.Clear();
            foreach (var o in saved) {
                ((IXPObject)o).OnSaved();
                ObjectSaved?.Invoke(this, new ObjectChangeEventArgs(this, o, ObjectChangeReason.PropertyChanged, null, null, null));
            }
        } finally {
            IsObjectsSaving = false;
        }
        AfterCommitTransaction?.Invoke(this, EventArgs.Empty);
    }

    ObjectRecord ToRecord(PersistentBase o) {
        var ci = o.ClassInfo;
        var values = new Dictionary<string, object>();
        bool isNew = newObjects.Contains(o);
        foreach (var m in ci.PersistentProperties) {
            if (m.IsDelayed && !isNew && !o.IsDelayedValueLoaded(m.Name)) continue;   // not read, so not changed: the stored value stays
            var v = m.GetValue(o);
            if (m.Converter is { } converter) v = converter.ConvertToStorageType(v);
            else if (m.ReferenceType != null) v = v is null ? null : GetKeyValue(v);
            else if (v is Enum e) v = Convert.ToInt32(e, CultureInfo.InvariantCulture);
            values[m.Name] = v;
        }
        var key = ci.KeyProperty?.GetValue(o) ?? throw new InvalidOperationException($"{ci.ClassName} has no key value to be stored with.");
        return new ObjectRecord(ci, key, values);
    }

    /// <summary>Forgets the uncommitted changes: new objects are dropped, changed and deleted ones are read again from the store.</summary>
    protected void DropChangesCore() {
        var changed = toSave.Concat(toDelete).Distinct().Where(o => !newObjects.Contains(o)).ToList();
        var dropped = newObjects.ToList();
        toSave.Clear(); toSaveSet.Clear(); toDelete.Clear(); linksAdded.Clear(); linksRemoved.Clear();
        newObjects.Clear();
        foreach (var n in dropped) n.SetDeleted(true);
        foreach (var o in changed) ReloadCore(o);
        foreach (var o in identityMap.Values) o.ResetCollections();
    }

    public void Reload(object theObject) => Reload(theObject, false);

    /// <summary>
    /// forceAggregatesReload is ignored in this stub. In XPO, true also reloads the object's
    /// aggregated objects. Here only the object itself is read again through ReloadCore, and
    /// nothing happens for an object that is still new.
    /// </summary>
    public void Reload(object theObject, bool forceAggregatesReload) {
        if (theObject is PersistentBase p) ReloadCore(p);
    }

    /// <summary>Reads every object of the identity map again from the store; objects no longer stored are forgotten.</summary>
    internal void ReloadLoadedObjects() {
        foreach (var kv in identityMap.ToList()) {
            var ci = kv.Value.ClassInfo;
            if (Store.SelectByKey(ci, kv.Key.Item2) is null) { kv.Value.SetDeleted(true); identityMap.Remove(kv.Key); }
            else ReloadCore(kv.Value);
        }
    }

    void ReloadCore(PersistentBase obj) {
        if (newObjects.Contains(obj)) return;
        var ci = obj.ClassInfo;
        var record = Store.SelectByKey(ci, ci.KeyProperty.GetValue(obj));
        if (record is null) return;
        loadingDepth++;
        obj.SetLoading(true);
        obj.ForgetDelayedValues();
        try { ApplyRecord(obj, record); obj.SetDeleted(false); }
        finally { obj.SetLoading(false); loadingDepth--; }
        obj.ResetCollections();
        toDelete.Remove(obj);
        if (toSaveSet.Remove(obj)) toSave.Remove(obj);
        ((IXPObject)obj).OnLoaded();
    }

    // ---- schema ----

    /// <summary>Makes the tables of the given classes (all classes of the dictionary when none are given) exist with all their columns.</summary>
    public void UpdateSchema(params Type[] types) {
        ThrowIfDisposed();
        var classes = types is { Length: > 0 } ? types.Select(t => Dictionary.GetClassInfo(t)).ToList() : Dictionary.RegisteredClasses.ToList();
        Store.UpdateSchema(classes.Where(c => c.IsPersistent));
    }

    // ---- SQL (the PostgreSQL store runs it as written; parameter values are bound to @p0, @p1, …) ----

    public int ExecuteNonQuery(string sql) => Store.ExecuteNonQuery(sql, []);

    public int ExecuteNonQuery(string sql, params object[] parameterValues) => Store.ExecuteNonQuery(sql, parameterValues);

    public object ExecuteScalar(string sql) => Store.ExecuteScalar(sql, []);

    public object ExecuteScalar(string sql, params object[] parameterValues) => Store.ExecuteScalar(sql, parameterValues);

    void ThrowIfDisposed() {
        if (IsDisposed) throw new ObjectDisposedException(GetType().Name);
    }

    public void Dispose() {
        if (IsDisposed) return;
        Dispose(true);
        IsDisposed = true;
        foreach (var d in disposeOnDisconnect) d?.Dispose();
        GC.SuppressFinalize(this);
    }

    protected virtual void Dispose(bool disposing) { }
}

/// <summary>A session that collects every change until CommitChanges.</summary>
public class UnitOfWork : Session {
    public UnitOfWork() { }
    public UnitOfWork(IDataLayer layer, params IDisposable[] disposeOnDisconnect) : base(layer, disposeOnDisconnect) { }

    public override bool InTransaction => true;

    public void CommitChanges() => CommitChangesCore();

    public new void CommitTransaction() => CommitChangesCore();

    public new void RollbackTransaction() => DropChangesCore();

    public void DropChanges() => DropChangesCore();

    public bool HasChangesInTransaction => HasChanges;
}

/// <summary>An object seen with the values its stored row holds (for queries "as stored"): persistent members come from the
/// record, aliases are evaluated over this view, other members (collections, computed ones, delayed ones) from the object.</summary>
internal sealed class StoredView {
    readonly Session session;
    readonly PersistentBase obj;
    readonly ObjectRecord record;

    public StoredView(Session session, PersistentBase obj, ObjectRecord record) { this.session = session; this.obj = obj; this.record = record; }

    public object GetMemberValue(string name) {
        var m = obj.ClassInfo.FindMember(name);
        if (m is null) return CriteriaEvaluator.Evaluate(new OperandProperty(name), obj);
        if (m.IsAliased) return CriteriaEvaluator.Evaluate(m.AliasCriteria, this);
        if (m.IsPersistent && record.Values.TryGetValue(m.Name, out var stored)) return m.IsKey ? Session.ConvertStored(stored, m.MemberType) : session.FromStorage(m, stored);
        return m.GetValue(obj);
    }
}
