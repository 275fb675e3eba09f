/*
 * Prepares the database around schema updates. Before the schema changes, it widens two PostgreSQL
 * columns through guarded SQL blocks. Afterwards it fetches the three settings objects, makes sure
 * five named permission roles exist, and sets the employee role as the default role. Each role
 * helper finds a role by exact name and creates it only if missing, so permissions set at creation
 * are not reapplied to an existing role.
 */
using System;
using System.Linq;
using DevExpress.Data.Filtering;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.BaseImpl;
using DevExpress.Persistent.BaseImpl.PermissionPolicy;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Security;
using DevExpress.ExpressApp.Updating;
using cydevex.Module.BusinessObjects;
using cydevex.Module.BusinessObjects.System;
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.BusinessObjects.Purchasing;

namespace cydevex.Module.DatabaseUpdate;

// For more typical usage scenarios, be sure to check out https://docs.devexpress.com/eXpressAppFramework/DevExpress.ExpressApp.Updating.ModuleUpdater
public class Updater : ModuleUpdater {
	public Updater(IObjectSpace objectSpace, Version currentDBVersion) :
		base(objectSpace, currentDBVersion) {
	}
	public override void UpdateDatabaseAfterUpdateSchema() {
		base.UpdateDatabaseAfterUpdateSchema();

		CYDEVEX_Settings settings = CYDEVEX_Settings.GetInstance(ObjectSpace);
		HR_Settings hrSettings = HR_Settings.GetInstance(ObjectSpace);
		Purchasing_Settings purchasingSettings = Purchasing_Settings.GetInstance(ObjectSpace);

		PermissionPolicyRole employeeRole = CreateEmployeeRole();
		CreateAdminRole();
		CreateHRRole();
		CreateManagerRole();
		CreateSkladistarRole();
		// DefaultRole is assigned on every run, so whatever default role was set in the database
		// is replaced by "Zaposlenik" each time.
		settings.DefaultRole = employeeRole;

		// The roles created above are unsaved until this call, so an exception before it leaves
		// them unpersisted.
		ObjectSpace.CommitChanges(); //This line persists created object(s).
	}

	/// <summary>
	/// Creates a role with only its name and no permissions, and hands it back typed as object.
	/// </summary>
	private object CreateSkladistarRole() {
		PermissionPolicyRole role = ObjectSpace.FirstOrDefault<PermissionPolicyRole>(r => r.Name == "Skladištar");
		if (role == null) {
			role = ObjectSpace.CreateObject<PermissionPolicyRole>();
			role.Name = "Skladištar";
		}
		return role;
	}
	/// <summary>
	/// The raw SQL runs only when the object space is XPO-based. With any other object space, this
	/// method does nothing beyond the base call.
	/// </summary>
	public override void UpdateDatabaseBeforeUpdateSchema() {
		base.UpdateDatabaseBeforeUpdateSchema();

		if (ObjectSpace is DevExpress.ExpressApp.Xpo.XPObjectSpace xpObjectSpace) {
			// The DO block checks information_schema first, so the ALTER runs only while Oib is
			// varchar shorter than 50. For example, varchar(20) becomes varchar(50), while
			// varchar(100) or an already widened column is left alone, so reruns change nothing.
			xpObjectSpace.Session.ExecuteNonQuery(@"DO $$
BEGIN
    IF EXISTS (
        SELECT 1
        FROM information_schema.columns
        WHERE table_schema = 'public'
          AND table_name = 'CRM_Company'
          AND column_name = 'Oib'
          AND data_type = 'character varying'
          AND character_maximum_length < 50
    ) THEN
        ALTER TABLE public.""CRM_Company""
        ALTER COLUMN ""Oib"" TYPE varchar(50);
    END IF;
END $$;");
			// DocumentFile becomes text whatever its varchar length. After that, data_type reads
			// text, so the check fails and later runs change nothing.
			xpObjectSpace.Session.ExecuteNonQuery(@"DO $$
BEGIN
    IF EXISTS (
        SELECT 1
        FROM information_schema.columns
        WHERE table_schema = 'public'
          AND table_name = 'HR_EmployeeImmigrationDocument'
          AND column_name = 'DocumentFile'
          AND data_type = 'character varying'
    ) THEN
        ALTER TABLE public.""HR_EmployeeImmigrationDocument""
        ALTER COLUMN ""DocumentFile"" TYPE text;
    END IF;
END $$;");
		}
	}

	private PermissionPolicyRole CreateAdminRole() {
		PermissionPolicyRole adminRole = ObjectSpace.FirstOrDefault<PermissionPolicyRole>(r => r.Name == "Administrators");
		if (adminRole == null) {
			adminRole = ObjectSpace.CreateObject<PermissionPolicyRole>();
			adminRole.Name = "Administrators";
			adminRole.IsAdministrative = true;
		}
		return adminRole;
	}
	private PermissionPolicyRole CreateEmployeeRole() {
		PermissionPolicyRole defaultRole = ObjectSpace.FirstOrDefault<PermissionPolicyRole>(role => role.Name == "Zaposlenik");
		if (defaultRole == null) {
			defaultRole = ObjectSpace.CreateObject<PermissionPolicyRole>();
			defaultRole.Name = "Zaposlenik";

			// The permissions below are limited to the signed-in user: their own ApplicationUser
			// record, the two password members on it, and the model differences and audit entries
			// that carry their id.
			defaultRole.AddObjectPermissionFromLambda<ApplicationUser>(SecurityOperations.Read, cm => cm.Oid == (Guid)DevExpress.ExpressApp.SystemModule.CurrentUserIdOperator.CurrentUserId(), DevExpress.Persistent.Base.SecurityPermissionState.Allow);
			defaultRole.AddNavigationPermission(@"Application/NavigationItems/Items/Default/Items/MyDetails", DevExpress.Persistent.Base.SecurityPermissionState.Allow);
			defaultRole.AddMemberPermissionFromLambda<ApplicationUser>(SecurityOperations.Write, "ChangePasswordOnFirstLogon", cm => cm.Oid == (Guid)DevExpress.ExpressApp.SystemModule.CurrentUserIdOperator.CurrentUserId(), DevExpress.Persistent.Base.SecurityPermissionState.Allow);
			defaultRole.AddMemberPermissionFromLambda<ApplicationUser>(SecurityOperations.Write, "StoredPassword", cm => cm.Oid == (Guid)DevExpress.ExpressApp.SystemModule.CurrentUserIdOperator.CurrentUserId(), DevExpress.Persistent.Base.SecurityPermissionState.Allow);
			// Roles are unreadable for this role, and the recursive call extends that to
			// subclasses of PermissionPolicyRole.
			defaultRole.AddTypePermissionsRecursively<PermissionPolicyRole>(SecurityOperations.Read, SecurityPermissionState.Deny);
			defaultRole.AddObjectPermission<ModelDifference>(SecurityOperations.ReadWriteAccess, "UserId = ToStr(CurrentUserId())", DevExpress.Persistent.Base.SecurityPermissionState.Allow);
			defaultRole.AddObjectPermission<ModelDifferenceAspect>(SecurityOperations.ReadWriteAccess, "Owner.UserId = ToStr(CurrentUserId())", DevExpress.Persistent.Base.SecurityPermissionState.Allow);
			defaultRole.AddTypePermissionsRecursively<ModelDifference>(SecurityOperations.Create, SecurityPermissionState.Allow);
			defaultRole.AddTypePermissionsRecursively<ModelDifferenceAspect>(SecurityOperations.Create, SecurityPermissionState.Allow);
			// A type-level deny plus the object-level allow below means an audit entry is readable
			// only when its UserId equals the current user's id as a string.
			defaultRole.AddTypePermission<AuditDataItemPersistent>(SecurityOperations.Read, DevExpress.Persistent.Base.SecurityPermissionState.Deny);
			defaultRole.AddObjectPermissionFromLambda<AuditDataItemPersistent>(SecurityOperations.Read, a => a.UserId == DevExpress.ExpressApp.SystemModule.CurrentUserIdOperator.CurrentUserId().ToString(), DevExpress.Persistent.Base.SecurityPermissionState.Allow);
			defaultRole.AddTypePermission<AuditedObjectWeakReference>(SecurityOperations.Read, DevExpress.Persistent.Base.SecurityPermissionState.Allow);
		}
		return defaultRole;
	}
	private PermissionPolicyRole CreateHRRole() {
		PermissionPolicyRole hrRole = ObjectSpace.FirstOrDefault<PermissionPolicyRole>(r => r.Name == "HR");
		if (hrRole == null) {
			hrRole = ObjectSpace.CreateObject<PermissionPolicyRole>();
			hrRole.Name = "HR";
			// With AllowAllByDefault and no denials added here, the HR role is not restricted by
			// anything set in this method.
			hrRole.PermissionPolicy = SecurityPermissionPolicy.AllowAllByDefault;
		}
		return hrRole;
	}
	private PermissionPolicyRole CreateManagerRole() {
		PermissionPolicyRole managerRole = ObjectSpace.FirstOrDefault<PermissionPolicyRole>(r => r.Name == "Voditelj");
		if (managerRole == null) {
			managerRole = ObjectSpace.CreateObject<PermissionPolicyRole>();
			managerRole.Name = "Voditelj";
		}
		return managerRole;
	}
}
