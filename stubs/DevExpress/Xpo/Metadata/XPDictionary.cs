// Stand-in for the vendor framework (DevExpress XPO): class and member metadata read by reflection from the mapping attributes.
using System.Collections;
using System.Collections.Concurrent;
using System.Reflection;
using DevExpress.Xpo.DB;

namespace DevExpress.Xpo.Metadata;

/// <summary>Converts a member's value to the form kept in the store and back.</summary>
public abstract class ValueConverter {
    public abstract Type StorageType { get; }
    public abstract object ConvertToStorageType(object value);
    public abstract object ConvertFromStorageType(object value);
}

/// <summary>The classes known to a data layer. Class infos are made on first use of a type.</summary>
public abstract class XPDictionary {
    readonly ConcurrentDictionary<Type, XPClassInfo> classes = new();

    public ICollection Classes => classes.Values.OrderBy(c => c.FullName, StringComparer.Ordinal).ToList();

    /// <summary>Grows when a class is registered: tables made from the classes are made again.</summary>
    internal int Version => classes.Count;

    internal IEnumerable<XPClassInfo> RegisteredClasses => classes.Values;

    public XPClassInfo GetClassInfo(object theObject) => theObject is null ? null : GetClassInfo(theObject.GetType());

    public XPClassInfo GetClassInfo(Type classType) =>
        QueryClassInfo(classType) ?? throw new ArgumentException($"{classType.FullName} is not a persistent class (it must derive from {nameof(PersistentBase)}).", nameof(classType));

    public XPClassInfo QueryClassInfo(Type classType) {
        if (classType is null || !typeof(PersistentBase).IsAssignableFrom(classType)) return null;
        if (classes.TryGetValue(classType, out var known)) return known;
        var baseInfo = classType == typeof(PersistentBase) ? null : QueryClassInfo(classType.BaseType);
        return classes.GetOrAdd(classType, t => new XPClassInfo(this, t, baseInfo));
    }

    /// <summary>Registers every persistent class of the given types (and their bases).</summary>
    public void CollectClassInfos(IEnumerable<Type> types) {
        foreach (var t in types) QueryClassInfo(t);
    }

    public void CollectClassInfos(params Assembly[] assemblies) {
        foreach (var a in assemblies)
            CollectClassInfos(a.GetTypes().Where(t => t.IsClass && typeof(PersistentBase).IsAssignableFrom(t)));
    }
}

public sealed class ReflectionDictionary : XPDictionary { }

/// <summary>One class: its table, key, members and service fields.</summary>
public sealed class XPClassInfo {
    readonly List<XPMemberInfo> ownMembers = new();
    List<XPMemberInfo> allMembers;
    Dictionary<string, XPMemberInfo> byName;
    DBTable table;
    int tableVersion;

    internal XPClassInfo(XPDictionary dictionary, Type classType, XPClassInfo baseClass) {
        Dictionary = dictionary;
        ClassType = classType;
        BaseClass = baseClass;
        // NonPersistent is not inherited: a non-persistent base lends its members to the tables of its descendants.
        IsPersistent = !classType.IsDefined(typeof(NonPersistentAttribute), false) && classType != typeof(PersistentBase);
        MapInheritance = classType.GetCustomAttribute<MapInheritanceAttribute>(false)?.MapType ?? MapInheritanceType.OwnTable;
        var persistent = classType.GetCustomAttribute<PersistentAttribute>(false);
        TableName = persistent?.MapTo ?? classType.Name;
        OptimisticLocking = classType.GetCustomAttribute<OptimisticLockingAttribute>(true)?.Enabled ?? typeof(XPBaseObject).IsAssignableFrom(classType);
        DeferredDeletion = classType.GetCustomAttribute<DeferredDeletionAttribute>(true)?.Enabled ?? typeof(XPCustomObject).IsAssignableFrom(classType);

        // Only properties become members in this stub, whereas XPO also maps public fields, and
        // non-public fields marked [Persistent], to columns; a class that keeps data in fields
        // therefore gets no columns for them here.
        foreach (var p in classType.GetProperties(BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.DeclaredOnly)) {
            if (p.GetIndexParameters().Length > 0 || p.Name.Contains('.')) continue;   // indexers, explicit interface implementations
            if (p.GetMethod is null || !(p.GetMethod.IsPublic || p.IsDefined(typeof(PersistentAttribute), false))) continue;
            if (baseClass?.FindMember(p.Name) is { } overridden && overridden.Property?.GetMethod?.GetBaseDefinition() == p.GetMethod.GetBaseDefinition()) continue;
            ownMembers.Add(new XPMemberInfo(this, p));
        }
        if (baseClass is null) {
            ownMembers.Add(new XPMemberInfo(this, ServiceMember.OptimisticLockField));
            ownMembers.Add(new XPMemberInfo(this, ServiceMember.GCRecord));
        }
    }

    public XPDictionary Dictionary { get; }
    public Type ClassType { get; }
    public XPClassInfo BaseClass { get; }
    public string FullName => ClassType.FullName;
    public string ClassName => ClassType.Name;
    public bool IsPersistent { get; }
    public bool IsAbstract => ClassType.IsAbstract;
    public MapInheritanceType MapInheritance { get; }
    public bool OptimisticLocking { get; }
    public bool DeferredDeletion { get; }

    /// <summary>[Persistent("name")] or the class name.</summary>
    public string TableName { get; }

    /// <summary>The class that owns the table this class's rows live in (itself, or an ancestor through MapInheritance ParentTable).</summary>
    public XPClassInfo TableMapType {
        get {
            if (!IsPersistent) return null;
            var c = this;
            while (c.MapInheritance == MapInheritanceType.ParentTable && c.BaseClass is { IsPersistent: true }) c = c.BaseClass;
            return c;
        }
    }

    public DBTable Table {
        get {
            var owner = TableMapType;
            if (owner is null) return null;
            if (owner != this) return owner.Table;
            if (table is null || tableVersion != Dictionary.Version) { table = DBTable.ForClass(this); tableVersion = Dictionary.Version; }
            return table;
        }
    }

    public IReadOnlyList<XPMemberInfo> OwnMembers => ownMembers;

    public IReadOnlyList<XPMemberInfo> Members {
        get {
            if (allMembers != null) return allMembers;
            var list = new List<XPMemberInfo>(BaseClass?.Members ?? []);
            list.AddRange(ownMembers);
            return allMembers = list;
        }
    }

    public IEnumerable<XPMemberInfo> PersistentProperties => Members.Where(m => m.IsPersistent);

    public IEnumerable<XPMemberInfo> CollectionProperties => Members.Where(m => m.IsAssociationList);

    public XPMemberInfo KeyProperty => Members.FirstOrDefault(m => m.IsKey);

    public XPMemberInfo OptimisticLockField => OptimisticLocking ? FindMember(ServiceMember.OptimisticLockField) : null;

    public XPMemberInfo GCRecord => DeferredDeletion ? FindMember(ServiceMember.GCRecord) : null;

    public XPMemberInfo FindMember(string memberName) {
        if (memberName is null) return null;
        if (byName is null) {
            var d = new Dictionary<string, XPMemberInfo>();
            foreach (var m in Members) d[m.Name] = m;   // a member redeclared with 'new' hides the base one
            byName = d;
        }
        return byName.TryGetValue(memberName, out var member) ? member : null;
    }

    public XPMemberInfo GetMember(string memberName) =>
        FindMember(memberName) ?? throw new InvalidOperationException($"{FullName} has no member '{memberName}'.");

    public bool IsAssignableTo(XPClassInfo other) => other != null && other.ClassType.IsAssignableFrom(ClassType);

    public object CreateNewObject(Session session) => Activator.CreateInstance(ClassType, session);

    public object GetId(object theObject) => KeyProperty?.GetValue(theObject);

    public override string ToString() => FullName;
}

internal static class ServiceMember {
    public const string OptimisticLockField = nameof(OptimisticLockField);
    public const string GCRecord = nameof(GCRecord);
}

/// <summary>One member of a class: a persistent column, a reference, an association collection, an alias or a plain property.</summary>
public sealed class XPMemberInfo {
    readonly string serviceName;
    XPMemberInfo associated;
    bool associatedResolved;

    internal XPMemberInfo(XPClassInfo owner, PropertyInfo property) {
        Owner = owner;
        Property = property;
        Name = property.Name;
        MemberType = property.PropertyType;
    }

    internal XPMemberInfo(XPClassInfo owner, string serviceMember) {
        Owner = owner;
        serviceName = serviceMember;
        Name = serviceMember;
        MemberType = typeof(int?);
    }

    public XPClassInfo Owner { get; }
    public PropertyInfo Property { get; }
    public string Name { get; }
    public Type MemberType { get; }
    public bool IsService => serviceName != null;

    public T FindAttribute<T>() where T : Attribute => Property?.GetCustomAttribute<T>(true);
    public bool HasAttribute(Type attributeType) => Property != null && Property.IsDefined(attributeType, true);

    public bool IsKey => !IsService && HasAttribute(typeof(KeyAttribute));
    public bool IsAutoGenerate => FindAttribute<KeyAttribute>()?.AutoGenerate ?? false;
    public bool IsAggregated => HasAttribute(typeof(AggregatedAttribute));
    public bool IsDelayed => HasAttribute(typeof(DelayedAttribute));
    public string AliasExpression => FindAttribute<PersistentAliasAttribute>()?.AliasExpression;
    public bool IsAliased => AliasExpression != null;
    Data.Filtering.CriteriaOperator aliasCriteria;
    /// <summary>The parsed [PersistentAlias] expression.</summary>
    internal Data.Filtering.CriteriaOperator AliasCriteria => aliasCriteria ??= Data.Filtering.CriteriaOperator.Parse(AliasExpression);
    public string AssociationName => FindAttribute<AssociationAttribute>()?.Name;
    public bool IsAssociation => AssociationName != null;

    /// <summary>A collection member: XPCollection (association list) typed getter.</summary>
    public bool IsCollection => !IsService && typeof(XPBaseCollection).IsAssignableFrom(MemberType);
    public bool IsAssociationList => IsCollection && IsAssociation;
    public Type CollectionElementType => IsCollection ? (MemberType.IsGenericType ? MemberType.GetGenericArguments()[0] : FindAttribute<AssociationAttribute>()?.ElementType) : null;
    public bool IsManyToMany => IsAssociationList && GetAssociatedMember()?.IsAssociationList == true;

    /// <summary>The class info of a referenced persistent class, or null for a plain value.</summary>
    public XPClassInfo ReferenceType => IsService || IsCollection ? null : Owner.Dictionary.QueryClassInfo(MemberType);

    public bool IsReadOnly => !IsService && Property.SetMethod is null;

    public bool IsPersistent {
        get {
            if (IsService) return true;
            if (HasAttribute(typeof(NonPersistentAttribute)) || IsCollection || IsAliased) return false;
            // A read-only member (or one set only from inside, such as IsDeleted) is kept only when marked [Persistent].
            if (Property.SetMethod is not { IsPublic: true }) return Property.IsDefined(typeof(PersistentAttribute), false);
            return true;
        }
    }

    public ValueConverter Converter {
        get {
            if (IsService) return null;
            var a = FindAttribute<ValueConverterAttribute>();
            return a?.Converter;
        }
    }

    public Type StorageType => Converter?.StorageType ?? (ReferenceType?.KeyProperty?.MemberType ?? MemberType);

    /// <summary>The column name: [Persistent("name")] on the member, or its name.</summary>
    public string MappingField => (IsService ? null : Property.GetCustomAttribute<PersistentAttribute>(false)?.MapTo) ?? Name;

    /// <summary>[Size(n)]; 100 for strings without one; -1 (unlimited) when [Size(SizeAttribute.Unlimited)].</summary>
    public int MappingFieldSize => FindAttribute<SizeAttribute>()?.Size ?? SizeAttribute.DefaultStringMappingFieldSize;

    public string MappingFieldDBTypeName => FindAttribute<DbTypeAttribute>()?.DbColumnTypeName;

    /// <summary>The member on the other class with the same [Association] name.</summary>
    public XPMemberInfo GetAssociatedMember() {
        if (associatedResolved) return associated;
        var name = AssociationName;
        if (name != null) {
            var otherType = IsCollection ? CollectionElementType : MemberType;
            var other = Owner.Dictionary.QueryClassInfo(otherType);
            associated = other?.Members.FirstOrDefault(m => m != this && m.AssociationName == name
                && (m.IsCollection ? m.CollectionElementType : m.MemberType).IsAssignableFrom(Owner.ClassType));
            associated ??= other?.Members.FirstOrDefault(m => m != this && m.AssociationName == name);
        }
        associatedResolved = true;
        return associated;
    }

    public object GetValue(object theObject) {
        if (IsService) return ((PersistentBase)theObject).GetServiceField(serviceName);
        return Property.GetValue(theObject);
    }

    public void SetValue(object theObject, object value) {
        if (IsService) { ((PersistentBase)theObject).SetServiceField(serviceName, value); return; }
        if (Property.SetMethod is null) throw new InvalidOperationException($"{Owner.FullName}.{Name} is read-only.");
        Property.SetValue(theObject, value);
    }

    public override string ToString() => $"{Owner.ClassName}.{Name}";
}
