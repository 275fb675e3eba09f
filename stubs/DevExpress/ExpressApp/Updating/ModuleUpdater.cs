// Stand-in for the vendor framework (DevExpress XAF): a module's database updater, run before and after the schema update.
namespace DevExpress.ExpressApp.Updating;

public class ModuleUpdater {
    public static readonly ModuleUpdater[] EmptyModuleUpdaters = [];

    public ModuleUpdater(IObjectSpace objectSpace, Version currentDBVersion) {
        ObjectSpace = objectSpace;
        CurrentDBVersion = currentDBVersion;
    }

    public IObjectSpace ObjectSpace { get; }
    /// <summary>The module version stored in the database (0.0.0.0 for a new database).</summary>
    public Version CurrentDBVersion { get; }

    public virtual void UpdateDatabaseBeforeUpdateSchema() { }
    public virtual void UpdateDatabaseAfterUpdateSchema() { }
}
