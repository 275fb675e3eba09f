// Stand-in for the vendor framework (DevExpress XPO): the store behind a session (one small internal interface); the PostgreSQL store is in PostgreSqlConnectionProvider.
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
    /// <summary>The data layer of sessions made without one.</summary>
    public static IDataLayer DataLayer { get; set; }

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
