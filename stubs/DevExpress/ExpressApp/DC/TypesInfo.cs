// Stand-in for the vendor framework (DevExpress XAF): type and member information of business classes, read by reflection.
using System.Collections.Concurrent;
using System.ComponentModel;
using System.Reflection;
using DevExpress.Xpo;

namespace DevExpress.ExpressApp.DC {
    [AttributeUsage(AttributeTargets.All, Inherited = true)]
    public sealed class XafDisplayNameAttribute : DisplayNameAttribute {
        public XafDisplayNameAttribute(string displayName) : base(displayName) { }
    }

    /// <summary>A non-persistent class shown in views like a business class.</summary>
    [AttributeUsage(AttributeTargets.Class | AttributeTargets.Interface, Inherited = true)]
    public sealed class DomainComponentAttribute : Attribute { }

    /// <summary>The member shown as the object's caption (in lookups and titles).</summary>
    [AttributeUsage(AttributeTargets.Class | AttributeTargets.Interface, Inherited = true)]
    public sealed class XafDefaultPropertyAttribute : Attribute {
        public XafDefaultPropertyAttribute(string name) { Name = name; }
        public string Name { get; }
    }

    public interface ITypesInfo {
        ITypeInfo FindTypeInfo(Type type);
        ITypeInfo FindTypeInfo(string typeName);
        IEnumerable<ITypeInfo> PersistentTypes { get; }
        void RegisterEntity(Type type);
    }

    public interface ITypeInfo {
        Type Type { get; }
        string Name { get; }
        string FullName { get; }
        ITypeInfo Base { get; }
        bool IsPersistent { get; }
        bool IsDomainComponent { get; }
        bool IsAbstract { get; }
        IMemberInfo KeyMember { get; }
        IMemberInfo DefaultMember { get; }
        IEnumerable<IMemberInfo> Members { get; }
        IEnumerable<IMemberInfo> OwnMembers { get; }
        IMemberInfo FindMember(string name);
        T FindAttribute<T>() where T : Attribute;
        bool IsAssignableFrom(ITypeInfo other);
    }

    public interface IMemberInfo {
        ITypeInfo Owner { get; }
        string Name { get; }
        string DisplayName { get; }
        Type MemberType { get; }
        ITypeInfo MemberTypeInfo { get; }
        bool IsPersistent { get; }
        bool IsKey { get; }
        bool IsList { get; }
        Type ListElementType { get; }
        bool IsReadOnly { get; }
        bool IsPublic { get; }
        bool IsVisible { get; }
        bool IsAssociation { get; }
        bool IsAggregated { get; }
        IMemberInfo AssociatedMemberInfo { get; }
        object GetValue(object obj);
        void SetValue(object obj, object value);
        T FindAttribute<T>() where T : Attribute;
    }

    /// <summary>The types info of the application: type infos made on first use of a type, persistence taken from the XPO metadata.</summary>
    public static class XafTypesInfo {
        public static ITypesInfo Instance { get; } = new TypesInfo();
    }

    public sealed class TypesInfo : ITypesInfo {
        readonly ConcurrentDictionary<Type, TypeInfo> types = new();

        public ITypeInfo FindTypeInfo(Type type) => type is null ? null : types.GetOrAdd(type, t => new TypeInfo(this, t));

        /// <summary>
        /// A name is matched against the short type name as well as the full name, and a type whose
        /// info already exists wins over a search of the loaded assemblies, so two known types with
        /// the same short name give whichever the dictionary yields first; XAF's
        /// FindTypeInfo(string) looks a type up by its full name.
        /// </summary>
        public ITypeInfo FindTypeInfo(string typeName) {
            var known = types.Keys.FirstOrDefault(t => t.FullName == typeName || t.Name == typeName);
            if (known != null) return FindTypeInfo(known);
            var type = AppDomain.CurrentDomain.GetAssemblies().Select(a => a.GetType(typeName, false)).FirstOrDefault(t => t != null);
            return type is null ? null : FindTypeInfo(type);
        }

        /// <summary>
        /// This lists only the persistent types whose info was already made through FindTypeInfo or
        /// RegisterEntity, so a persistent class that was never looked up is missing; XAF lists the
        /// persistent types of all entities registered with it.
        /// </summary>
        public IEnumerable<ITypeInfo> PersistentTypes => types.Values.Where(t => t.IsPersistent).ToList();

        public void RegisterEntity(Type type) => FindTypeInfo(type);
    }

    sealed class TypeInfo : ITypeInfo {
        readonly TypesInfo owner;
        List<MemberInfo> ownMembers;

        public TypeInfo(TypesInfo owner, Type type) { this.owner = owner; Type = type; }

        public Type Type { get; }
        public string Name => Type.Name;
        public string FullName => Type.FullName;
        public ITypeInfo Base => Type.BaseType is null || Type.BaseType == typeof(object) ? null : owner.FindTypeInfo(Type.BaseType);
        static readonly global::DevExpress.Xpo.Metadata.XPDictionary metadata = new global::DevExpress.Xpo.Metadata.ReflectionDictionary();
        internal global::DevExpress.Xpo.Metadata.XPClassInfo ClassInfo => metadata.QueryClassInfo(Type);
        public bool IsPersistent => ClassInfo is { IsPersistent: true } && !Type.IsAbstract;
        public bool IsDomainComponent => Type.IsDefined(typeof(DomainComponentAttribute), true) || IsPersistent;
        public bool IsAbstract => Type.IsAbstract;

        public IEnumerable<IMemberInfo> OwnMembers => ownMembers ??= Type
            .GetProperties(BindingFlags.Instance | BindingFlags.Public | BindingFlags.DeclaredOnly)
            .Where(p => p.GetIndexParameters().Length == 0)
            .Select(p => new MemberInfo(this, p)).ToList();

        public IEnumerable<IMemberInfo> Members {
            get {
                var seen = new HashSet<string>();
                for (ITypeInfo t = this; t != null; t = t.Base)
                    foreach (var m in t.OwnMembers)
                        if (seen.Add(m.Name)) yield return m;
            }
        }

        public IMemberInfo FindMember(string name) {
            if (string.IsNullOrEmpty(name)) return null;
            var dot = name.IndexOf('.');
            if (dot < 0) return Members.FirstOrDefault(m => m.Name == name);
            var first = FindMember(name.Substring(0, dot));
            return first?.MemberTypeInfo?.FindMember(name.Substring(dot + 1));
        }

        public IMemberInfo KeyMember =>
            Members.FirstOrDefault(m => m.FindAttribute<global::DevExpress.Xpo.KeyAttribute>() != null || m.FindAttribute<Data.KeyAttribute>() != null)
            ?? FindMember("Oid");

        public IMemberInfo DefaultMember {
            get {
                var name = Type.GetCustomAttribute<XafDefaultPropertyAttribute>(true)?.Name ?? Type.GetCustomAttribute<DefaultPropertyAttribute>(true)?.Name;
                return FindMember(name) ?? FindMember("Name") ?? FindMember("FullName");
            }
        }

        public T FindAttribute<T>() where T : Attribute => Type.GetCustomAttribute<T>(true);
        public bool IsAssignableFrom(ITypeInfo other) => other != null && Type.IsAssignableFrom(other.Type);
        public override string ToString() => FullName;
    }

    sealed class MemberInfo : IMemberInfo {
        readonly PropertyInfo property;

        public MemberInfo(TypeInfo owner, PropertyInfo property) { OwnerInfo = owner; this.property = property; }

        TypeInfo OwnerInfo { get; }
        public ITypeInfo Owner => OwnerInfo;
        public string Name => property.Name;
        public string DisplayName => property.GetCustomAttribute<DisplayNameAttribute>(true)?.DisplayName ?? Name;
        public Type MemberType => property.PropertyType;
        /// <summary>
        /// For a string or primitive member type this stub gives null, so a caller that follows a
        /// dotted path such as "Name.Length" stops there; XAF gives a type info for every member
        /// type.
        /// </summary>
        public ITypeInfo MemberTypeInfo => MemberType == typeof(string) || MemberType.IsPrimitive ? null : XafTypesInfo.Instance.FindTypeInfo(MemberType);
        global::DevExpress.Xpo.Metadata.XPMemberInfo XpoMember => OwnerInfo.ClassInfo?.FindMember(Name);
        public bool IsPersistent => XpoMember?.IsPersistent ?? false;
        public bool IsKey => XpoMember?.IsKey ?? property.IsDefined(typeof(Data.KeyAttribute), true);
        public bool IsList => MemberType != typeof(string) && typeof(System.Collections.IEnumerable).IsAssignableFrom(MemberType) && MemberType != typeof(byte[]);
        public Type ListElementType => !IsList ? null : MemberType.IsArray ? MemberType.GetElementType()
            : MemberType.GetInterfaces().Concat([MemberType]).FirstOrDefault(i => i.IsGenericType && i.GetGenericTypeDefinition() == typeof(IEnumerable<>))?.GetGenericArguments()[0];
        public bool IsReadOnly => property.SetMethod is not { IsPublic: true };
        public bool IsPublic => property.GetMethod?.IsPublic ?? false;
        public bool IsVisible => property.GetCustomAttribute<BrowsableAttribute>(true)?.Browsable ?? true;
        public bool IsAssociation => XpoMember?.IsAssociation ?? false;
        public bool IsAggregated => XpoMember?.IsAggregated ?? false;
        public IMemberInfo AssociatedMemberInfo => XpoMember?.GetAssociatedMember() is { } other ? XafTypesInfo.Instance.FindTypeInfo(other.Owner.ClassType).FindMember(other.Name) : null;
        public object GetValue(object obj) => obj is null ? null : property.GetValue(obj);
        public void SetValue(object obj, object value) => property.SetValue(obj, value);
        public T FindAttribute<T>() where T : Attribute => property.GetCustomAttribute<T>(true);
        public override string ToString() => Owner.Name + "." + Name;
    }
}
