// Stand-in for the third-party LlamachantFramework add-on: update scripts, the manager that finds them and the updater that runs each once and records it.
using System.Reflection;
using DevExpress.Data.Filtering;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Updating;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.BaseImpl;
using DevExpress.Xpo;
using LlamachantFramework.UpdateScripts.Interfaces;
using LlamachantFramework.UpdateScripts.Utils;

namespace LlamachantFramework.UpdateScripts.Interfaces {
    /// <summary>When a script runs: PreUpdate before the schema is updated; every other kind after it.</summary>
    public enum IUpdateScriptType { PreUpdate, PostUpdate, OnDatabaseUpdate, Agnostic, DataSeed, SeedData, Seed, Data }

    /// <summary>A piece of database update code that runs once per database.</summary>
    public interface IUpdateScript {
        /// <summary>Identifies the script in the record of scripts already run.</summary>
        string UpdateID { get; }
        string Description { get; }
        DateTime CreatedDate { get; }
        IUpdateScriptType ScriptType { get; }
        /// <summary>Does the update and returns what it did (kept in the record).</summary>
        string Run(IObjectSpace space, Version databaseVersion);
    }

    /// <summary>A module that has update scripts.</summary>
    public interface IUpdateScriptProvider {
        IList<IUpdateScript> GetPreUpdateScripts();
        IList<IUpdateScript> GetPostUpdateScripts();
    }
}

namespace LlamachantFramework.UpdateScripts.Utils {
    /// <summary>Finds the update scripts of the application's modules.</summary>
    public sealed class UpdateScriptManager {
        static readonly Dictionary<ModuleList, UpdateScriptManager> instances = new();

        UpdateScriptManager(ModuleList modules) { Modules = modules; }

        public ModuleList Modules { get; }
        public XafApplication Application { get; private set; }

        /// <summary>The one manager of a module list.</summary>
        public static UpdateScriptManager GetInstance(ModuleList modules) {
            if (modules is null) return null;
            lock (instances) {
                if (!instances.TryGetValue(modules, out var manager)) instances[modules] = manager = new UpdateScriptManager(modules);
                return manager;
            }
        }

        public void Initialize(XafApplication application) => Application = application;

        public static bool RunsBeforeSchemaUpdate(IUpdateScriptType type) => type == IUpdateScriptType.PreUpdate;

        /// <summary>
        /// The scripts of the assembly (public classes with a parameterless constructor) that run in the same phase as
        /// <paramref name="type"/>: PreUpdate finds the PreUpdate scripts, any other kind finds all the others.
        /// </summary>
        public IList<IUpdateScript> FindUpdateScriptsInAssembly(Assembly assembly, IUpdateScriptType type) {
            bool before = RunsBeforeSchemaUpdate(type);
            return assembly.GetTypes()
                .Where(t => t.IsClass && !t.IsAbstract && typeof(IUpdateScript).IsAssignableFrom(t) && t.GetConstructor(Type.EmptyTypes) != null)
                .Select(t => (IUpdateScript)Activator.CreateInstance(t))
                .Where(s => RunsBeforeSchemaUpdate(s.ScriptType) == before)
                .ToList();
        }

        /// <summary>The scripts of every module that provides some, for one phase, oldest first (CreatedDate, then UpdateID).</summary>
        public IList<IUpdateScript> GetScripts(bool beforeSchemaUpdate) =>
            Modules.OfType<IUpdateScriptProvider>()
                .SelectMany(p => beforeSchemaUpdate ? p.GetPreUpdateScripts() : p.GetPostUpdateScripts())
                .GroupBy(s => s.UpdateID).Select(g => g.First())
                .OrderBy(s => s.CreatedDate).ThenBy(s => s.UpdateID, StringComparer.Ordinal)
                .ToList();
    }
}

namespace LlamachantFramework.UpdateScripts.Xpo {
    public sealed class LlamachantFrameworkUpdateScriptsModuleXpo : ModuleBase { }

    /// <summary>The record that a script ran on this database, with what it returned.</summary>
    [Persistent("UpdateScriptResult")]
    public class UpdateScriptResult : BaseObject {
        string updateID, description, scriptType, result;
        DateTime createdDate, runOn;

        public UpdateScriptResult(Session session) : base(session) { }

        [Size(100), Indexed(Unique = true)]
        public string UpdateID { get => updateID; set => SetPropertyValue(nameof(UpdateID), ref updateID, value); }

        [Size(SizeAttribute.Unlimited)]
        public string Description { get => description; set => SetPropertyValue(nameof(Description), ref description, value); }

        public DateTime CreatedDate { get => createdDate; set => SetPropertyValue(nameof(CreatedDate), ref createdDate, value); }

        [Size(50)]
        public string ScriptType { get => scriptType; set => SetPropertyValue(nameof(ScriptType), ref scriptType, value); }

        public DateTime RunOn { get => runOn; set => SetPropertyValue(nameof(RunOn), ref runOn, value); }

        [Size(SizeAttribute.Unlimited)]
        public string Result { get => result; set => SetPropertyValue(nameof(Result), ref result, value); }
    }
}

namespace LlamachantFramework.UpdateScripts.Xpo.DatabaseUpdate {
    /// <summary>
    /// Runs the modules' update scripts: the PreUpdate ones before the schema update, the others after it, oldest
    /// first. A script that has a record is skipped; one that ran gets a record with its result. A script that
    /// throws has its changes rolled back and no record, so it runs again at the next update.
    /// </summary>
    public class Updater : ModuleUpdater {
        readonly UpdateScriptManager manager;

        public Updater(IObjectSpace objectSpace, Version currentDBVersion, UpdateScriptManager manager) : base(objectSpace, currentDBVersion) {
            this.manager = manager;
        }

        public override void UpdateDatabaseBeforeUpdateSchema() {
            base.UpdateDatabaseBeforeUpdateSchema();
            RunScripts(beforeSchemaUpdate: true);
        }

        public override void UpdateDatabaseAfterUpdateSchema() {
            base.UpdateDatabaseAfterUpdateSchema();
            RunScripts(beforeSchemaUpdate: false);
        }

        void RunScripts(bool beforeSchemaUpdate) {
            if (manager is null) return;
            foreach (var script in manager.GetScripts(beforeSchemaUpdate)) {
                if (ObjectSpace.FindObject<UpdateScriptResult>(CriteriaOperator.Parse("UpdateID = ?", script.UpdateID)) != null) continue;
                string result;
                try {
                    result = script.Run(ObjectSpace, CurrentDBVersion);
                } catch (Exception ex) {
                    ObjectSpace.Rollback();
                    Tracing.Tracer.LogText($"Update script {script.UpdateID} ({script.Description}) failed and will run again: {ex}");
                    continue;
                }
                var record = ObjectSpace.CreateObject<UpdateScriptResult>();
                record.UpdateID = script.UpdateID;
                record.Description = script.Description;
                record.CreatedDate = script.CreatedDate;
                record.ScriptType = script.ScriptType.ToString();
                record.RunOn = DateTime.Now;
                record.Result = result;
                ObjectSpace.CommitChanges();
                Tracing.Tracer.LogText($"Update script {script.UpdateID} ({script.Description}): {result}");
            }
        }
    }
}

namespace Llamachant.ExpressApp.UpdateScripts.Xpo {
    // Imported by the module, nothing in it is called; the type only makes the namespace exist in this assembly.
    static class NamespaceMarker { }
}
