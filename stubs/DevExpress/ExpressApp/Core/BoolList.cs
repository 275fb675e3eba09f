// Stand-in for the vendor framework (DevExpress XAF): keyed boolean lists (Active, Enabled, AllowEdit) and the user-facing exception.
namespace DevExpress.ExpressApp.Utils {
    /// <summary>True while every item is true (or there is no item); each reason sets or removes its own item.</summary>
    public class BoolList {
        readonly Dictionary<string, bool> items = new();
        bool lastResult = true;

        public BoolList() : this(true) { }
        public BoolList(bool emptyValue) { EmptyValue = emptyValue; lastResult = emptyValue; }

        public bool EmptyValue { get; }

        public bool this[string key] {
            get => !items.TryGetValue(key, out var v) || v;
            set => SetItemValue(key, value);
        }

        public int Count => items.Count;
        public IEnumerable<string> GetKeys() => items.Keys.ToList();
        public bool Contains(string key) => items.ContainsKey(key);

        /// <summary>
        /// Items are always combined with And here. The public BoolList can also combine its items
        /// with Or, through a BoolListOperatorType given to its constructor.
        /// </summary>
        public bool ResultValue => items.Count == 0 ? EmptyValue : items.Values.All(v => v);

        public event EventHandler<EventArgs> ResultValueChanged;
        public event EventHandler<BoolValueChangedEventArgs> Changed;

        public void SetItemValue(string key, bool value) {
            items[key] = value;
            Changed?.Invoke(this, new BoolValueChangedEventArgs(key, value));
            RaiseIfResultChanged();
        }

        public bool RemoveItem(string key) {
            if (!items.Remove(key)) return false;
            RaiseIfResultChanged();
            return true;
        }

        public void Clear() {
            items.Clear();
            RaiseIfResultChanged();
        }

        void RaiseIfResultChanged() {
            var result = ResultValue;
            if (result == lastResult) return;
            lastResult = result;
            ResultValueChanged?.Invoke(this, EventArgs.Empty);
        }

        public static implicit operator bool(BoolList list) => list?.ResultValue ?? false;

        public override string ToString() => ResultValue + (items.Count == 0 ? "" : " (" + string.Join(", ", items.Select(kv => kv.Key + "=" + kv.Value)) + ")");
    }

    public sealed class BoolValueChangedEventArgs : EventArgs {
        public BoolValueChangedEventArgs(string key, bool newValue) { Key = key; NewValue = newValue; }
        public string Key { get; }
        public bool NewValue { get; }
    }
}

namespace DevExpress.ExpressApp {
    /// <summary>An error whose message is meant for the user as it is.</summary>
    public class UserFriendlyException : Exception {
        public UserFriendlyException(string message) : base(message) { }
        public UserFriendlyException(string message, Exception innerException) : base(message, innerException) { }
        public UserFriendlyException(Exception innerException) : base(innerException.Message, innerException) { }
    }
}
