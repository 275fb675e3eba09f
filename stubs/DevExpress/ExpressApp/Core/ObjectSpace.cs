// Stand-in for the vendor framework (DevExpress XAF): object spaces, the unit of work the application and its controllers edit objects in.
using System.Collections;
using System.ComponentModel;
using System.Linq.Expressions;
using DevExpress.Data.Filtering;
using DevExpress.Data.Filtering.Helpers;
using DevExpress.ExpressApp.DC;

namespace DevExpress.ExpressApp {
    public class ObjectChangedEventArgs : EventArgs {
        public ObjectChangedEventArgs(object obj, string propertyName, object oldValue, object newValue) {
            Object = obj; PropertyName = propertyName; OldValue = oldValue; NewValue = newValue;
        }
        public object Object { get; }
        public string PropertyName { get; }
        public IMemberInfo MemberInfo => Object is null || PropertyName is null ? null : XafTypesInfo.Instance.FindTypeInfo(Object.GetType())?.FindMember(PropertyName);
        public object OldValue { get; }
        public object NewValue { get; }
    }

    public class ObjectManipulatingEventArgs : EventArgs {
        public ObjectManipulatingEventArgs(object obj) { Object = obj; }
        public object Object { get; }
    }

    public class ObjectsManipulatingEventArgs : EventArgs {
        public ObjectsManipulatingEventArgs(IList objects) { Objects = objects; }
        public IList Objects { get; }
    }

    public class ObjectsGettingEventArgs : EventArgs {
        public ObjectsGettingEventArgs(Type objectType, CriteriaOperator criteria) { ObjectType = objectType; Criteria = criteria; }
        public Type ObjectType { get; }
        public CriteriaOperator Criteria { get; }
        /// <summary>Set by a handler: the objects to return.</summary>
        public IList Objects { get; set; }
    }

    /// <summary>A unit of work over objects of some types: reads, creates, changes, deletes and commits them together.</summary>
    public interface IObjectSpace : IDisposable {
        IServiceProvider ServiceProvider { get; set; }
        ITypesInfo TypesInfo { get; }
        bool IsModified { get; }
        bool IsDisposed { get; }
        IList ModifiedObjects { get; }

        bool CanInstantiate(Type type);
        bool IsKnownType(Type type);
        object CreateObject(Type type);
        T CreateObject<T>();

        IList GetObjects(Type type, CriteriaOperator criteria = null, bool inTransaction = false);
        IList<T> GetObjects<T>(CriteriaOperator criteria = null, bool inTransaction = false);
        IQueryable<T> GetObjectsQuery<T>(bool inTransaction = false);
        T FirstOrDefault<T>(Expression<Func<T, bool>> criteriaExpression, bool inTransaction = false);
        object FindObject(Type type, CriteriaOperator criteria, bool inTransaction = false);
        T FindObject<T>(CriteriaOperator criteria, bool inTransaction = false);
        object GetObjectByKey(Type type, object key);
        T GetObjectByKey<T>(object key);
        object GetObject(object obj);
        T GetObject<T>(T obj);
        object GetKeyValue(object obj);
        object Evaluate(Type objectType, CriteriaOperator expression, CriteriaOperator criteria);

        bool IsNewObject(object obj);
        bool IsDeletedObject(object obj);
        bool IsObjectToSave(object obj);
        void SetModified(object obj);
        void Delete(object obj);
        void CommitChanges();
        void Rollback();
        void Refresh();
        void ReloadObject(object obj);

        event EventHandler<ObjectChangedEventArgs> ObjectChanged;
        event EventHandler<ObjectManipulatingEventArgs> ObjectSaving;
        event EventHandler<ObjectManipulatingEventArgs> ObjectSaved;
        event EventHandler<ObjectsManipulatingEventArgs> ObjectDeleted;
        event EventHandler<CancelEventArgs> Committing;
        event EventHandler Committed;
        event EventHandler RolledBack;
        event EventHandler Reloaded;
        event EventHandler ModifiedChanged;
        event EventHandler Disposed;
    }

    public interface IObjectSpaceProvider : IDisposable {
        ITypesInfo TypesInfo { get; }
        /// <summary>True when the object spaces of this provider keep objects of the type.</summary>
        bool Handles(Type type);
        IObjectSpace CreateObjectSpace();
        IObjectSpace CreateUpdatingObjectSpace(bool allowUpdateSchema);
    }

    /// <summary>What every object space does the same way: the events, the modified flag and LINQ through GetObjects.</summary>
    public abstract class BaseObjectSpace : IObjectSpace {
        bool isModified;

        protected BaseObjectSpace(ITypesInfo typesInfo) { TypesInfo = typesInfo ?? XafTypesInfo.Instance; }

        public IServiceProvider ServiceProvider { get; set; }
        public ITypesInfo TypesInfo { get; }
        public bool IsDisposed { get; private set; }

        public virtual bool IsModified => isModified;

        protected void SetIsModified(bool value) {
            if (isModified == value) return;
            isModified = value;
            ModifiedChanged?.Invoke(this, EventArgs.Empty);
        }

        public abstract IList ModifiedObjects { get; }
        public abstract bool CanInstantiate(Type type);
        public virtual bool IsKnownType(Type type) => CanInstantiate(type);
        public abstract object CreateObject(Type type);
        public T CreateObject<T>() => (T)CreateObject(typeof(T));

        public abstract IList GetObjects(Type type, CriteriaOperator criteria = null, bool inTransaction = false);
        public IList<T> GetObjects<T>(CriteriaOperator criteria = null, bool inTransaction = false) => GetObjects(typeof(T), criteria, inTransaction).Cast<T>().ToList();
        public virtual IQueryable<T> GetObjectsQuery<T>(bool inTransaction = false) => GetObjects<T>(null, inTransaction).AsQueryable();

        public T FirstOrDefault<T>(Expression<Func<T, bool>> criteriaExpression, bool inTransaction = false) =>
            GetObjectsQuery<T>(inTransaction).FirstOrDefault(criteriaExpression);

        public virtual object FindObject(Type type, CriteriaOperator criteria, bool inTransaction = false) =>
            GetObjects(type, criteria, inTransaction).Cast<object>().FirstOrDefault();

        public T FindObject<T>(CriteriaOperator criteria, bool inTransaction = false) => (T)FindObject(typeof(T), criteria, inTransaction);

        public abstract object GetObjectByKey(Type type, object key);
        public T GetObjectByKey<T>(object key) => (T)GetObjectByKey(typeof(T), key);
        public abstract object GetObject(object obj);
        public T GetObject<T>(T obj) => (T)GetObject((object)obj);
        public abstract object GetKeyValue(object obj);

        public virtual object Evaluate(Type objectType, CriteriaOperator expression, CriteriaOperator criteria) =>
            CriteriaEvaluator.Evaluate(expression, GetObjects(objectType, criteria));

        public abstract bool IsNewObject(object obj);
        public abstract bool IsDeletedObject(object obj);
        public virtual bool IsObjectToSave(object obj) => ModifiedObjects.Contains(obj);

        public virtual void SetModified(object obj) => SetIsModified(true);

        public abstract void Delete(object obj);

        public void CommitChanges() {
            var cancel = new CancelEventArgs();
            Committing?.Invoke(this, cancel);
            if (cancel.Cancel) return;
            DoCommit();
            SetIsModified(false);
            Committed?.Invoke(this, EventArgs.Empty);
        }

        protected abstract void DoCommit();

        public void Rollback() {
            DoRollback();
            SetIsModified(false);
            RolledBack?.Invoke(this, EventArgs.Empty);
        }

        protected abstract void DoRollback();

        public void Refresh() {
            DoRefresh();
            SetIsModified(false);
            Reloaded?.Invoke(this, EventArgs.Empty);
        }

        protected abstract void DoRefresh();

        public abstract void ReloadObject(object obj);

        protected void OnObjectChanged(ObjectChangedEventArgs e) {
            ObjectChanged?.Invoke(this, e);
            SetIsModified(true);
        }

        protected void OnObjectSaving(object obj) => ObjectSaving?.Invoke(this, new ObjectManipulatingEventArgs(obj));
        protected void OnObjectSaved(object obj) => ObjectSaved?.Invoke(this, new ObjectManipulatingEventArgs(obj));
        protected void OnObjectDeleted(IList objects) => ObjectDeleted?.Invoke(this, new ObjectsManipulatingEventArgs(objects));

        public event EventHandler<ObjectChangedEventArgs> ObjectChanged;
        public event EventHandler<ObjectManipulatingEventArgs> ObjectSaving;
        public event EventHandler<ObjectManipulatingEventArgs> ObjectSaved;
        public event EventHandler<ObjectsManipulatingEventArgs> ObjectDeleted;
        public event EventHandler<CancelEventArgs> Committing;
        public event EventHandler Committed;
        public event EventHandler RolledBack;
        public event EventHandler Reloaded;
        public event EventHandler ModifiedChanged;
        public event EventHandler Disposed;

        public void Dispose() {
            if (IsDisposed) return;
            Dispose(true);
            IsDisposed = true;
            Disposed?.Invoke(this, EventArgs.Empty);
        }

        protected virtual void Dispose(bool disposing) { }
    }

    /// <summary>
    /// Keeps non-persistent objects (plain classes, [DomainComponent]) made or handed to it; persistent types are
    /// read through the additional object spaces. Changes of objects that raise PropertyChanged become ObjectChanged.
    /// </summary>
    public class NonPersistentObjectSpace : BaseObjectSpace {
        readonly List<object> objects = new();
        readonly HashSet<object> newObjects = new();
        readonly HashSet<object> modified = new();
        readonly HashSet<object> deleted = new();

        public NonPersistentObjectSpace(ITypesInfo typesInfo) : base(typesInfo) { }

        public List<IObjectSpace> AdditionalObjectSpaces { get; } = new();
        public bool AutoCommitAdditionalObjectSpaces { get; set; }
        public bool AutoDisposeAdditionalObjectSpaces { get; set; } = true;

        public event EventHandler<ObjectsGettingEventArgs> ObjectsGetting;

        IObjectSpace SpaceFor(Type type) => AdditionalObjectSpaces.FirstOrDefault(s => s.CanInstantiate(type));

        public override IList ModifiedObjects => modified.Concat(deleted).ToList();

        public override bool CanInstantiate(Type type) => !typeof(global::DevExpress.Xpo.PersistentBase).IsAssignableFrom(type) && !type.IsAbstract && !type.IsInterface;

        public override object CreateObject(Type type) {
            if (SpaceFor(type) is { } other && !CanInstantiate(type)) return other.CreateObject(type);
            var obj = Activator.CreateInstance(type);
            newObjects.Add(obj);
            Track(obj);
            return obj;
        }

        /// <summary>Takes an object made elsewhere into this space so its changes are reported here.</summary>
        public void AcceptObject(object obj) => Track(obj);

        void Track(object obj) {
            if (objects.Contains(obj)) return;
            objects.Add(obj);
            if (obj is INotifyPropertyChanged npc) npc.PropertyChanged += Object_PropertyChanged;
        }

        void Object_PropertyChanged(object sender, PropertyChangedEventArgs e) {
            modified.Add(sender);
            OnObjectChanged(new ObjectChangedEventArgs(sender, e.PropertyName, null, null));
        }

        public override IList GetObjects(Type type, CriteriaOperator criteria = null, bool inTransaction = false) {
            if (!CanInstantiate(type) && SpaceFor(type) is { } other) return other.GetObjects(type, criteria, inTransaction);
            var args = new ObjectsGettingEventArgs(type, criteria);
            ObjectsGetting?.Invoke(this, args);
            var source = args.Objects?.Cast<object>() ?? objects.Where(type.IsInstanceOfType);
            if (args.Objects != null) foreach (var o in args.Objects) Track(o);
            return source.Where(o => !deleted.Contains(o) && CriteriaEvaluator.Fit(criteria, o)).ToList();
        }

        public override object GetObjectByKey(Type type, object key) {
            if (!CanInstantiate(type) && SpaceFor(type) is { } other) return other.GetObjectByKey(type, key);
            var keyMember = TypesInfo.FindTypeInfo(type)?.KeyMember;
            return keyMember is null ? null : objects.FirstOrDefault(o => type.IsInstanceOfType(o) && Equals(keyMember.GetValue(o), key));
        }

        public override object GetObject(object obj) {
            if (obj is null) return null;
            if (!CanInstantiate(obj.GetType()) && SpaceFor(obj.GetType()) is { } other) return other.GetObject(obj);
            Track(obj);
            return obj;
        }

        public override object GetKeyValue(object obj) {
            if (obj is null) return null;
            if (!CanInstantiate(obj.GetType()) && SpaceFor(obj.GetType()) is { } other) return other.GetKeyValue(obj);
            return TypesInfo.FindTypeInfo(obj.GetType())?.KeyMember?.GetValue(obj);
        }

        public override bool IsNewObject(object obj) => newObjects.Contains(obj) || (SpaceFor(obj?.GetType() ?? typeof(object))?.IsNewObject(obj) ?? false);
        public override bool IsDeletedObject(object obj) => deleted.Contains(obj);

        public override void SetModified(object obj) {
            if (obj != null) modified.Add(obj);
            base.SetModified(obj);
        }

        public override void Delete(object obj) {
            if (obj != null && !CanInstantiate(obj.GetType()) && SpaceFor(obj.GetType()) is { } other) { other.Delete(obj); return; }
            deleted.Add(obj);
            SetIsModified(true);
            OnObjectDeleted(new[] { obj });
        }

        protected override void DoCommit() {
            foreach (var o in modified.Where(o => !deleted.Contains(o)).ToList()) { OnObjectSaving(o); OnObjectSaved(o); }
            foreach (var d in deleted) { objects.Remove(d); if (d is INotifyPropertyChanged npc) npc.PropertyChanged -= Object_PropertyChanged; }
            modified.Clear(); deleted.Clear(); newObjects.Clear();
            if (AutoCommitAdditionalObjectSpaces) foreach (var s in AdditionalObjectSpaces) s.CommitChanges();
        }

        protected override void DoRollback() {
            modified.Clear(); deleted.Clear();
            foreach (var s in AdditionalObjectSpaces) s.Rollback();
        }

        protected override void DoRefresh() {
            foreach (var s in AdditionalObjectSpaces) s.Refresh();
        }

        public override void ReloadObject(object obj) {
            if (obj != null && !CanInstantiate(obj.GetType())) SpaceFor(obj.GetType())?.ReloadObject(obj);
        }

        protected override void Dispose(bool disposing) {
            foreach (var o in objects) if (o is INotifyPropertyChanged npc) npc.PropertyChanged -= Object_PropertyChanged;
            if (AutoDisposeAdditionalObjectSpaces) foreach (var s in AdditionalObjectSpaces) s.Dispose();
        }
    }

    public class NonPersistentObjectSpaceProvider : IObjectSpaceProvider {
        public NonPersistentObjectSpaceProvider(ITypesInfo typesInfo) { TypesInfo = typesInfo ?? XafTypesInfo.Instance; }
        public ITypesInfo TypesInfo { get; }
        public bool Handles(Type type) => !typeof(global::DevExpress.Xpo.PersistentBase).IsAssignableFrom(type);
        public IObjectSpace CreateObjectSpace() => new NonPersistentObjectSpace(TypesInfo);
        public IObjectSpace CreateUpdatingObjectSpace(bool allowUpdateSchema) => CreateObjectSpace();
        public void Dispose() { }
    }
}
