// Stand-in for the vendor's application-model node infrastructure (DevExpress.ExpressApp.Model.Core): nodes, node lists, node infos, default calculators.
using System.Collections;
using System.Globalization;
using System.Reflection;

namespace DevExpress.ExpressApp.Model.Core {
    /// <summary>Computes a default value of a node from the node itself.</summary>
    public delegate object ModelValueDefaultCalculator(ModelNode node);

    /// <summary>A default that is computed when it is read.</summary>
    public interface IModelValueCalculator {
        object Calculate(ModelNode node);
    }

    /// <summary>A default for a value that refers to another node; without a calculator the default is null.</summary>
    public class ModelValuePersistentPathCalculator : IModelValueCalculator {
        readonly ModelValueDefaultCalculator calculator;
        public ModelValuePersistentPathCalculator() { }
        public ModelValuePersistentPathCalculator(ModelValueDefaultCalculator calculator) { this.calculator = calculator; }
        public object Calculate(ModelNode node) => calculator?.Invoke(node);
    }

    /// <summary>What one node type holds: its values with their defaults, its child nodes, its list items and its XML names.</summary>
    public class ModelNodeInfo {
        public sealed class ValueInfo {
            public string Name, DomainPath, ConverterTypeName;
            public Type ValueType;
            public bool IsLocalizable, IsReadOnly;
        }
        public sealed class ChildInfo {
            public string Name;
            public Type NodeType, DeclaringInterface;
            public bool CreatedWithParent;
        }
        readonly Dictionary<Type, ModelNodeInfo> nodeInfos;
        readonly Dictionary<string, ValueInfo> valueInfos = new Dictionary<string, ValueInfo>();
        readonly Dictionary<string, object> defaults = new Dictionary<string, object>();
        readonly Dictionary<string, ChildInfo> childInfos = new Dictionary<string, ChildInfo>();
        readonly Dictionary<string, ChildInfo> listChildInfos = new Dictionary<string, ChildInfo>();
        readonly Dictionary<string, string> xmlNames = new Dictionary<string, string>();

        public ModelNodeInfo() : this(null, new Dictionary<Type, ModelNodeInfo>()) { }
        ModelNodeInfo(Type nodeType, Dictionary<Type, ModelNodeInfo> nodeInfos) {
            NodeType = nodeType;
            this.nodeInfos = nodeInfos;
        }
        public Type NodeType { get; private set; }

        public void AddValueInfo(string name, Type valueType, bool isLocalizable, bool isReadOnly, string domainPath, string converterTypeName) {
            valueInfos[name] = new ValueInfo { Name = name, ValueType = valueType, IsLocalizable = isLocalizable, IsReadOnly = isReadOnly, DomainPath = domainPath, ConverterTypeName = converterTypeName };
        }
        /// <summary>A fixed default, or a calculator (a ModelValueDefaultCalculator or an IModelValueCalculator) run when the value is read.</summary>
        public void AddDefaultValue(string name, object value) { defaults[name] = value; }
        /// <summary>A calculated default; the path names the node the calculation depends on.</summary>
        public void AddDefaultValue(string name, ModelValueDefaultCalculator calculator, string path) { defaults[name] = calculator; }
        public void AddChildInfo(string name, Type nodeType, Type declaringInterface, bool createdWithParent) {
            childInfos[name] = new ChildInfo { Name = name, NodeType = nodeType, DeclaringInterface = declaringInterface, CreatedWithParent = createdWithParent };
        }
        public void AddListChildInfo(string name, Type nodeType, Type declaringInterface) {
            listChildInfos[name] = new ChildInfo { Name = name, NodeType = nodeType, DeclaringInterface = declaringInterface };
        }
        public void AddXmlName(string name, string xmlName) { xmlNames[name] = xmlName; }

        public ValueInfo GetValueInfo(string name) => valueInfos.TryGetValue(name, out var info) ? info : null;
        public ChildInfo GetChildInfo(string name) => childInfos.TryGetValue(name, out var info) ? info : null;
        public string GetXmlName(string name) => xmlNames.TryGetValue(name, out var xmlName) ? xmlName : name;
        public bool HasDefaultValue(string name) => defaults.ContainsKey(name);

        [ThreadStatic] static HashSet<(ModelNode, string)> calculating;
        /// <summary>The default of a value; a calculated default that comes back to itself while it is being calculated gives null.</summary>
        public object GetDefaultValue(ModelNode node, string name) {
            if(!defaults.TryGetValue(name, out object value)) return null;
            if(!(value is ModelValueDefaultCalculator) && !(value is IModelValueCalculator)) return value;
            calculating = calculating ?? new HashSet<(ModelNode, string)>();
            if(!calculating.Add((node, name))) return null;
            try {
                return value is ModelValueDefaultCalculator calculator ? calculator(node) : ((IModelValueCalculator)value).Calculate(node);
            }
            finally {
                calculating.Remove((node, name));
            }
        }

        /// <summary>The node info of another node type, filled once by that type's static InitializeNodeInfo.</summary>
        public ModelNodeInfo GetNodeInfo(Type nodeType) {
            if(nodeType == NodeType) return this;
            if(!nodeInfos.TryGetValue(nodeType, out ModelNodeInfo info)) {
                info = new ModelNodeInfo(nodeType, nodeInfos);
                nodeInfos[nodeType] = info;
                nodeType.GetMethod("InitializeNodeInfo", BindingFlags.Public | BindingFlags.Static, null, new[] { typeof(ModelNodeInfo) }, null)?.Invoke(null, new object[] { info });
            }
            return info;
        }

        /// <summary>Makes a node of the given type through its static Create (or its constructor) with that type's node info.</summary>
        public ModelNode CreateNode(Type nodeType, string nodeId) {
            ModelNodeInfo info = GetNodeInfo(nodeType);
            MethodInfo create = nodeType.GetMethod("Create", BindingFlags.Public | BindingFlags.Static, null, new[] { typeof(ModelNodeInfo), typeof(string) }, null);
            if(create != null) return (ModelNode)create.Invoke(null, new object[] { info, nodeId });
            return (ModelNode)Activator.CreateInstance(nodeType, info, nodeId);
        }
    }

    /// <summary>A node of the application model: values by name over the defaults of its node info, and child nodes.</summary>
    public abstract class ModelNode : IModelNode {
        readonly Dictionary<string, object> values = new Dictionary<string, object>();
        readonly Dictionary<string, ModelNode> children = new Dictionary<string, ModelNode>();

        protected ModelNode(ModelNodeInfo nodeInfo, string nodeId) {
            NodeInfo = nodeInfo;
            Id = nodeId;
        }
        public ModelNodeInfo NodeInfo { get; }
        public string Id { get; }
        public ModelNode Parent { get; internal set; }
        IModelNode IModelNode.Parent => Parent;
        public ModelNode Root {
            get {
                ModelNode node = this;
                while(node.Parent != null) node = node.Parent;
                return node;
            }
        }
        public IModelApplication Application => Root as IModelApplication;

        public T GetValue<T>(string name) {
            object value = values.TryGetValue(name, out object own) ? own : NodeInfo.GetDefaultValue(this, name);
            return ConvertValue<T>(value);
        }
        public void SetValue<T>(string name, T value) { values[name] = value; }

        /// <summary>The child node of that name; a child the node info declares is made on first use.</summary>
        public ModelNode this[string id] {
            get {
                if(children.TryGetValue(id, out ModelNode child)) return child;
                ModelNodeInfo.ChildInfo info = NodeInfo.GetChildInfo(id);
                if(info == null) return FindItem(id);
                child = NodeInfo.CreateNode(info.NodeType, id);
                child.Parent = this;
                children[id] = child;
                return child;
            }
        }
        protected virtual ModelNode FindItem(string id) => null;

        static T ConvertValue<T>(object value) {
            if(value is T typed) return typed;
            if(value == null) return default(T);
            Type target = Nullable.GetUnderlyingType(typeof(T)) ?? typeof(T);
            if(target.IsEnum) {
                if(value is string text) return (T)Enum.Parse(target, text);
                if(value is IConvertible) return (T)Enum.ToObject(target, value);
            }
            if(value is IConvertible && typeof(IConvertible).IsAssignableFrom(target)) {
                try { return (T)Convert.ChangeType(value, target, CultureInfo.InvariantCulture); }
                catch(FormatException) { }
                catch(OverflowException) { }
            }
            return default(T);
        }
        public override string ToString() => Id;
    }

    /// <summary>A node whose items are nodes of one kind, kept in order.</summary>
    public class ModelNodeList<T> : ModelNode, IModelList<T> where T : class {
        readonly List<T> items = new List<T>();
        public ModelNodeList(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }

        protected override ModelNode FindItem(string id) => items.OfType<ModelNode>().FirstOrDefault(n => n.Id == id);

        public T this[int index] { get => items[index]; set { Adopt(value); items[index] = value; } }
        public int Count => items.Count;
        public bool IsReadOnly => false;
        public void Add(T item) { Adopt(item); items.Add(item); }
        public void Insert(int index, T item) { Adopt(item); items.Insert(index, item); }
        public bool Remove(T item) => items.Remove(item);
        public void RemoveAt(int index) => items.RemoveAt(index);
        public void Clear() => items.Clear();
        public bool Contains(T item) => items.Contains(item);
        public int IndexOf(T item) => items.IndexOf(item);
        public void CopyTo(T[] array, int arrayIndex) => items.CopyTo(array, arrayIndex);
        public IEnumerator<T> GetEnumerator() => items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => items.GetEnumerator();
        void Adopt(T item) {
            if(item is ModelNode node) node.Parent = this;
        }
    }

    /// <summary>The root node of an application model.</summary>
    public abstract class ModelApplicationBase : ModelNode {
        protected ModelApplicationBase(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }
    }
}

namespace DevExpress.ExpressApp.Model {
    public interface IModelList<T> : IList<T> { }
}
