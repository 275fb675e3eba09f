// Stand-in for the vendor framework (DevExpress XPO): the store behind a session (one small internal interface) and its in-memory form.
using DevExpress.Data.Filtering;
using DevExpress.Data.Filtering.Helpers;
using DevExpress.Xpo.DB;
using DevExpress.Xpo.Metadata;

namespace DevExpress.Xpo;

/// <summary>
/// What a session needs from a store. Records are whole objects: the class, the key and the stored value of each
/// persistent member by member name (after its ValueConverter; a reference as the key of the referenced object;
/// an enum as its integer; OptimisticLockField and GCRecord included). How records map to tables and columns
/// ([Persistent] names, MapInheritance, many-to-many link tables) is the store's business.
/// </summary>
internal interface IObjectStore {
    /// <summary>The live (GCRecord null) records of the class and of its descendants. A store may leave out the
    /// values of delayed members (see <see cref="SelectDelayed"/>).</summary>
    IEnumerable<ObjectRecord> Select(XPClassInfo classInfo);

    /// <summary>The live records of the class (or a descendant) whose reference member holds the owner's key.</summary>
    IEnumerable<ObjectRecord> SelectByReference(XPClassInfo classInfo, XPMemberInfo referenceMember, object ownerKey);

    /// <summary>The stored value of a delayed member of the object with that key.</summary>
    object SelectDelayed(XPClassInfo classInfo, object key, XPMemberInfo member);

    /// <summary>The live record of the class (or a descendant) with that key, or null.</summary>
    ObjectRecord SelectByKey(XPClassInfo classInfo, object key);

    /// <summary>The keys of the objects linked to the owner through its many-to-many collection member.</summary>
    IEnumerable<object> SelectLinkedKeys(LinkTable link, XPMemberInfo ownerMember, object ownerKey);

    /// <summary>Applies all changes or none. Throws <see cref="LockingException"/> when an updated or deleted record's
    /// ExpectedLock no longer matches the stored OptimisticLockField.</summary>
    void Commit(StoreChangeSet changes);

    int ExecuteNonQuery(string sql, IReadOnlyList<object> parameters);

    object ExecuteScalar(string sql, IReadOnlyList<object> parameters);

    /// <summary>Makes the tables (and link tables) of the classes exist with all their columns; changes nothing else.</summary>
    void UpdateSchema(IEnumerable<XPClassInfo> classes);
}

internal sealed class ObjectRecord {
    public ObjectRecord(XPClassInfo classInfo, object key, Dictionary<string, object> values) {
        ClassInfo = classInfo; Key = key; Values = values;
    }
    public XPClassInfo ClassInfo { get; }
    public object Key { get; }
    public Dictionary<string, object> Values { get; }
    /// <summary>For an update or delete: the OptimisticLockField value the session read (null: not checked).
    /// An update writes the members present in Values (a delayed member not loaded is absent and stays as stored).</summary>
    public int? ExpectedLock { get; set; }
    public ObjectRecord Copy() => new(ClassInfo, Key, new Dictionary<string, object>(Values)) { ExpectedLock = ExpectedLock };
}

/// <summary>The link table of a many-to-many association; First and Second are its two collection members.</summary>
internal sealed class LinkTable {
    LinkTable(string name, XPMemberInfo first, XPMemberInfo second) { Name = name; First = first; Second = second; }
    public string Name { get; }
    public XPMemberInfo First { get; }
    public XPMemberInfo Second { get; }

    public static LinkTable For(XPMemberInfo collectionMember) {
        var other = collectionMember.GetAssociatedMember();
        var a = collectionMember; var b = other;
        if (string.CompareOrdinal(a.Owner.ClassName + "." + a.Name, b.Owner.ClassName + "." + b.Name) > 0) (a, b) = (b, a);
        var name = new string(collectionMember.AssociationName.Where(char.IsLetterOrDigit).ToArray());
        return new LinkTable(name, a, b);
    }

    public override bool Equals(object obj) => obj is LinkTable l && l.Name == Name;
    public override int GetHashCode() => Name.GetHashCode();
}

/// <summary>One link row: FirstKey is the key of the owner of <see cref="LinkTable.First"/>.</summary>
internal readonly struct LinkRecord : IEquatable<LinkRecord> {
    public LinkRecord(LinkTable table, object firstKey, object secondKey) { Table = table; FirstKey = firstKey; SecondKey = secondKey; }
    public LinkTable Table { get; }
    public object FirstKey { get; }
    public object SecondKey { get; }
    public bool Equals(LinkRecord other) => Table.Equals(other.Table) && Equals(FirstKey, other.FirstKey) && Equals(SecondKey, other.SecondKey);
    public override bool Equals(object obj) => obj is LinkRecord l && Equals(l);
    public override int GetHashCode() => (Table.GetHashCode() * 397) ^ (FirstKey?.GetHashCode() ?? 0) ^ ((SecondKey?.GetHashCode() ?? 0) * 31);
}

internal sealed class StoreChangeSet {
    public List<ObjectRecord> Inserted { get; } = new();
    public List<ObjectRecord> Updated { get; } = new();
    public List<ObjectRecord> Deleted { get; } = new();
    public List<LinkRecord> LinksAdded { get; } = new();
    public List<LinkRecord> LinksRemoved { get; } = new();
    public bool IsEmpty => Inserted.Count + Updated.Count + Deleted.Count + LinksAdded.Count + LinksRemoved.Count == 0;
}

public class LockingException : Exception {
    public LockingException(string message) : base(message) { }
}

/// <summary>A data layer: the metadata dictionary and the store sessions read and write.</summary>
public interface IDataLayer : IDisposable {
    XPDictionary Dictionary { get; }
    IDataStore Connection { get; }
}

public class SimpleDataLayer : IDataLayer {
    public SimpleDataLayer(IDataStore provider) : this(new ReflectionDictionary(), provider) { }

    public SimpleDataLayer(XPDictionary dictionary, IDataStore provider) {
        Dictionary = dictionary ?? new ReflectionDictionary();
        Connection = provider ?? throw new ArgumentNullException(nameof(provider));
        if (provider is not IObjectStore) throw new ArgumentException($"{provider.GetType().Name} is not a store this stand-in can keep objects in.", nameof(provider));
    }

    public XPDictionary Dictionary { get; }
    public IDataStore Connection { get; }
    internal IObjectStore Store => (IObjectStore)Connection;
    public void Dispose() => (Connection as IDisposable)?.Dispose();
}

public static class XpoDefault {
    static IDataLayer dataLayer;

    /// <summary>The data layer of sessions made without one; an in-memory store when none was set.</summary>
    public static IDataLayer DataLayer {
        get => dataLayer ??= new SimpleDataLayer(new InMemoryDataStore());
        set => dataLayer = value;
    }

    public static XPDictionary Dictionary => DataLayer.Dictionary;

    /// <summary>The store for a connection string: PostgreSQL (Npgsql keywords, optionally led by "XpoProvider=Postgres;").</summary>
    public static IDataStore GetConnectionProvider(string connectionString, AutoCreateOption autoCreateOption) =>
        new PostgreSqlConnectionProvider(connectionString, autoCreateOption);

    /// <summary>A data layer over the PostgreSQL store of the connection string, with its own (or the given) dictionary.</summary>
    public static IDataLayer GetDataLayer(string connectionString, AutoCreateOption autoCreateOption) =>
        GetDataLayer(connectionString, new ReflectionDictionary(), autoCreateOption);

    public static IDataLayer GetDataLayer(string connectionString, XPDictionary dictionary, AutoCreateOption autoCreateOption) =>
        new SimpleDataLayer(dictionary, GetConnectionProvider(connectionString, autoCreateOption));
}

/// <summary>Keeps the records in memory, one dictionary per class; GCRecord rows stay but are not selected.</summary>
public class InMemoryDataStore : IDataStore, IObjectStore {
    readonly object sync = new();
    readonly Dictionary<XPClassInfo, Dictionary<object, ObjectRecord>> rows = new();
    readonly Dictionary<LinkTable, HashSet<(object, object)>> links = new();
    readonly Random gcRandom = new();

    public InMemoryDataStore() : this(AutoCreateOption.DatabaseAndSchema) { }
    public InMemoryDataStore(AutoCreateOption autoCreateOption) { AutoCreateOption = autoCreateOption; }

    public AutoCreateOption AutoCreateOption { get; }

    static bool IsLive(ObjectRecord r) => !r.Values.TryGetValue(ServiceMember.GCRecord, out var gc) || gc is null;

    IEnumerable<ObjectRecord> IObjectStore.Select(XPClassInfo classInfo) {
        lock (sync) {
            return rows.Where(kv => kv.Key.IsAssignableTo(classInfo))
                .SelectMany(kv => kv.Value.Values).Where(IsLive).Select(r => r.Copy()).ToList();
        }
    }

    ObjectRecord IObjectStore.SelectByKey(XPClassInfo classInfo, object key) {
        lock (sync) {
            foreach (var kv in rows)
                if (kv.Key.IsAssignableTo(classInfo) && kv.Value.TryGetValue(key, out var r) && IsLive(r)) return r.Copy();
            return null;
        }
    }

    IEnumerable<object> IObjectStore.SelectLinkedKeys(LinkTable link, XPMemberInfo ownerMember, object ownerKey) {
        lock (sync) {
            if (!links.TryGetValue(link, out var set)) return [];
            bool ownerIsFirst = ownerMember == link.First;
            return set.Where(p => Equals(ownerIsFirst ? p.Item1 : p.Item2, ownerKey)).Select(p => ownerIsFirst ? p.Item2 : p.Item1).ToList();
        }
    }

    IEnumerable<ObjectRecord> IObjectStore.SelectByReference(XPClassInfo classInfo, XPMemberInfo referenceMember, object ownerKey) =>
        ((IObjectStore)this).Select(classInfo).Where(r => r.Values.TryGetValue(referenceMember.Name, out var v) && Equals(v, ownerKey)).ToList();

    object IObjectStore.SelectDelayed(XPClassInfo classInfo, object key, XPMemberInfo member) =>
        ((IObjectStore)this).SelectByKey(classInfo, key) is { } r && r.Values.TryGetValue(member.Name, out var v) ? v : null;

    void IObjectStore.UpdateSchema(IEnumerable<XPClassInfo> classes) { }

    ObjectRecord Find(XPClassInfo classInfo, object key) =>
        rows.TryGetValue(classInfo, out var byKey) && byKey.TryGetValue(key, out var r) ? r : null;

    void IObjectStore.Commit(StoreChangeSet changes) {
        lock (sync) {
            foreach (var r in changes.Inserted)
                if (Find(r.ClassInfo, r.Key) != null) throw new InvalidOperationException($"A {r.ClassInfo.ClassName} with key {r.Key} is stored already.");
            foreach (var r in changes.Updated.Concat(changes.Deleted)) {
                var stored = Find(r.ClassInfo, r.Key) ?? throw new LockingException($"The {r.ClassInfo.ClassName} {r.Key} was deleted by another user.");
                if (r.ExpectedLock.HasValue && r.ClassInfo.OptimisticLocking) {
                    stored.Values.TryGetValue(ServiceMember.OptimisticLockField, out var current);
                    if (!Equals(current is null ? null : (int?)Convert.ToInt32(current), r.ExpectedLock))
                        throw new LockingException($"The {r.ClassInfo.ClassName} {r.Key} was changed by another user; reload it and try again.");
                }
            }
            foreach (var r in changes.Inserted) {
                if (!rows.TryGetValue(r.ClassInfo, out var byKey)) rows[r.ClassInfo] = byKey = new();
                byKey[r.Key] = r.Copy();
            }
            foreach (var r in changes.Updated) {
                var stored = Find(r.ClassInfo, r.Key);
                foreach (var kv in r.Values) stored.Values[kv.Key] = kv.Value;
            }
            foreach (var r in changes.Deleted) {
                if (r.ClassInfo.DeferredDeletion) Find(r.ClassInfo, r.Key).Values[ServiceMember.GCRecord] = gcRandom.Next(1, int.MaxValue);
                else rows[r.ClassInfo].Remove(r.Key);
            }
            foreach (var l in changes.LinksRemoved)
                if (links.TryGetValue(l.Table, out var set)) set.Remove((l.FirstKey, l.SecondKey));
            foreach (var l in changes.LinksAdded) {
                if (!links.TryGetValue(l.Table, out var set)) links[l.Table] = set = new();
                set.Add((l.FirstKey, l.SecondKey));
            }
        }
    }

    int IObjectStore.ExecuteNonQuery(string sql, IReadOnlyList<object> parameters) =>
        throw new NotSupportedException("The in-memory store has no SQL engine; SQL runs on the PostgreSQL store (PostgreSqlConnectionProvider).");

    object IObjectStore.ExecuteScalar(string sql, IReadOnlyList<object> parameters) =>
        throw new NotSupportedException("The in-memory store has no SQL engine; SQL runs on the PostgreSQL store (PostgreSqlConnectionProvider).");

    // ---- table-level access (IDataStore): a row is the record seen through its table's column names ----

    internal sealed class TableRow : Dictionary<string, object> {
        public TableRow(ObjectRecord record) {
            Record = record;
            foreach (var m in record.ClassInfo.PersistentProperties)
                if (record.Values.TryGetValue(m.Name, out var v)) this[m.MappingField] = v;
        }
        public ObjectRecord Record { get; }
    }

    IEnumerable<TableRow> TableRows(DBTable table) =>
        rows.Where(kv => kv.Key.Table?.Name == table.Name).SelectMany(kv => kv.Value.Values).Where(IsLive).Select(r => new TableRow(r));

    public SelectedData SelectData(params SelectStatement[] selects) {
        lock (sync) {
            return new SelectedData(selects.Select(s => {
                var fitting = TableRows(s.Table).Where(r => CriteriaEvaluator.Fit(s.Condition, r));
                if (s.TopSelectedRecords > 0) fitting = fitting.Take(s.TopSelectedRecords);
                return new SelectStatementResult(fitting.Select(r => new SelectStatementResultRow(s.Operands.Select(o => CriteriaEvaluator.Evaluate(o, r)).ToArray())));
            }).ToArray());
        }
    }

    public ModificationResult ModifyData(params ModificationStatement[] dmlStatements) {
        lock (sync) {
            int affected = 0;
            foreach (var statement in dmlStatements) {
                var matching = TableRows(statement.Table).Where(r => CriteriaEvaluator.Fit(statement.Condition, r)).ToList();
                switch (statement) {
                    case UpdateStatement update:
                        foreach (var row in matching) {
                            for (int i = 0; i < update.Operands.Count; i++) {
                                var column = ((OperandProperty)update.Operands[i]).PropertyName;
                                var member = row.Record.ClassInfo.PersistentProperties.FirstOrDefault(m => m.MappingField == column)
                                    ?? throw new InvalidOperationException($"Table {statement.Table.Name} has no column {column}.");
                                Find(row.Record.ClassInfo, row.Record.Key).Values[member.Name] = update.Parameters[i].Value;
                            }
                        }
                        affected += matching.Count;
                        break;
                    case DeleteStatement:
                        foreach (var row in matching) rows[row.Record.ClassInfo].Remove(row.Record.Key);
                        affected += matching.Count;
                        break;
                    default:
                        throw new NotSupportedException("The in-memory store keeps whole objects, not table rows; table-level inserts run on the PostgreSQL store.");
                }
            }
            return new ModificationResult(affected);
        }
    }
}
