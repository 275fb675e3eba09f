// Stand-in for the vendor framework (DevExpress.Persistent.BaseImpl.PermissionPolicy): security users with hashed passwords, roles and their stored permissions.
using System.ComponentModel;
using System.Linq.Expressions;
using System.Security.Cryptography;
using DevExpress.Data.Filtering;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Security;
using DevExpress.Persistent.Base;
using DevExpress.Xpo;

namespace DevExpress.Persistent.BaseImpl.PermissionPolicy {
    public enum SecurityPermissionPolicy { DenyAllByDefault, ReadOnlyAllByDefault, AllowAllByDefault }

    /// <summary>A user: name, active flag, password (PBKDF2-SHA256 hash with salt) and roles.</summary>
    [XafDisplayName("User")]
    public class PermissionPolicyUser : BaseObject, ISecurityUserWithRoles, IAuthenticationStandardUser {
        const int Iterations = 10000;
        string userName;
        bool isActive = true;
        bool changePasswordOnFirstLogon;
        string storedPassword;

        public PermissionPolicyUser(Session session) : base(session) { }

        [Size(100)]
        public string UserName { get => userName; set => SetPropertyValue(nameof(UserName), ref userName, value); }

        public bool IsActive { get => isActive; set => SetPropertyValue(nameof(IsActive), ref isActive, value); }

        public bool ChangePasswordOnFirstLogon { get => changePasswordOnFirstLogon; set => SetPropertyValue(nameof(ChangePasswordOnFirstLogon), ref changePasswordOnFirstLogon, value); }

        [Browsable(false), Size(SizeAttribute.Unlimited)]
        public string StoredPassword { get => storedPassword; set => SetPropertyValue(nameof(StoredPassword), ref storedPassword, value); }

        [Association("PermissionPolicyUsers-PermissionPolicyRoles")]
        public XPCollection<PermissionPolicyRole> Roles => GetCollection<PermissionPolicyRole>();

        IEnumerable<ISecurityRole> ISecurityUserWithRoles.UserRoles => Roles;

        public bool IsUserInRole(string roleName) => Roles.Any(r => string.Equals(r.Name, roleName, StringComparison.Ordinal));

        public void SetPassword(string password) {
            var salt = new byte[16];
            using (var rng = RandomNumberGenerator.Create()) rng.GetBytes(salt);
            StoredPassword = $"pbkdf2-sha256${Iterations}${Convert.ToBase64String(salt)}${Convert.ToBase64String(Hash(password, salt, Iterations))}";
        }

        /// <summary>True when the password hashes to the stored one; an empty stored password accepts only an empty password.</summary>
        public bool ComparePassword(string password) {
            if (string.IsNullOrEmpty(StoredPassword)) return string.IsNullOrEmpty(password);
            var parts = StoredPassword.Split('$');
            if (parts.Length != 4 || parts[0] != "pbkdf2-sha256") return false;
            var expected = Convert.FromBase64String(parts[3]);
            var actual = Hash(password ?? "", Convert.FromBase64String(parts[2]), int.Parse(parts[1]));
            int diff = expected.Length ^ actual.Length;
            for (int i = 0; i < Math.Min(expected.Length, actual.Length); i++) diff |= expected[i] ^ actual[i];
            return diff == 0;
        }

        static byte[] Hash(string password, byte[] salt, int iterations) {
            using var kdf = new Rfc2898DeriveBytes(password, salt, iterations, HashAlgorithmName.SHA256);
            return kdf.GetBytes(32);
        }
    }

    /// <summary>A role: its name, whether it is administrative, its default policy and its type, object, member and navigation permissions.</summary>
    [XafDisplayName("Role")]
    public class PermissionPolicyRole : BaseObject, ISecurityRole {
        string name;
        bool isAdministrative;
        bool canEditModel;
        SecurityPermissionPolicy permissionPolicy;

        public PermissionPolicyRole(Session session) : base(session) { }

        [Size(100)]
        public string Name { get => name; set => SetPropertyValue(nameof(Name), ref name, value); }

        public bool IsAdministrative { get => isAdministrative; set => SetPropertyValue(nameof(IsAdministrative), ref isAdministrative, value); }

        public bool CanEditModel { get => canEditModel; set => SetPropertyValue(nameof(CanEditModel), ref canEditModel, value); }

        public SecurityPermissionPolicy PermissionPolicy { get => permissionPolicy; set => SetPropertyValue(nameof(PermissionPolicy), ref permissionPolicy, value); }

        [Association("PermissionPolicyUsers-PermissionPolicyRoles")]
        public XPCollection<PermissionPolicyUser> Users => GetCollection<PermissionPolicyUser>();

        [Association("PermissionPolicyRole-TypePermissions"), Aggregated]
        public XPCollection<PermissionPolicyTypePermissionObject> TypePermissions => GetCollection<PermissionPolicyTypePermissionObject>();

        [Association("PermissionPolicyRole-NavigationPermissions"), Aggregated]
        public XPCollection<PermissionPolicyNavigationPermissionObject> NavigationPermissions => GetCollection<PermissionPolicyNavigationPermissionObject>();

        PermissionPolicyTypePermissionObject TypePermission(Type targetType) {
            var existing = TypePermissions.FirstOrDefault(p => p.TargetTypeFullName == targetType.FullName);
            if (existing != null) return existing;
            var created = new PermissionPolicyTypePermissionObject(Session) { TargetType = targetType };
            TypePermissions.Add(created);
            return created;
        }

        /// <summary>Sets the state of each operation (';'-separated) for the type.</summary>
        public PermissionPolicyTypePermissionObject AddTypePermission<T>(string operations, SecurityPermissionState state) where T : class =>
            AddTypePermission(typeof(T), operations, state);

        public PermissionPolicyTypePermissionObject AddTypePermission(Type targetType, string operations, SecurityPermissionState state) {
            var permission = TypePermission(targetType);
            permission.SetStates(operations, state);
            return permission;
        }

        /// <summary>The same for the type and every known business class derived from it.</summary>
        public void AddTypePermissionsRecursively<T>(string operations, SecurityPermissionState state) where T : class {
            foreach (var type in AppDomain.CurrentDomain.GetAssemblies().Where(a => !a.IsDynamic).SelectMany(SafeTypes)
                         .Where(t => typeof(T).IsAssignableFrom(t) && t.IsClass && !t.IsAbstract).Append(typeof(T)).Distinct())
                AddTypePermission(type, operations, state);
        }

        static IEnumerable<Type> SafeTypes(System.Reflection.Assembly a) {
            try { return a.GetTypes(); } catch (System.Reflection.ReflectionTypeLoadException e) { return e.Types.Where(t => t != null); }
        }

        /// <summary>Grants or denies the operations on the objects of the type that fit the criteria.</summary>
        public PermissionPolicyObjectPermissionsObject AddObjectPermission<T>(string operations, string criteria, SecurityPermissionState state) where T : class {
            var permission = new PermissionPolicyObjectPermissionsObject(Session) { Criteria = criteria };
            permission.SetStates(operations, state);
            TypePermission(typeof(T)).ObjectPermissions.Add(permission);
            return permission;
        }

        public PermissionPolicyObjectPermissionsObject AddObjectPermissionFromLambda<T>(string operations, Expression<Func<T, bool>> lambda, SecurityPermissionState state) where T : class =>
            AddObjectPermission<T>(operations, CriteriaOperator.ToString(CriteriaOperator.FromLambda(lambda)), state);

        /// <summary>Grants or denies the operations on the members (';'-separated) of the objects that fit the criteria.</summary>
        public PermissionPolicyMemberPermissionsObject AddMemberPermission<T>(string operations, string members, string criteria, SecurityPermissionState state) where T : class {
            var permission = new PermissionPolicyMemberPermissionsObject(Session) { Members = members, Criteria = criteria };
            permission.SetStates(operations, state);
            TypePermission(typeof(T)).MemberPermissions.Add(permission);
            return permission;
        }

        public PermissionPolicyMemberPermissionsObject AddMemberPermissionFromLambda<T>(string operations, string members, Expression<Func<T, bool>> lambda, SecurityPermissionState state) where T : class =>
            AddMemberPermission<T>(operations, members, CriteriaOperator.ToString(CriteriaOperator.FromLambda(lambda)), state);

        public PermissionPolicyNavigationPermissionObject AddNavigationPermission(string itemPath, SecurityPermissionState state) {
            var permission = new PermissionPolicyNavigationPermissionObject(Session) { ItemPath = itemPath, NavigateState = state };
            NavigationPermissions.Add(permission);
            return permission;
        }
    }

    /// <summary>The operation states a permission object stores (null: not set by this permission).</summary>
    [NonPersistent]
    public abstract class PermissionPolicyStatesObject : BaseObject {
        SecurityPermissionState? readState, writeState, createState, deleteState, navigateState;

        protected PermissionPolicyStatesObject(Session session) : base(session) { }

        public SecurityPermissionState? ReadState { get => readState; set => SetPropertyValue(nameof(ReadState), ref readState, value); }
        public SecurityPermissionState? WriteState { get => writeState; set => SetPropertyValue(nameof(WriteState), ref writeState, value); }
        public SecurityPermissionState? CreateState { get => createState; set => SetPropertyValue(nameof(CreateState), ref createState, value); }
        public SecurityPermissionState? DeleteState { get => deleteState; set => SetPropertyValue(nameof(DeleteState), ref deleteState, value); }
        public SecurityPermissionState? NavigateState { get => navigateState; set => SetPropertyValue(nameof(NavigateState), ref navigateState, value); }

        internal void SetStates(string operations, SecurityPermissionState state) {
            foreach (var op in operations.Split([';'], StringSplitOptions.RemoveEmptyEntries).Select(o => o.Trim())) {
                switch (op) {
                    case SecurityOperations.Read: ReadState = state; break;
                    case SecurityOperations.Write: WriteState = state; break;
                    case SecurityOperations.Create: CreateState = state; break;
                    case SecurityOperations.Delete: DeleteState = state; break;
                    case SecurityOperations.Navigate: NavigateState = state; break;
                    default: throw new ArgumentException($"Unknown security operation '{op}'.", nameof(operations));
                }
            }
        }
    }

    public class PermissionPolicyTypePermissionObject : PermissionPolicyStatesObject {
        PermissionPolicyRole role;
        string targetTypeFullName;

        public PermissionPolicyTypePermissionObject(Session session) : base(session) { }

        [Association("PermissionPolicyRole-TypePermissions")]
        public PermissionPolicyRole Role { get => role; set => SetPropertyValue(nameof(Role), ref role, value); }

        [Size(512)]
        public string TargetTypeFullName { get => targetTypeFullName; set => SetPropertyValue(nameof(TargetTypeFullName), ref targetTypeFullName, value); }

        [NonPersistent]
        public Type TargetType {
            get => string.IsNullOrEmpty(TargetTypeFullName) ? null : AppDomain.CurrentDomain.GetAssemblies().Select(a => a.GetType(TargetTypeFullName, false)).FirstOrDefault(t => t != null);
            set => TargetTypeFullName = value?.FullName;
        }

        [Association("TypePermission-ObjectPermissions"), Aggregated]
        public XPCollection<PermissionPolicyObjectPermissionsObject> ObjectPermissions => GetCollection<PermissionPolicyObjectPermissionsObject>();

        [Association("TypePermission-MemberPermissions"), Aggregated]
        public XPCollection<PermissionPolicyMemberPermissionsObject> MemberPermissions => GetCollection<PermissionPolicyMemberPermissionsObject>();
    }

    public class PermissionPolicyObjectPermissionsObject : PermissionPolicyStatesObject {
        PermissionPolicyTypePermissionObject typePermissionObject;
        string criteria;

        public PermissionPolicyObjectPermissionsObject(Session session) : base(session) { }

        [Association("TypePermission-ObjectPermissions")]
        public PermissionPolicyTypePermissionObject TypePermissionObject { get => typePermissionObject; set => SetPropertyValue(nameof(TypePermissionObject), ref typePermissionObject, value); }

        [Size(SizeAttribute.Unlimited)]
        public string Criteria { get => criteria; set => SetPropertyValue(nameof(Criteria), ref criteria, value); }
    }

    public class PermissionPolicyMemberPermissionsObject : PermissionPolicyStatesObject {
        PermissionPolicyTypePermissionObject typePermissionObject;
        string members;
        string criteria;

        public PermissionPolicyMemberPermissionsObject(Session session) : base(session) { }

        [Association("TypePermission-MemberPermissions")]
        public PermissionPolicyTypePermissionObject TypePermissionObject { get => typePermissionObject; set => SetPropertyValue(nameof(TypePermissionObject), ref typePermissionObject, value); }

        [Size(SizeAttribute.Unlimited)]
        public string Members { get => members; set => SetPropertyValue(nameof(Members), ref members, value); }

        [Size(SizeAttribute.Unlimited)]
        public string Criteria { get => criteria; set => SetPropertyValue(nameof(Criteria), ref criteria, value); }
    }

    public class PermissionPolicyNavigationPermissionObject : BaseObject {
        PermissionPolicyRole role;
        string itemPath;
        SecurityPermissionState? navigateState;

        public PermissionPolicyNavigationPermissionObject(Session session) : base(session) { }

        [Association("PermissionPolicyRole-NavigationPermissions")]
        public PermissionPolicyRole Role { get => role; set => SetPropertyValue(nameof(Role), ref role, value); }

        [Size(SizeAttribute.Unlimited)]
        public string ItemPath { get => itemPath; set => SetPropertyValue(nameof(ItemPath), ref itemPath, value); }

        public SecurityPermissionState? NavigateState { get => navigateState; set => SetPropertyValue(nameof(NavigateState), ref navigateState, value); }
    }
}
