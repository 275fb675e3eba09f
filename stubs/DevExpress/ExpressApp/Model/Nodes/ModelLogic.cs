// Stand-in for the vendor's model domain-logic helpers: what the node classes' default calculators read from a node.
using System.Collections;
using System.Text.RegularExpressions;

namespace DevExpress.ExpressApp.Model.Core {
    /// <summary>A list computed from other nodes (it is not a node of its own).</summary>
    public class CalculatedModelNodeList<T> : List<T>, IModelList<T> {
        public CalculatedModelNodeList() { }
        public CalculatedModelNodeList(IEnumerable<T> items) : base(items) { }
    }

    /// <summary>Plain reads over the node tree that the domain-logic classes share.</summary>
    static class NodeLogic {
        /// <summary>A value the node registers; null/default when the node is not a model node or has no such value.</summary>
        public static T Value<T>(object node, string name) =>
            node is ModelNode modelNode && (modelNode.NodeInfo.GetValueInfo(name) != null || modelNode.NodeInfo.HasDefaultValue(name)) ? modelNode.GetValue<T>(name) : default(T);
        public static ModelNode Child(object node, string name) =>
            node is ModelNode modelNode && modelNode.NodeInfo.GetChildInfo(name) != null ? modelNode[name] : null;
        public static string Id(object node) => (node as ModelNode)?.Id;
        /// <summary>The position of the node among its parent's items, or null when it is not in a list.</summary>
        public static object Index(object node) {
            IList list = (node as ModelNode)?.Parent as IList;
            int index = list?.IndexOf(node) ?? -1;
            return index < 0 ? null : (object)index;
        }
        /// <summary>The nearest node above this one (this one excluded) that is a T.</summary>
        public static T Ancestor<T>(object node) where T : class {
            for(ModelNode current = (node as ModelNode)?.Parent; current != null; current = current.Parent)
                if(current is T found) return found;
            return null;
        }
        public static IModelApplication Application(object node) => (node as ModelNode)?.Application;
        /// <summary>A caption made from an identifier: "FirstName" gives "First Name", "Sales.Order" gives "Order".</summary>
        public static string Caption(string id) {
            if(string.IsNullOrEmpty(id)) return id;
            string name = id.Substring(id.LastIndexOf('.') + 1);
            return Regex.Replace(name, "(?<=[a-z0-9])(?=[A-Z])|(?<=[A-Z])(?=[A-Z][a-z])", " ").Replace('_', ' ');
        }
        public static IEnumerable<T> Items<T>(object list) => (list as IEnumerable)?.OfType<T>() ?? Enumerable.Empty<T>();
        public static IModelList<T> List<T>(IEnumerable<T> items) => new CalculatedModelNodeList<T>(items);
        /// <summary>All nodes of the application's Views list that are a T.</summary>
        public static IEnumerable<T> Views<T>(object node) => Items<T>(Child(Application(node), "Views"));
        public static Type FindType(string fullName) =>
            string.IsNullOrEmpty(fullName) ? null : AppDomain.CurrentDomain.GetAssemblies().Select(a => a.GetType(fullName, false)).FirstOrDefault(t => t != null);
    }
}
