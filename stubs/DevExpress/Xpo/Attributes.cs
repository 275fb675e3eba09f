// Stand-in for the vendor framework (DevExpress XPO): the mapping attributes the business objects carry.
namespace DevExpress.Xpo;

/// <summary>Names the table (on a class) or the column (on a member), or makes a read-only member persistent.</summary>
[AttributeUsage(AttributeTargets.Class | AttributeTargets.Property | AttributeTargets.Field, Inherited = false)]
public sealed class PersistentAttribute : Attribute {
    public PersistentAttribute() { }
    public PersistentAttribute(string mapTo) { MapTo = mapTo; }
    public string MapTo { get; }
}

[AttributeUsage(AttributeTargets.Class | AttributeTargets.Property | AttributeTargets.Field, Inherited = false)]
public sealed class NonPersistentAttribute : Attribute { }

[AttributeUsage(AttributeTargets.Property | AttributeTargets.Field)]
public sealed class SizeAttribute : Attribute {
    public const int Unlimited = -1;
    public const int DefaultStringMappingFieldSize = 100;
    public SizeAttribute(int size) { Size = size; }
    public int Size { get; }
}

/// <summary>Pairs a reference member with the collection member of the same name on the other class (or two collections: many-to-many).</summary>
[AttributeUsage(AttributeTargets.Property | AttributeTargets.Field)]
public sealed class AssociationAttribute : Attribute {
    public AssociationAttribute() { }
    public AssociationAttribute(string name) { Name = name; }
    public AssociationAttribute(string name, Type elementType) { Name = name; ElementType = elementType; }
    public string Name { get; }
    public Type ElementType { get; }
}

/// <summary>The referenced objects (or collection elements) belong to the owner: they are deleted with it.</summary>
[AttributeUsage(AttributeTargets.Property | AttributeTargets.Field)]
public sealed class AggregatedAttribute : Attribute { }

[AttributeUsage(AttributeTargets.Property)]
public sealed class DelayedAttribute : Attribute {
    public DelayedAttribute() { }
    public DelayedAttribute(bool updateModifiedOnly) { UpdateModifiedOnly = updateModifiedOnly; }
    public DelayedAttribute(string fieldName) { FieldName = fieldName; }
    public bool UpdateModifiedOnly { get; }
    public string FieldName { get; }
}

[AttributeUsage(AttributeTargets.Property | AttributeTargets.Field)]
public sealed class KeyAttribute : Attribute {
    public KeyAttribute() { }
    public KeyAttribute(bool autoGenerate) { AutoGenerate = autoGenerate; }
    public bool AutoGenerate { get; }
}

[AttributeUsage(AttributeTargets.Property | AttributeTargets.Field)]
public sealed class IndexedAttribute : Attribute {
    public IndexedAttribute() { }
    /// <param name="additionalFields">Further members of the index, separated by ';'.</param>
    public IndexedAttribute(string additionalFields) { AdditionalFields = additionalFields.Split(';').Select(f => f.Trim()).Where(f => f.Length > 0).ToArray(); }
    public string[] AdditionalFields { get; } = [];
    public bool Unique { get; set; }
    public string Name { get; set; }
}

[AttributeUsage(AttributeTargets.Property | AttributeTargets.Field)]
public sealed class DbTypeAttribute : Attribute {
    public DbTypeAttribute(string dbColumnTypeName) { DbColumnTypeName = dbColumnTypeName; }
    public string DbColumnTypeName { get; }
}

/// <summary>Converts the member's value to the stored form and back (see <see cref="Metadata.ValueConverter"/>).</summary>
[AttributeUsage(AttributeTargets.Property | AttributeTargets.Field)]
public sealed class ValueConverterAttribute : Attribute {
    public ValueConverterAttribute(Type converterType) { ConverterType = converterType; }
    public Type ConverterType { get; }
    public Metadata.ValueConverter Converter => (Metadata.ValueConverter)Activator.CreateInstance(ConverterType);
}

/// <summary>A read-only member computed from a criteria expression over the object (see XPBaseObject.EvaluateAlias).</summary>
[AttributeUsage(AttributeTargets.Property | AttributeTargets.Field)]
public sealed class PersistentAliasAttribute : Attribute {
    public PersistentAliasAttribute(string aliasExpression) { AliasExpression = aliasExpression; }
    public string AliasExpression { get; }
}

public enum MapInheritanceType { OwnTable, ParentTable }

[AttributeUsage(AttributeTargets.Class, Inherited = false)]
public sealed class MapInheritanceAttribute : Attribute {
    public MapInheritanceAttribute(MapInheritanceType mapType) { MapType = mapType; }
    public MapInheritanceType MapType { get; }
}

/// <summary>With deferred deletion (the default of XPCustomObject) a deleted row is kept and marked in GCRecord.</summary>
[AttributeUsage(AttributeTargets.Class, Inherited = true)]
public sealed class DeferredDeletionAttribute : Attribute {
    public DeferredDeletionAttribute() : this(true) { }
    public DeferredDeletionAttribute(bool enabled) { Enabled = enabled; }
    public bool Enabled { get; }
}

[AttributeUsage(AttributeTargets.Class, Inherited = true)]
public sealed class OptimisticLockingAttribute : Attribute {
    public OptimisticLockingAttribute() : this(true) { }
    public OptimisticLockingAttribute(bool enabled) { Enabled = enabled; }
    public bool Enabled { get; }
}

public enum ExpandObjectMembers { Never, Always, InDetailView, InListView }

[AttributeUsage(AttributeTargets.Property | AttributeTargets.Field)]
public sealed class ExpandObjectMembersAttribute : Attribute {
    public ExpandObjectMembersAttribute(ExpandObjectMembers expandObjectMembers) { ExpandObjectMembers = expandObjectMembers; }
    public ExpandObjectMembers ExpandObjectMembers { get; }
}
