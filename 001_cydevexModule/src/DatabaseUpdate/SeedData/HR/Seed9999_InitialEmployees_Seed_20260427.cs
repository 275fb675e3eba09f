/*
 * Seeds a company record, security roles and a fixed list of employees with user logins into the
 * application database through an object space, returning "Success" or an exception's message. Run
 * first makes sure the settings company, the Administrators role, the HR and manager roles and the
 * country exist. It then walks the records from GetEmployees, reuses or creates postal codes, and
 * creates each user whose email-based user name isn't registered yet, filling profile fields,
 * lookups, an education entry and roles inside the CreateUser callback. A second pass over the
 * same records links employees to managers, which needs every user to exist first. Changes are
 * committed step by step, and a rerun skips an existing company, existing roles and existing users
 * instead of adding them again.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Security;
using DevExpress.ExpressApp.SystemModule;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.BaseImpl;
using DevExpress.Persistent.BaseImpl.PermissionPolicy;
using LlamachantFramework.UpdateScripts.Interfaces;
using cydevex.Module.BusinessObjects;
using cydevex.Module.BusinessObjects.CRM;
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.BusinessObjects.System;
using cydevex.Module.BusinessObjects.Purchasing;
using Microsoft.Extensions.DependencyInjection;
using HR_Settings = cydevex.Module.BusinessObjects.HR.HR_Settings;

namespace cydevex.Module.DatabaseUpdate.SeedData.HR
{
    /// <summary>
    /// 20260427 - Initial employees with contacts and users creation
    /// </summary>
    public class Seed9999_InitialEmployees_Seed_20260427 : IUpdateScript
    {
        /// <summary>
        /// Fixed identifier that, together with Description, CreatedDate and ScriptType, makes up
        /// the metadata the IUpdateScript interface asks for; ScriptType marks this as a data
        /// script rather than a schema one.
        /// </summary>
        public string UpdateID => "f4b3d8c2-7a1b-4e6c-9d3f-5c8e2a1b9d9a";
        public string Description => "Seed data for Employees";
        public DateTime CreatedDate => new DateTime(2026, 4, 27);
        public IUpdateScriptType ScriptType => IUpdateScriptType.Data;

        /// <summary>
        /// The result is a status string rather than an exception: "Success" when every step
        /// finished, otherwise the message of the first exception thrown. Commits happen after each
        /// step, so anything saved before a failure stays stored.
        /// </summary>
        public string Run(IObjectSpace space, Version databaseVersion)
        {
            try
            {
                // Settings singletons are read from the same space the seed writes to, so the
                // company created below is attached to the instance this space tracks.
                var settings = CYDEVEX_Settings.GetInstance(space);
                var hr_settings = HR_Settings.GetInstance(space);
                var purchasing_settings = Purchasing_Settings.GetInstance(space);

                // A company is built only when the settings have none; an existing company is left
                // as is, so running the script again doesn't add another one.
                if (settings?.Company == null)
                {
                    var company = space.CreateObject<Company>();
                    company.Name = "Tvrtka Primjer d.o.o.";
                    company.Oib = "123456";
                    company.Address = "Ulica 1, 10000 Zagreb";
                    company.City = "Zagreb";
                    // Each reference is resolved with FirstOrDefault, so a postal code, country or
                    // county not yet in the database leaves that property null instead of failing.
                    // The country and county names are lowercased and trimmed before comparison,
                    // so "Hrvatska " still matches "hrvatska".
                    company.PostalCode = space.GetObjects<PostalCode>().FirstOrDefault(x => x.Code == "10000");
                    company.Country = space.GetObjects<Country>().FirstOrDefault(x => x.Name.ToLower().Trim() == "hrvatska");
                    company.Email = "app@firma.example";
                    company.County = space.GetObjects<County>().FirstOrDefault(x => x.Name.ToLower().Trim() == "grad zagreb");
                    company.Save();
                    settings.Company = company;
                    // The company and its link from the settings are committed right away, before
                    // any users are created, so a later exception can't undo them.
                    space.CommitChanges();
                }

                // GetRequiredService throws when no UserManager is registered; that exception is
                // caught at the end of Run and its message is returned.
                var userManager = space.ServiceProvider.GetRequiredService<UserManager>();
                // Every user created below gets this same initial password; the
                // ChangePasswordOnFirstLogon flag set in the callback makes each user choose a new
                // one at first sign-in.
                var defaultPassword = "DEFAULT_PASSWORD_PLACEHOLDER";

                // Provjeri i kreiraj roles
                PermissionPolicyRole adminRole = space.FirstOrDefault<PermissionPolicyRole>(r => r.Name == "Administrators");
                // The Administrators role is looked up by exact name and created only if missing.
                // IsAdministrative gives its members full access without any per-type permissions,
                // which is why none are added.
                if (adminRole == null)
                {
                    adminRole = space.CreateObject<PermissionPolicyRole>();
                    adminRole.Name = "Administrators";
                    adminRole.IsAdministrative = true;
                    adminRole.Save();
                    space.CommitChanges();
                }

                // Both helpers return an existing role or a new unsaved one; a new role is stored
                // by the first CommitChanges inside the employee loop.
                PermissionPolicyRole hrRole = CreateHRRole(space);
                PermissionPolicyRole managerRole = CreateManagerRole(space);
                // The country is resolved with the same lowercase, trimmed comparison used for the
                // company. It is created with code "HR" only when absent, and it is committed
                // before the loop because each new postal code and user points to it.
                var country = space.GetObjects<Country>().FirstOrDefault(x => x.Name.ToLower().Trim() == "hrvatska");
                if (country == null)
                {
                    country = space.CreateObject<Country>();
                    country.Name = "Hrvatska";
                    country.Code = "HR";
                    country.Save();
                    space.CommitChanges();
                }
                // The list is built once and iterated twice, first to create users and then to set
                // managers, so both passes see the same records in the same order.
                var employees = GetEmployees();

                foreach (var item in employees)
                {
                    // pCode is reset for every record, so a record with a blank postal code or an
                    // unknown code and no city leaves the user's PostalCode unset instead of
                    // carrying over the previous record's value.
                    PostalCode pCode = null;
                    if (!string.IsNullOrWhiteSpace(item.PostalCode))
                    {
                        // Comparison lowercases and trims both sides. Several records share a
                        // code, so the first record whose code isn't stored yet creates it with
                        // its own city, and later records reuse it. For example, the first record
                        // with 31000 stores its city, and a later record with the same code but
                        // another city gets that same PostalCode object.
                        pCode = space.GetObjects<PostalCode>().FirstOrDefault(x => x.Code.ToLower().Trim() == item.PostalCode.ToLower().Trim());
                        if (pCode == null)
                        {
                            // A missing code is created only when the record also has a city,
                            // because the new PostalCode needs one.
                            if (!string.IsNullOrWhiteSpace(item.City))
                            {
                                pCode = space.CreateObject<PostalCode>();
                                // The stored code is normalized the same way as the lookup above,
                                // so a later record with the same code finds it.
                                pCode.Code = item.PostalCode.ToLower().Trim();
                                pCode.City = item.City.Trim();
                                pCode.Country = country;
                                pCode.Save();
                                // Committing here, before the next record is processed, stores the
                                // new code so the lookup for a later record with the same code
                                // finds it instead of creating a duplicate.
                                space.CommitChanges();
                            }
                        }
                    }

                    // The user name is the generated email, lowercased and trimmed. An existing
                    // user with that name is skipped completely, so a rerun neither updates
                    // profile fields nor changes roles for people already created. Two records
                    // whose names produce the same email would also collide here, and only the
                    // first would be created.
                    if (userManager.FindUserByName<Employee>(space, item.Email.ToLower().Trim()) == null)
                    {
                        // Everything inside the callback runs on the new Employee before the
                        // commit that follows, so the profile, education entry and roles are saved
                        // together with the login.
                        userManager.CreateUser<Employee>(space, item.Email.ToLower().Trim(), defaultPassword, (user) =>
                        {
                            user.IsActive = true;
                            user.ChangePasswordOnFirstLogon = true;

                            // Employee.EmployeeId holds text, so the integer is stored in its
                            // decimal form, 7 becomes "7"; the manager pass below looks employees
                            // up by that same form.
                            user.EmployeeId = item.EmployeeId.ToString();
                            user.FirstName = item.FirstName.ToString();
                            user.LastName = item.LastName.ToString();
                            user.Email = item.Email.ToLower().Trim();
                            // Only the OIB and the email are trimmed; the other text fields are
                            // copied exactly as they appear in the record, including empty phone
                            // numbers such as those of records 9 and 10.
                            user.OIB = item.Oib.Trim();
                            user.PrivatePhoneNumber = item.PrivatePhoneNumber.ToString();
                            user.Address = item.Address.ToString();
                            user.City = item.City.ToString();
                            if (pCode != null)
                            {
                                user.PostalCode = pCode;
                            }
                            // Every user gets the same country object resolved before the loop, no
                            // matter which postal code they have.
                            user.Country = country;
                            user.DateOfBirth = item.DateOfBirth;
                            user.GDPRConsent = item.Gdpr;

                            // Department, job title and education level are matched by lowercased,
                            // trimmed name, so upper-case values in the list such as "DIREKTOR"
                            // match a stored "Direktor". No match leaves the property unset;
                            // nothing is created for a missing lookup value.
                            var department = space.GetObjects<Department>().FirstOrDefault(x => x.Name.ToLower().Trim() == item.Odjel.ToLower().Trim());
                            if (department != null)
                            {
                                user.Department = department;
                            }

                            var jt = space.GetObjects<JobTitle>().FirstOrDefault(x => x.TitleName.ToLower().Trim() == item.JobTitle.ToLower().Trim());
                            if (jt != null)
                            {
                                user.JobTitle = jt;
                            }

                            // The start date is computed from the moment the script runs: one
                            // month back via AddMonths, which clamps the day when needed, so a run
                            // on the 31st of a month after a 30-day month yields the 30th.
                            user.EmploymentStart = DateTime.Now.AddMonths(-1); // create past employment start date
                            // An education entry is created when either field has text. Every
                            // record in the list has an education level, so each new user gets
                            // one; record 15 has an empty profession, so its entry gets an empty
                            // Profession, because ConvertToTitleCase returns blank input
                            // unchanged.
                            if (!string.IsNullOrWhiteSpace(item.EducationLevel) || !string.IsNullOrWhiteSpace(item.Profession))
                            {
                                var ed = space.CreateObject<EmployeeEducation>();
                                // Both the entry's Employee reference and the user's
                                // EmployeeEducations collection are set, so the link is visible
                                // from both objects in this space before commit.
                                ed.Employee = user;
                                ed.Profession = ConvertToTitleCase(item.Profession);
                                if (!string.IsNullOrWhiteSpace(item.EducationLevel))
                                {
                                    var el = space.GetObjects<EducationLevel>().FirstOrDefault(
                                        x => x.Name.ToLower().Trim() == item.EducationLevel.ToLower().Trim());
                                    if (el != null)
                                    {
                                        ed.EducationLevel = el;
                                    }
                                }
                                ed.Save();
                                user.EmployeeEducations.Add(ed);
                            }
                            // Every created user gets the contract type named "neodređeno" when it
                            // exists; if it doesn't, ContractType stays unset.
                            var contractType = space.GetObjects<ContractType>().FirstOrDefault(x => x.Name.ToLower().Trim() == "neodređeno");
                            if (contractType != null)
                            {
                                user.ContractType = contractType;
                            }

                            // kreiraj role za svakog usera
                            user.Roles.Add(CreateEmployeeRole(space));
                            // Records 44, 19 and 15 get Administrators on top of the Zaposlenik
                            // role every user receives. Roles are added, never replaced, so a user
                            // can hold several.
                            if (item.EmployeeId == 44 || item.EmployeeId == 19 || item.EmployeeId == 15) //15 IT administrator  
                            {
                                user.Roles.Add(adminRole);
                            }
                            // Only record 3 receives the HR role.
                            if (item.EmployeeId == 3)
                                user.Roles.Add(hrRole);

                            // The Voditelj role depends only on the record's ManagerId, not on
                            // whether anyone reports to the person. Records 3, 7, 8, 15, 19, 26,
                            // 28, 32, 34, 35, 38, 40, 41, 43 and 46 name 19 and get it, while
                            // record 5, which others report to, names 8 and doesn't.
                            if (item.ManagerId == 19)
                                user.Roles.Add(managerRole);
                        });
                    }
                    // The commit runs for every record, including skipped ones where it has
                    // nothing to save. Committing before the next record also stores the
                    // Zaposlenik role created on the first call, so later calls to
                    // CreateEmployeeRole find it instead of creating another.
                    space.CommitChanges();
                }

                // update managers
                foreach (var item in employees)
                {
                    // This pass runs only after every user has been committed, so a manager listed
                    // later than its report can still be found; record 1 names manager 5, which
                    // the first pass creates after it. Any Employee with a matching EmployeeId is
                    // used, including one that existed before this script.
                    var emp = space.GetObjects<Employee>().FirstOrDefault(x => x.EmployeeId == item.EmployeeId.ToString());
                    if (emp != null)
                    {
                        // ManagerId is matched against the string form of EmployeeId, the same
                        // form that the EmployeeId assignment in CreateUser stores. Record 19
                        // names itself, so it ends up as its own manager.
                        var mgr = space.GetObjects<Employee>().FirstOrDefault(x => x.EmployeeId == item.ManagerId.ToString());
                        if (mgr != null)
                        {
                            emp.Manager = mgr;
                            // Each manager link is committed as soon as it is set. A record whose
                            // employee or manager can't be found is skipped without an error.
                            space.CommitChanges();
                        }
                    }
                }

                // Reaching this line means every step above finished without an exception.
                return "Success";
            }
            catch (Exception ex)
            {
                // Returning the message instead of rethrowing reports the failure as the script's
                // result. Earlier commits are not rolled back, so a rerun continues from a partly
                // seeded database and skips what already exists.
                return ex.Message;
            }
        }

        /// <summary>
        /// One row of the seed list. Email isn't set in the initializers; GetEmployees fills it
        /// from the names after the list is built.
        /// </summary>
        private class EmployeeRecord
        {
            public int EmployeeId { get; set; }

            public string FirstName { get; set; }

            public string LastName { get; set; }

            public string Email { get; set; }

            public string Oib { get; set; }

            public string PrivatePhoneNumber { get; set; }

            public string Address { get; set; }

            public string City { get; set; }

            public string PostalCode { get; set; }

            public DateTime DateOfBirth { get; set; }

            public bool Gdpr { get; set; }

            public string EducationLevel { get; set; }

            public string Profession { get; set; }

            public string JobTitle { get; set; }

            public string Odjel { get; set; }

            /// <summary>
            /// Holds another record's EmployeeId, not a database key; the manager pass turns it
            /// into text and looks up the employee with that id.
            /// </summary>
            public int ManagerId { get; set; }

            /// <summary>
            /// Records that don't set EmploymentStart keep this default, while the ones that set it
            /// override it.
            /// </summary>
            public DateTime? EmploymentStart { get; set; } = new DateTime(2026, 1, 1);

            public DateTime? EmploymentEnd { get; set; }
        }

        // method to create role for skladistar
        private object CreateSkladistarRole(IObjectSpace os)
        {
            // first check if role already exists
            var skRole = os.FirstOrDefault<PermissionPolicyRole>(r => r.Name == "Skladištar");
            // Returns the existing role when one has this name; otherwise it returns a new role
            // with only a name and no permissions. The new role isn't committed here, so it is
            // stored only by a later commit on the same space.
            if (skRole == null)
            {
                skRole = os.CreateObject<PermissionPolicyRole>();
                skRole.Name = "Skladištar";
            }

            return skRole;
        }

        /// <summary>
        /// Returns the shared Zaposlenik role given to every created user, building it and its
        /// permissions only the first time.
        /// </summary>
        private PermissionPolicyRole CreateEmployeeRole(IObjectSpace os)
        {
            PermissionPolicyRole userRole = os.FirstOrDefault<PermissionPolicyRole>(role => role.Name == "Zaposlenik");
            // Permissions are added only when the role is created here; an existing Zaposlenik
            // role keeps whatever permissions it already has.
            if (userRole == null)
            {
                userRole = os.CreateObject<PermissionPolicyRole>();
                userRole.Name = "Zaposlenik";
                // Read access on ApplicationUser is limited to the object whose Oid equals the
                // signed-in user's id, so an employee sees only their own record.
                userRole.AddObjectPermissionFromLambda<ApplicationUser>(SecurityOperations.Read, cm => cm.Oid == (Guid)CurrentUserIdOperator.CurrentUserId(), SecurityPermissionState.Allow);
                userRole.AddNavigationPermission("Application/NavigationItems/Items/Default/Items/MyDetails", SecurityPermissionState.Allow);
                // Write access is granted only to the ChangePasswordOnFirstLogon and
                // StoredPassword members of the user's own record, which lets a user change their
                // own password, including the change required at first sign-in.
                userRole.AddMemberPermissionFromLambda<ApplicationUser>(SecurityOperations.Write, "ChangePasswordOnFirstLogon", cm => cm.Oid == (Guid)CurrentUserIdOperator.CurrentUserId(), SecurityPermissionState.Allow);
                userRole.AddMemberPermissionFromLambda<ApplicationUser>(SecurityOperations.Write, "StoredPassword", cm => cm.Oid == (Guid)CurrentUserIdOperator.CurrentUserId(), SecurityPermissionState.Allow);
                // Reading roles is denied, so an employee can't browse role definitions.
                userRole.AddTypePermissionsRecursively<PermissionPolicyRole>(SecurityOperations.Read, SecurityPermissionState.Deny);
                // Model differences store the user id as text, so the criteria compare against
                // ToStr(CurrentUserId()). Each user reads and writes only their own layout
                // customizations and may create new ones.
                userRole.AddObjectPermission<ModelDifference>(SecurityOperations.ReadWriteAccess, "UserId = ToStr(CurrentUserId())", SecurityPermissionState.Allow);
                userRole.AddObjectPermission<ModelDifferenceAspect>(SecurityOperations.ReadWriteAccess, "Owner.UserId = ToStr(CurrentUserId())", SecurityPermissionState.Allow);
                userRole.AddTypePermissionsRecursively<ModelDifference>(SecurityOperations.Create, SecurityPermissionState.Allow);
                userRole.AddTypePermissionsRecursively<ModelDifferenceAspect>(SecurityOperations.Create, SecurityPermissionState.Allow);

                // The type-level deny and the object-level allow below work together: audit
                // entries are hidden except those whose UserId text equals the signed-in user's
                // id. Weak references are readable so those entries can point to the audited
                // objects.
                userRole.AddTypePermission<AuditDataItemPersistent>(SecurityOperations.Read, SecurityPermissionState.Deny);
                userRole.AddObjectPermissionFromLambda<AuditDataItemPersistent>(SecurityOperations.Read, a => a.UserId == CurrentUserIdOperator.CurrentUserId().ToString(), SecurityPermissionState.Allow);
                userRole.AddTypePermission<AuditedObjectWeakReference>(SecurityOperations.Read, SecurityPermissionState.Allow);
            }
            return userRole;
        }

        // Method to create role for Manager
        private PermissionPolicyRole CreateManagerRole(IObjectSpace os)
        {
            // first check if role already exists
            var role = os.FirstOrDefault<PermissionPolicyRole>(r => r.Name == "Voditelj");
            // Only the name is set on a new Voditelj role; no permissions are added here. The role
            // is stored by the first commit in the employee loop.
            if (role == null)
            {
                role = os.CreateObject<PermissionPolicyRole>();
                role.Name = "Voditelj";
            }

            return role;
        }

        // Method to create role for HR
        private PermissionPolicyRole CreateHRRole(IObjectSpace os)
        {
            var role = os.FirstOrDefault<PermissionPolicyRole>(r => r.Name == "HR");
            // AllowAllByDefault is set only when the role is created, so an existing HR role keeps
            // its current policy. Under that policy, any operation not explicitly denied is
            // allowed.
            if (role == null)
            {
                role = os.CreateObject<PermissionPolicyRole>();
                role.Name = "HR";
                role.PermissionPolicy = SecurityPermissionPolicy.AllowAllByDefault;
            }

            return role;
        }

        // convert to title case
        private static string ConvertToTitleCase(string text)
        {
            // Null, empty or whitespace input is returned unchanged, so a blank profession stays
            // blank.
            if (string.IsNullOrWhiteSpace(text))
                return text;
            
            // Lowercasing first is needed because ToTitleCase leaves words that are entirely upper
            // case untouched. With it, "TEHNIČAR ZA ELEKTRONIKU" becomes "tehničar za elektroniku"
            // and then "Tehničar Za Elektroniku". Both steps use the current culture, so the
            // result depends on the culture of the process running the script.
            string result = text.ToLower(CultureInfo.CurrentCulture);
            
            return CultureInfo.CurrentCulture.TextInfo.ToTitleCase(result);
        }

        /// <summary>
        /// Builds the 46 fixed records, each EmployeeId from 1 to 46 appearing once, with ManagerId
        /// values that refer to ids in the same list, and then derives every email from the names.
        /// </summary>
        private static List<EmployeeRecord> GetEmployees()
        {
            // list of employees
            var employees = new List<EmployeeRecord>()
            {
                new EmployeeRecord() { EmployeeId = 1, ManagerId = 5, Odjel = "Odjel telekomunikacija", FirstName = "Ime01", LastName = "Prezime01", Oib = "00000000001", PrivatePhoneNumber = "000/0000001", Address = "Ulica 1", City = "Trnjani - SB", PostalCode = "35211", DateOfBirth = new DateTime(year: 1982, month: 3, day: 31), Gdpr = true, EducationLevel = "SSS", Profession = "TEHNIČAR ZA ELEKTRONIKU", JobTitle = "TEHNIČAR ZA TELEKOMUNIKACIJE", EmploymentStart = new DateTime(2016, 10, 22) },
                new EmployeeRecord() { EmployeeId = 2, ManagerId = 5, Odjel = "Odjel telekomunikacija", FirstName = "Ime02", LastName = "Prezime02", Oib = "00000000002", PrivatePhoneNumber = "000/0000002", Address = "Ulica 2", City = "Vinkovci", PostalCode = "32100", DateOfBirth = new DateTime(year: 1976, month: 4, day: 4), Gdpr = true, EducationLevel = "SSS", Profession = "TEHNIČAR ZA TELEKOMUNIKACIJE", JobTitle = "TEHNIČAR ZA TELEKOMUNIKACIJE", EmploymentStart = new DateTime(2017, 6, 17) },
                new EmployeeRecord() { EmployeeId = 3, ManagerId = 19, Odjel = "Ljudski resursi i vozni park", FirstName = "Ime03", LastName = "Prezime03", Oib = "00000000003", PrivatePhoneNumber = "000/0000003", Address = "Ulica 3", City = "Osijek", PostalCode = "31000", DateOfBirth = new DateTime(year: 1986, month: 12, day: 4), Gdpr = true, EducationLevel = "SSS", Profession = "KOMERCIJALIST", JobTitle = "VODITELJ LJUDSKIH RESURSA I VOZNOG PARKA", EmploymentStart = new DateTime(2017, 7, 27) },
                new EmployeeRecord() { EmployeeId = 4, ManagerId = 35, Odjel = "Posebni projekti", FirstName = "Ime04", LastName = "Prezime04", Oib = "00000000004", PrivatePhoneNumber = "000/0000004", Address = "Ulica 4", City = "Valpovo", PostalCode = "31550", DateOfBirth = new DateTime(year: 1985, month: 4, day: 16), Gdpr = true, EducationLevel = "SSS", Profession = "KOMERCIJALIST", JobTitle = "PROJEKTNI KOORDINATOR", EmploymentStart = new DateTime(2018, 4, 8) },
                new EmployeeRecord() { EmployeeId = 5, ManagerId = 8, Odjel = "Odjel telekomunikacija", FirstName = "Ime05", LastName = "Prezime05", Oib = "00000000005", PrivatePhoneNumber = "000/0000005", Address = "Ulica 5", City = "Erdut", PostalCode = "31206", DateOfBirth = new DateTime(year: 1990, month: 11, day: 22), Gdpr = true, EducationLevel = "VŠS", Profession = "INŽENJER ELEKTROTEHNIKE", JobTitle = "VODITELJ PROJEKTA", EmploymentStart = new DateTime(2017, 6, 17) },
                new EmployeeRecord() { EmployeeId = 6, ManagerId = 5, Odjel = "Odjel telekomunikacija", FirstName = "Ime06", LastName = "Prezime06", Oib = "00000000006", PrivatePhoneNumber = "000/0000006", Address = "Ulica 6", City = "Ilok", PostalCode = "32236", DateOfBirth = new DateTime(year: 1968, month: 3, day: 30), Gdpr = true, EducationLevel = "SSS", Profession = "PTT TEHNIČAR", JobTitle = "TEHNIČAR ZA TELEKOMUNIKACIJE" },
                new EmployeeRecord() { EmployeeId = 7, ManagerId = 19, Odjel = "Financije", FirstName = "Ime07", LastName = "Prezime07", Oib = "00000000007", PrivatePhoneNumber = "000/0000007", Address = "Ulica 7", City = "Osijek", PostalCode = "31000", DateOfBirth = new DateTime(year: 1984, month: 8, day: 4), Gdpr = false, EducationLevel = "VSS", Profession = "Ekonomski fakultet Osijek", JobTitle = "Menager za financije i nabavu" },
                new EmployeeRecord() { EmployeeId = 8, ManagerId = 19, Odjel = "Odjel telekomunikacija", FirstName = "Ime08", LastName = "Prezime08", Oib = "00000000008", PrivatePhoneNumber = "000/0000008", Address = "Ulica 8", City = "Osijek", PostalCode = "31000", DateOfBirth = new DateTime(year: 1987, month: 6, day: 27), Gdpr = true, EducationLevel = "VSS", Profession = "MAGISTAR INŽENJER RAČUNARSTVA", JobTitle = "VODITELJ ODJELA ZA OPTIČKU MREŽU" },
                new EmployeeRecord() { EmployeeId = 9, ManagerId = 5, Odjel = "Odjel telekomunikacija", FirstName = "Ime09", LastName = "Prezime09", Oib = "00000000009", PrivatePhoneNumber = "", Address = "Ulica 9", City = "Borovo", PostalCode = "32227", DateOfBirth = new DateTime(year: 1970, month: 6, day: 18), Gdpr = true, EducationLevel = "SSS", Profession = "ELEKTROTEHNIČAR", JobTitle = "TEHNIČAR ZA TELEKOMUNIKACIJE" },
                new EmployeeRecord() { EmployeeId = 10, ManagerId = 5, Odjel = "Odjel telekomunikacija", FirstName = "Ime10", LastName = "Prezime10", Oib = "00000000010", PrivatePhoneNumber = "", Address = "Ulica 10", City = "Vukovar", PostalCode = "32010", DateOfBirth = new DateTime(year: 1998, month: 11, day: 19), Gdpr = true, EducationLevel = "SSS", Profession = "TEHNIČAR ZA VOZILA I VOZNA SREDSTVA", JobTitle = "TEHNIČAR ZA TELEKOMUNIKACIJE" },
                new EmployeeRecord() { EmployeeId = 11, ManagerId = 5, Odjel = "Odjel telekomunikacija", FirstName = "Ime11", LastName = "Prezime11", Oib = "00000000011", PrivatePhoneNumber = "", Address = "Ulica 11", City = "Vukovar", PostalCode = "32010", DateOfBirth = new DateTime(year: 1980, month: 3, day: 10), Gdpr = true, EducationLevel = "SSS", Profession = "ELEKTROINSTALATER", JobTitle = "TEHNIČAR ZA TELEKOMUNIKACIJE" },
                new EmployeeRecord() { EmployeeId = 12, ManagerId = 5, Odjel = "Odjel telekomunikacija", FirstName = "Ime12", LastName = "Prezime12", Oib = "00000000012", PrivatePhoneNumber = "000/0000012", Address = "Ulica 12", City = "Županja", PostalCode = "32270", DateOfBirth = new DateTime(year: 1980, month: 11, day: 21), Gdpr = true, EducationLevel = "SSS", Profession = "FOTOGRAF", JobTitle = "TEHNIČAR ZA TELEKOMUNIKACIJE" },
                new EmployeeRecord() { EmployeeId = 13, ManagerId = 5, Odjel = "Odjel telekomunikacija", FirstName = "Ime13", LastName = "Prezime13", Oib = "00000000013", PrivatePhoneNumber = "", Address = "Ulica 13", City = "Vinkovci", PostalCode = "32100", DateOfBirth = new DateTime(year: 1981, month: 5, day: 21), Gdpr = true, EducationLevel = "SSS", Profession = "INDUSTRIJSKO OBRTNIČKA", JobTitle = "TEHNIČAR ZA TELEKOMUNIKACIJE" },
                new EmployeeRecord() { EmployeeId = 14, ManagerId = 5, Odjel = "Odjel telekomunikacija", FirstName = "Ime14", LastName = "Prezime14", Oib = "00000000014", PrivatePhoneNumber = "000/0000014", Address = "Ulica 14", City = "Borovo", PostalCode = "32227", DateOfBirth = new DateTime(year: 1999, month: 10, day: 4), Gdpr = true, EducationLevel = "SSS", Profession = "ELEKTROTEHNIČAR", JobTitle = "TEHNIČAR ZA TELEKOMUNIKACIJE - SENIOR" },
                new EmployeeRecord() { EmployeeId = 15, ManagerId = 19, Odjel = "IT Administracija", FirstName = "Ime15", LastName = "Prezime15", Oib = "00000000015", PrivatePhoneNumber = "000/0000015", Address = "Ulica 15", City = "Višnjevac", PostalCode = "31000", DateOfBirth = new DateTime(year: 1981, month: 6, day: 21), Gdpr = true, EducationLevel = "NKV", Profession = "", JobTitle = "IT ADMINISTRATOR" },
                new EmployeeRecord() { EmployeeId = 16, ManagerId = 40, Odjel = "Odjel proizvodnje elektro ormara", FirstName = "Ime16", LastName = "Prezime16", Oib = "00000000016", PrivatePhoneNumber = "000/0000016", Address = "Ulica 16", City = "Vukovar", PostalCode = "32000", DateOfBirth = new DateTime(year: 1972, month: 7, day: 29), Gdpr = true, EducationLevel = "SSS", Profession = "ELEKTROTEHNIČAR", JobTitle = "TEHNIČAR ZA TELEKOMUNIKACIJE" },
                new EmployeeRecord() { EmployeeId = 17, ManagerId = 5, Odjel = "Odjel telekomunikacija", FirstName = "Ime17", LastName = "Prezime17", Oib = "00000000017", PrivatePhoneNumber = "000/0000017", Address = "Ulica 17", City = "Erdut", PostalCode = "31206", DateOfBirth = new DateTime(year: 1995, month: 5, day: 4), Gdpr = true, EducationLevel = "SSS", Profession = "AUTOMEHANIČAR", JobTitle = "TEHNIČAR ZA TELEKOMUNIKACIJE" },
                new EmployeeRecord() { EmployeeId = 18, ManagerId = 5, Odjel = "Odjel telekomunikacija", FirstName = "Ime18", LastName = "Prezime18", Oib = "00000000018", PrivatePhoneNumber = "000/0000018", Address = "Ulica 18", City = "Negoslavci", PostalCode = "32239", DateOfBirth = new DateTime(year: 1998, month: 10, day: 19), Gdpr = true, EducationLevel = "SSS", Profession = "TEHNIČAR ZA RAČUNARSTVO", JobTitle = "TEHNIČAR ZA TELEKOMUNIKACIJE" },
                new EmployeeRecord() { EmployeeId = 19, ManagerId = 19, Odjel = "Uprava", FirstName = "Ime19", LastName = "Prezime19", Oib = "00000000019", PrivatePhoneNumber = "000/0000019", Address = "Ulica 19", City = "Osijek", PostalCode = "31000", DateOfBirth = new DateTime(year: 1986, month: 2, day: 15), Gdpr = true, EducationLevel = "SSS", Profession = "računalni tehničar u strojarstvu", JobTitle = "DIREKTOR" },
                new EmployeeRecord() { EmployeeId = 20, ManagerId = 37, Odjel = "Odjel obnovljivih izvora energije", FirstName = "Ime20", LastName = "Prezime20", Oib = "00000000020", PrivatePhoneNumber = "000/0000020", Address = "Ulica 20", City = "Osijek", PostalCode = "31000", DateOfBirth = new DateTime(year: 1985, month: 2, day: 20), Gdpr = true, EducationLevel = "SSS", Profession = "elektroničar mehaničar", JobTitle = "ELEKTRIČAR ZA OBNOVLJIVE IZVORE ENERGIJE" },
                new EmployeeRecord() { EmployeeId = 21, ManagerId = 8, Odjel = "Odjel telekomunikacija", FirstName = "Ime21", LastName = "Prezime21", Oib = "00000000021", PrivatePhoneNumber = "000/0000021", Address = "Ulica 21", City = "Daruvar", PostalCode = "43500", DateOfBirth = new DateTime(year: 1998, month: 12, day: 9), Gdpr = true, EducationLevel = "SSS", Profession = "TEHNIČAR ZA RAČUNALSTVO", JobTitle = "SPECIJALIST ZA DOKUMENTACIJU" },
                new EmployeeRecord() { EmployeeId = 22, ManagerId = 5, Odjel = "Odjel telekomunikacija", FirstName = "Ime22", LastName = "Prezime22", Oib = "00000000022", PrivatePhoneNumber = "000/0000022", Address = "Ulica 22", City = "Borovo", PostalCode = "32227", DateOfBirth = new DateTime(year: 1999, month: 8, day: 17), Gdpr = true, EducationLevel = "SSS", Profession = "Elektrotehničar", JobTitle = "TEHNIČAR ZA TELEKOMUNIKACIJE" },
                new EmployeeRecord() { EmployeeId = 23, ManagerId = 40, Odjel = "Odjel proizvodnje elektro ormara", FirstName = "Ime23", LastName = "Prezime23", Oib = "00000000023", PrivatePhoneNumber = "000/0000023", Address = "Ulica 23", City = "Županja", PostalCode = "32270", DateOfBirth = new DateTime(year: 1997, month: 3, day: 23), Gdpr = true, EducationLevel = "SSS", Profession = "Elektrotehničar", JobTitle = "ELEKTRIČAR U PROIZVODNJI ELEKTRO ORMARA" },
                new EmployeeRecord() { EmployeeId = 24, ManagerId = 40, Odjel = "Odjel proizvodnje elektro ormara", FirstName = "Ime24", LastName = "Prezime24", Oib = "00000000024", PrivatePhoneNumber = "", Address = "Ulica 24", City = "Osijek", PostalCode = "31000", DateOfBirth = new DateTime(year: 1994, month: 5, day: 26), Gdpr = true, EducationLevel = "SSS", Profession = "", JobTitle = "ELEKTRIČAR U PROIZVODNJI ELEKTRO ORMARA" },
                new EmployeeRecord() { EmployeeId = 25, ManagerId = 37, Odjel = "Odjel obnovljivih izvora energije", FirstName = "Ime25", LastName = "Prezime25", Oib = "00000000025", PrivatePhoneNumber = "000/0000025", Address = "Ulica 25", City = "Tenja", PostalCode = "31207", DateOfBirth = new DateTime(year: 1996, month: 10, day: 17), Gdpr = true, EducationLevel = "SSS", Profession = "GRAĐEVINSKI TEHNIČAR", JobTitle = "TEHNIČAR ZA OBNOVLJIVE IZVORE ENERGIJE - JUNIOR" },
                new EmployeeRecord() { EmployeeId = 26, ManagerId = 19, Odjel = "Zašttita na radu", FirstName = "Ime26", LastName = "Prezime26", Oib = "00000000026", PrivatePhoneNumber = "000/0000026", Address = "Ulica 26", City = "Josipovac", PostalCode = "31221", DateOfBirth = new DateTime(year: 1981, month: 6, day: 14), Gdpr = true, EducationLevel = "VSS", Profession = "INŽENJER GRAĐEVINARSTVA", JobTitle = "STRUČNJAK ZAŠTITE NA RADU" },
                new EmployeeRecord() { EmployeeId = 27, ManagerId = 40, Odjel = "Odjel proizvodnje elektro ormara", FirstName = "Ime27", LastName = "Prezime27", Oib = "00000000027", PrivatePhoneNumber = "", Address = "Ulica 27", City = "Gat", PostalCode = "31554", DateOfBirth = new DateTime(year: 1991, month: 4, day: 23), Gdpr = false, EducationLevel = "SSS", Profession = "ELEKTROTEHNIČAR", JobTitle = "ELEKTRIČAR" },
                new EmployeeRecord() { EmployeeId = 28, ManagerId = 19, Odjel = "Uredsko poslovanje", FirstName = "Ime28", LastName = "Prezime28", Oib = "00000000028", PrivatePhoneNumber = "000/0000028", Address = "Ulica 28", City = "Osijek", PostalCode = "31000", DateOfBirth = new DateTime(year: 1997, month: 3, day: 27), Gdpr = true, EducationLevel = "VŠS", Profession = "PRVOSTUPNICA EKONOMIJE", JobTitle = "VODITELJ UREDA" },
                new EmployeeRecord() { EmployeeId = 29, ManagerId = 40, Odjel = "Odjel proizvodnje elektro ormara", FirstName = "Ime29", LastName = "Prezime29", Oib = "00000000029", PrivatePhoneNumber = "000/0000029", Address = "Ulica 29", City = "Gat", PostalCode = "31554", DateOfBirth = new DateTime(year: 1966, month: 9, day: 11), Gdpr = true, EducationLevel = "VSS", Profession = "INŽENJER ELEKTROTEHNIKE", JobTitle = "ELEKTRIČAR U PROIZVODNJI ELEKTRO ORMARA" },
                new EmployeeRecord() { EmployeeId = 30, ManagerId = 35, Odjel = "Posebni projekti", FirstName = "Ime30", LastName = "Prezime30", Oib = "00000000030", PrivatePhoneNumber = "000/0000030", Address = "Ulica 30", City = "Osijek", PostalCode = "31000", DateOfBirth = new DateTime(year: 1994, month: 7, day: 13), Gdpr = false, EducationLevel = "VŠS", Profession = "PRVOSTUPNIK EKONOMIJE", JobTitle = "KOORDINATOR OPERATIVNIH AKTIVNOSTI" },
                new EmployeeRecord() { EmployeeId = 31, ManagerId = 40, Odjel = "Odjel proizvodnje elektro ormara", FirstName = "Ime31", LastName = "Prezime31", Oib = "00000000031", PrivatePhoneNumber = "", Address = "Ulica 31", City = "Branjin Vrh", PostalCode = "31300", DateOfBirth = new DateTime(year: 2000, month: 10, day: 2), Gdpr = true, EducationLevel = "SSS", Profession = "CNC OPERATER", JobTitle = "BRAVAR" },
                new EmployeeRecord() { EmployeeId = 32, ManagerId = 19, Odjel = "Nabava i skladište", FirstName = "Ime32", LastName = "Prezime32", Oib = "00000000032", PrivatePhoneNumber = "000/0000032", Address = "Ulica 32", City = "Gradište", PostalCode = "32273", DateOfBirth = new DateTime(year: 1998, month: 2, day: 9), Gdpr = true, EducationLevel = "VŠS", Profession = "INŽENJER ELEKTROTEHNIKE", JobTitle = "SPECIJALIST ZA SUSTAV KVALITETE I IZVJEŠTAVANJA" },
                new EmployeeRecord() { EmployeeId = 33, ManagerId = 35, Odjel = "Posebni projekti", FirstName = "Ime33", LastName = "Prezime33", Oib = "00000000033", PrivatePhoneNumber = "000/0000033", Address = "Ulica 33", City = "Osijek", PostalCode = "31000", DateOfBirth = new DateTime(year: 1998, month: 5, day: 18), Gdpr = true, EducationLevel = "VŠS", Profession = "INŽENJER ELEKTROTEHNIKE", JobTitle = "PROJEKTNI KOORDINATOR" },
                new EmployeeRecord() { EmployeeId = 34, ManagerId = 19, Odjel = "Uprava", FirstName = "Ime34", LastName = "Prezime34", Oib = "00000000034", PrivatePhoneNumber = "000/0000034", Address = "Ulica 34", City = "Belišće", PostalCode = "31551", DateOfBirth = new DateTime(year: 1988, month: 11, day: 5), Gdpr = true, EducationLevel = "SSS", Profession = "", JobTitle = "PROJEKTNI KOORDINATOR" },
                new EmployeeRecord() { EmployeeId = 35, ManagerId = 19, Odjel = "Posebni projekti", FirstName = "Ime35", LastName = "Prezime35", Oib = "00000000035", PrivatePhoneNumber = "000/0000035", Address = "Ulica 35", City = "Osijek", PostalCode = "31000", DateOfBirth = new DateTime(year: 1979, month: 8, day: 21), Gdpr = true, EducationLevel = "SSS", Profession = "", JobTitle = "PROJEKTNI KOORDINATOR" },
                new EmployeeRecord() { EmployeeId = 36, ManagerId = 40, Odjel = "Odjel proizvodnje elektro ormara", FirstName = "Ime36", LastName = "Prezime36", Oib = "00000000036", PrivatePhoneNumber = "", Address = "Ulica 36", City = "Osijek", PostalCode = "31000", DateOfBirth = new DateTime(year: 1995, month: 3, day: 16), Gdpr = true, EducationLevel = "VŠS", Profession = "INŽENJER ELEKTROTEHNIKE", JobTitle = "INŽENJER PROJEKTANT U PROIZVODNJI ELEKTRO ORMARA" },
                new EmployeeRecord() { EmployeeId = 37, ManagerId = 46, Odjel = "Odjel obnovljivih izvora energije", FirstName = "Ime37", LastName = "Prezime37", Oib = "00000000037", PrivatePhoneNumber = "000/0000037", Address = "Ulica 37", City = "Osijek", PostalCode = "31000", DateOfBirth = new DateTime(year: 1998, month: 12, day: 21), Gdpr = true, EducationLevel = "VSS", Profession = "INŽENJER ELEKTROTEHNIKE", JobTitle = "INŽENJER PROJEKTANT ZA OBNOVLJIVE IZVORE ENERGIJE" },
                new EmployeeRecord() { EmployeeId = 38, ManagerId = 19, Odjel = "Uprava", FirstName = "Ime38", LastName = "Prezime38", Oib = "00000000038", PrivatePhoneNumber = "000/0000038", Address = "Ulica 38", City = "Osijek", PostalCode = "31000", DateOfBirth = new DateTime(year: 1990, month: 6, day: 24), Gdpr = true, EducationLevel = "VŠS", Profession = "INŽENJER ELEKTROTEHNIKE", JobTitle = "ELEKTRIČAR U PROIZVODNJI ELEKTRO ORMARA" },
                new EmployeeRecord() { EmployeeId = 39, ManagerId = 40, Odjel = "Odjel proizvodnje elektro ormara", FirstName = "Ime39", LastName = "Prezime39", Oib = "00000000039", PrivatePhoneNumber = "", Address = "Ulica 39", City = "Antunovac", PostalCode = "31216", DateOfBirth = new DateTime(year: 1988, month: 3, day: 3), Gdpr = true, EducationLevel = "VSS", Profession = "INŽENJER ELEKTROTEHNIKE", JobTitle = "INŽENJER PROJEKTANT U PROIZVODNJI ELEKTRO ORMARA" },
                new EmployeeRecord() { EmployeeId = 40, ManagerId = 19, Odjel = "Odjel proizvodnje elektro ormara", FirstName = "Ime40", LastName = "Prezime40", Oib = "00000000040", PrivatePhoneNumber = "000/0000040", Address = "Ulica 40", City = "Osijek", PostalCode = "31000", DateOfBirth = new DateTime(year: 1992, month: 6, day: 30), Gdpr = true, EducationLevel = "VSS", Profession = "INŽENJER ELEKTROTEHNIKE", JobTitle = "VODITELJ ODJELA ZA PROIZVODNJU ELEKTRO ORMARA" },
                new EmployeeRecord() { EmployeeId = 41, ManagerId = 19, Odjel = "Prodaja i marketing", FirstName = "Ime41", LastName = "Prezime41", Oib = "00000000041", PrivatePhoneNumber = "000/0000041", Address = "Ulica 41", City = "Osijek", PostalCode = "31000", DateOfBirth = new DateTime(year: 1979, month: 8, day: 1), Gdpr = true, EducationLevel = "VŠS", Profession = "INŽENJER ELEKTROTEHNIKE", JobTitle = "VODITELJ PRODAJE" },
                new EmployeeRecord() { EmployeeId = 42, ManagerId = 37, Odjel = "Odjel obnovljivih izvora energije", FirstName = "Ime42", LastName = "Prezime42", Oib = "00000000042", PrivatePhoneNumber = "000/0000042", Address = "Ulica 42", City = "Branjin Vrh", PostalCode = "31300", DateOfBirth = new DateTime(year: 1997, month: 12, day: 6), Gdpr = true, EducationLevel = "SSS", Profession = "INSTLATER GRIJANJA I KLIME", JobTitle = "TEHNIČAR ZA OBNOVLJIVE IZVORE ENERGIJE - JUNIOR" },
                new EmployeeRecord() { EmployeeId = 43, ManagerId = 19, Odjel = "Odjel telekomunikacija", FirstName = "Ime43", LastName = "Prezime43", Oib = "00000000043", PrivatePhoneNumber = "000/0000043", Address = "Ulica 43", City = "Brijest", PostalCode = "31000", DateOfBirth = new DateTime(year: 1998, month: 2, day: 25), Gdpr = true, EducationLevel = "SSS", Profession = "", JobTitle = "TEHNIČAR ZA TELEKOMUNIKACIJE" },
                new EmployeeRecord() { EmployeeId = 44, ManagerId = 35, Odjel = "Posebni projekti", FirstName = "Ime44", LastName = "Prezime44", Oib = "00000000044", PrivatePhoneNumber = "", Address = "Ulica 44", City = "Zagreb", PostalCode = "10000", DateOfBirth = new DateTime(year: 1976, month: 12, day: 14), Gdpr = true, EducationLevel = "SSS", Profession = "Električar", JobTitle = "PROJEKTNI REFERENT", EmploymentStart = new DateTime(2025, 9, 1) },
                new EmployeeRecord() { EmployeeId = 45, ManagerId = 40, Odjel = "Odjel proizvodnje elektro ormara", FirstName = "Ime45", LastName = "Prezime45", Oib = "00000000045", PrivatePhoneNumber = "000/0000045", Address = "Ulica 45", City = "Vinkovci", PostalCode = "32100", DateOfBirth = new DateTime(year: 2001, month: 8, day: 25), Gdpr = true, EducationLevel = "VSS", Profession = "INŽENJER ELEKTROTEHNIKE", JobTitle = "INŽENJER PROJEKTANT U PROIZVODNJI ELEKTRO ORMARA" },
                new EmployeeRecord() { EmployeeId = 46, ManagerId = 19, Odjel = "Odjel obnovljivih izvora energije", FirstName = "Ime46", LastName = "Prezime46", Oib = "00000000046", PrivatePhoneNumber = "000/0000046", Address = "Ulica 46", City = "Vukovar", PostalCode = "32000", DateOfBirth = new DateTime(year: 1999, month: 12, day: 2), Gdpr = true, EducationLevel = "VSS", Profession = "INŽENJER ELEKTROTEHNIKE", JobTitle = "VODITELJ ODJELA OBNOVLJIVIH IZVORA ENERGIJE I INŽENJER ZA OBNOVLJIVE IZVORE ENERGIJE" },
            };

            // generate emails
            foreach (var emp in employees)
            {
                // Emails are derived here instead of written in the initializers, so the user name
                // always follows the name fields.
                emp.Email = GenerateEmail(emp.FirstName, emp.LastName);
            }

            return employees;
        }

        // method za generiranje maila sa prvo ime.prezime@firma.example
        private static string GenerateEmail(string firstName, string lastName)
        {
            // Remove diacritics from firstName and lastName
            string cleansedFirstName = RemoveDiacritics(firstName.ToLower().Trim());
            // Both names are lowercased and trimmed before letters are replaced, which is why the
            // replacement map only needs lower-case letters; an upper-case "Š" becomes "š" first
            // and then "s".
            string cleansedLastName = RemoveDiacritics(lastName.ToLower().Trim());

            // The address is first name, a dot and last name in front of a fixed domain. Names
            // that differ only in case, surrounding spaces or the mapped letters end up with the
            // same address.
            return $"{cleansedFirstName}.{cleansedLastName}@firma.example";
        }

        // remove diacritics
        private static string RemoveDiacritics(string text)
        {
            // Only the five letters š, đ, ž, č and ć are replaced; every other character,
            // including other accented letters and spaces inside a name, is copied unchanged. For
            // example, "šuma" becomes "suma", while "é" stays "é".
            var diacriticsMap = new Dictionary<char, char>
            {
                {'š', 's'}, {'đ', 'd'}, {'ž', 'z'}, {'č', 'c'}, {'ć', 'c'}
            };

            StringBuilder result = new StringBuilder();
            // Each character is mapped one for one, so the output has the same length as the
            // input; đ becomes a single "d" rather than two letters.
            foreach (char c in text)
            {
                if (diacriticsMap.ContainsKey(c))
                    result.Append(diacriticsMap[c]);
                else
                    result.Append(c);
            }
            return result.ToString();
        }
    }
}
