// Stand-in for the vendor framework (DevExpress XAF XPO): the object space over an XPO UnitOfWork and its provider.
using System.Collections;
using DevExpress.Data.Filtering;
using DevExpress.ExpressApp.DC;
using DevExpress.Xpo;

namespace DevExpress.ExpressApp.Xpo {
    /// <summary>An object space whose objects live in one UnitOfWork: its changes are the session's, CommitChanges commits it.</summary>
    public class XPObjectSpace : BaseObjectSpace {
        public XPObjectSpace(ITypesInfo typesInfo, UnitOfWork session) : base(typesInfo) {
            Session = session ?? throw new ArgumentNullException(nameof(session));
            Session.ObjectChanged += Session_ObjectChanged;
            Session.ObjectSaving += Session_ObjectSaving;
            Session.ObjectSaved += Session_ObjectSaved;
        }

        public UnitOfWork Session { get; }

        /// <summary>
        /// CommitChanges first checks the validation rules of the objects to save in the Save context and refuses with a
        /// <see cref="global::DevExpress.Persistent.Validation.ValidationException"/> (the rules' messages). Off in the
        /// object space of a database update, whose seed data is written as given.
        /// </summary>
        public bool ValidatesOnCommit { get; set; } = true;

        /// <summary>Makes the tables of the given classes (all classes the session knows when none are given) exist with all their columns.</summary>
        public void UpdateSchema(params Type[] types) => Session.UpdateSchema(types);

        void Session_ObjectChanged(object sender, ObjectChangeEventArgs e) =>
            OnObjectChanged(new ObjectChangedEventArgs(e.Object, e.PropertyName, e.OldValue, e.NewValue));

        void Session_ObjectSaving(object sender, ObjectChangeEventArgs e) => OnObjectSaving(e.Object);
        void Session_ObjectSaved(object sender, ObjectChangeEventArgs e) => OnObjectSaved(e.Object);

        public override bool IsModified => base.IsModified || Session.HasChangesInTransaction;

        public override IList ModifiedObjects => Session.GetObjectsToSave().Cast<object>().Concat(Session.GetObjectsToDelete().Cast<object>()).ToList();

        public override bool CanInstantiate(Type type) => typeof(PersistentBase).IsAssignableFrom(type) && !type.IsAbstract;

        public override object CreateObject(Type type) => Session.Dictionary.GetClassInfo(type).CreateNewObject(Session);

        public override IList GetObjects(Type type, CriteriaOperator criteria = null, bool inTransaction = false) =>
            Session.GetObjectsCore(Session.GetClassInfo(type), criteria, null, 0, inTransaction);

        public override IQueryable<T> GetObjectsQuery<T>(bool inTransaction = false) => new XPQuery<T>(Session, inTransaction);

        public override object GetObjectByKey(Type type, object key) => Session.GetObjectByKey(type, key);

        public override object GetObject(object obj) {
            if (obj is not PersistentBase p) return obj;
            if (ReferenceEquals(p.Session, Session)) return p;
            return Session.GetObjectByKey(p.GetType(), p.Session.GetKeyValue(p));
        }

        public override object GetKeyValue(object obj) => Session.GetKeyValue(obj);

        public override object Evaluate(Type objectType, CriteriaOperator expression, CriteriaOperator criteria) =>
            Session.Evaluate(objectType, expression, criteria);

        public override bool IsNewObject(object obj) => Session.IsNewObject(obj);
        public override bool IsDeletedObject(object obj) => Session.IsObjectMarkedDeleted(obj);
        public override bool IsObjectToSave(object obj) => Session.IsObjectToSave(obj);

        public override void SetModified(object obj) {
            if (obj is PersistentBase p) Session.Save(p);
            base.SetModified(obj);
        }

        public override void Delete(object obj) {
            if (obj is IList list) { Session.Delete(list); return; }
            Session.Delete(obj);
            OnObjectDeleted(new[] { obj });
        }

        protected override void DoCommit() {
            if (ValidatesOnCommit)
                global::DevExpress.Persistent.Validation.Validator.RuleSet.ValidateAll(this, Session.GetObjectsToSave(), global::DevExpress.Persistent.Validation.DefaultContexts.Save);
            Session.CommitChanges();
        }
        protected override void DoRollback() => Session.RollbackTransaction();

        protected override void DoRefresh() {
            Session.RollbackTransaction();
            Session.ReloadLoadedObjects();
        }

        public override void ReloadObject(object obj) => Session.Reload(obj);

        protected override void Dispose(bool disposing) {
            Session.ObjectChanged -= Session_ObjectChanged;
            Session.ObjectSaving -= Session_ObjectSaving;
            Session.ObjectSaved -= Session_ObjectSaved;
            Session.Dispose();
        }
    }

    /// <summary>
    /// Makes XPObjectSpaces over one data layer: the one given, or the PostgreSQL store of a connection string (tables
    /// made or extended as classes are first used, see <see cref="global::DevExpress.Xpo.DB.PostgreSqlConnectionProvider"/>).
    /// </summary>
    public class XPObjectSpaceProvider : IObjectSpaceProvider {
        public XPObjectSpaceProvider(IDataLayer dataLayer, ITypesInfo typesInfo = null) {
            DataLayer = dataLayer ?? throw new ArgumentNullException(nameof(dataLayer));
            TypesInfo = typesInfo ?? XafTypesInfo.Instance;
        }

        /// <summary>Over the PostgreSQL database of the connection string (the connection itself is not used: the store opens its own).</summary>
        public XPObjectSpaceProvider(string connectionString, global::System.Data.IDbConnection connection)
            : this(XpoDefault.GetDataLayer(connectionString, global::DevExpress.Xpo.DB.AutoCreateOption.DatabaseAndSchema)) { }

        public XPObjectSpaceProvider(string connectionString) : this(connectionString, null) { }

        public IDataLayer DataLayer { get; }
        public ITypesInfo TypesInfo { get; }
        public global::DevExpress.Xpo.Metadata.XPDictionary XPDictionary => DataLayer.Dictionary;
        public bool Handles(Type type) => typeof(PersistentBase).IsAssignableFrom(type);
        public IObjectSpace CreateObjectSpace() => new XPObjectSpace(TypesInfo, new UnitOfWork(DataLayer));

        /// <summary>An object space for a database update: no validation on commit; with allowUpdateSchema the schema is updated first.</summary>
        public IObjectSpace CreateUpdatingObjectSpace(bool allowUpdateSchema) {
            if (allowUpdateSchema) UpdateSchema();
            return new XPObjectSpace(TypesInfo, new UnitOfWork(DataLayer)) { ValidatesOnCommit = false };
        }

        /// <summary>
        /// Makes the tables exist with all their columns: of the given classes, else of the persistent types the types
        /// info knows; with every persistent class their members reach (references, collection elements).
        /// </summary>
        public void UpdateSchema(params Type[] types) {
            var dictionary = DataLayer.Dictionary;
            var start = types is { Length: > 0 } ? types : TypesInfo.PersistentTypes.Select(t => t.Type).ToArray();
            var classes = start.Select(dictionary.QueryClassInfo).Where(c => c != null).ToList();
            var all = new HashSet<global::DevExpress.Xpo.Metadata.XPClassInfo>();
            var pending = new Queue<global::DevExpress.Xpo.Metadata.XPClassInfo>(classes);
            while (pending.Count > 0) {
                var c = pending.Dequeue();
                if (!all.Add(c)) continue;
                foreach (var m in c.Members) {
                    var reached = m.ReferenceType ?? (m.IsCollection ? dictionary.QueryClassInfo(m.CollectionElementType) : null);
                    if (reached != null) pending.Enqueue(reached);
                }
            }
            using var session = new UnitOfWork(DataLayer);
            session.UpdateSchema(all.Where(c => c.IsPersistent).Select(c => c.ClassType).ToArray());
        }

        public void Dispose() { }
    }

    /// <summary>
    /// Lets [PersistentAlias] members stand in criteria. In this stand-in the criteria evaluator reads an alias member
    /// as its expression (the session's member resolver), so the types need no change here.
    /// </summary>
    public static class CalculatedPersistentAliasHelper {
        public static void CustomizeTypesInfo(ITypesInfo typesInfo) { }
    }
}
