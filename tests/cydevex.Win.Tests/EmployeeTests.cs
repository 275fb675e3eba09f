/*
 * Tests employees and shifts through a Windows application logged on as the administrator, with a
 * RecordingShell as its show-view strategy. Helpers build an employee that passes saving, open
 * windows (a main window without a view serves for navigation), run navigation items, and build an
 * org chart control over a chosen set of employees through a non-persistent object space. Some
 * tests read rows straight from PostgreSQL to see the stored form, and the two that change shared
 * settings put them back in a finally block.
 */
using System.Text.RegularExpressions;
using cydevex.Module.BusinessObjects.Communication;
using cydevex.Module.BusinessObjects.CRM;
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.BusinessObjects.HR.Shifts;
using cydevex.Module.BusinessObjects.HR.Shifts.Wizard;
using cydevex.Module.BusinessObjects.System;
using cydevex.Module.Code.Editors;
using cydevex.Module.Code.Helpers;
using cydevex.Module.Code.HR;
using cydevex.Module.Controllers.Global;
using cydevex.Module.Controllers.HR;
using cydevex.Module.Win.Editors.OrgChart;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Actions;
using DevExpress.ExpressApp.Editors;
using DevExpress.ExpressApp.Security;
using DevExpress.ExpressApp.SystemModule;
using DevExpress.ExpressApp.Win;
using Npgsql;

namespace cydevex.Win.Tests;

/// <summary>Employees (rules, lists, phonebook, My profile, send access data, org chart) and shifts, through the program's application.</summary>
[Collection(nameof(ServerFixture))]
public class EmployeeTests
{
    const string Admin = "ime15.prezime15@firma.example";
    const string SeedPassword = "DEFAULT_PASSWORD_PLACEHOLDER";

    /// <summary>
    /// Kept for its connection string, which the encryption test uses to read raw column values.
    /// </summary>
    readonly ServerFixture server;
    readonly WinApplication application;

    /// <summary>
    /// xUnit makes a new instance per test, so each test has its own logged-on application.
    /// </summary>
    public EmployeeTests(ServerFixture server)
    {
        this.server = server;
        application = LogOn(Admin, SeedPassword);
        application.ShowViewStrategy = new RecordingShell(application);
    }

    /// <summary>
    /// Builds and logs on a separate application; the access-data test uses it to log on as the new
    /// employee with the mailed password.
    /// </summary>
    static WinApplication LogOn(string userName, string password)
    {
        var app = ApplicationBuilder.BuildApplication();
        app.Setup();
        app.Logon(new AuthenticationStandardLogonParameters { UserName = userName, Password = password });
        return app;
    }

    Window Show(View view, bool main = false)
    {
        // With main set the window is the application window and may have no view; navigation is
        // run from it.
        var window = application.CreateWindow(main ? TemplateContext.ApplicationWindow : TemplateContext.View, null, main);
        if (view != null) window.SetView(view);
        return window;
    }

    /// <summary>
    /// The first eight hexadecimal digits of a new GUID, used to keep names, e-mails and OIBs
    /// distinct between runs.
    /// </summary>
    internal static string Unique() => Guid.NewGuid().ToString("N").Substring(0, 8);

    /// <summary>An employee with every field a save asks for, living in Zagreb, employed since two years ago.</summary>
    internal static Employee NewEmployee(IObjectSpace space, string firstName, string lastName)
    {
        var employee = space.CreateObject<Employee>();
        employee.FirstName = firstName;
        employee.LastName = lastName;
        // The address is built from the names and lower-cased; the access-data test finds its
        // queued mail by it.
        employee.Email = $"{firstName}.{lastName}@firma.example".ToLowerInvariant();
        employee.Department = space.FirstOrDefault<Department>(d => d.IsActive);
        employee.JobTitle = space.FirstOrDefault<JobTitle>(j => j.IsActive);
        employee.ContractType = space.FirstOrDefault<ContractType>(c => c.Name == "Neodređeno");
        // January 1 of the year two years before the current one.
        employee.EmploymentStart = new DateTime(DateTime.Today.Year - 2, 1, 1);
        employee.OIB = "9" + Unique();
        employee.Country = space.FirstOrDefault<Country>(c => c.Code == "HR");
        employee.County = space.FirstOrDefault<County>(c => c.Name == "Grad Zagreb");
        // Postal code 10000 is taken from the county's own list; this throws if the county was not
        // found or lacks that code.
        employee.PostalCode = employee.County.PostalCodes.First(p => p.Code == "10000");
        return employee;
    }

    /// <summary>
    /// Looks one level into the navigation groups: only items directly under a group are found, and
    /// Single throws on none or several with the id.
    /// </summary>
    ChoiceActionItem NavigationItem(Window main, string id) =>
        main.GetController<ShowNavigationItemController>()!.ShowNavigationItemAction.Items.SelectMany(g => g.Items).Single(i => i.Id == id);

    View Navigate(Window main, string id)
    {
        var action = main.GetController<ShowNavigationItemController>()!.ShowNavigationItemAction;
        // Executes the navigation item and returns the view it created, without placing it in a
        // window.
        return action.DoExecute(NavigationItem(main, id)).ShowViewParameters.CreatedView;
    }

    [Fact]
    public void A_new_employee_gets_the_default_role_its_flags_clear_what_they_hide_and_id_card_and_birth_date_are_stored_encrypted()
    {
        string id = Unique();
        var space = application.CreateObjectSpace<Employee>();
        var manager = space.FirstOrDefault<Employee>(e => e.UserName == Admin);
        var employee = NewEmployee(space, "Iva" + id, "Board");
        employee.Manager = manager;
        employee.Manager2 = manager;
        // Managers and extra job titles are set first so the save can show that the flags clear
        // them.
        employee.HasMultipleJobTitles = true;
        employee.JobTitle2 = employee.JobTitle;
        employee.JobTitle3 = employee.JobTitle;

        // Joining the executive board clears both managers, and turning multiple job titles off
        // clears the second and third titles; the asserts after the commit check both.
        employee.IsExecutiveBoard = true;
        employee.HasMultipleJobTitles = false;
        employee.IdCardNumber = "IK" + id;
        employee.DateOfBirth = new DateTime(1990, 5, 17);
        space.CommitChanges();

        Assert.Null(employee.Manager);
        Assert.Null(employee.Manager2);
        Assert.Null(employee.JobTitle2);
        Assert.Null(employee.JobTitle3);
        Assert.Contains(employee.Roles, r => r.Oid == CYDEVEX_Settings.GetInstance(space).DefaultRole.Oid);
        using (var connection = new NpgsqlConnection(server.ConnectionString))
        {
            connection.Open();
            // Reads the raw columns from the PermissionPolicyUser table, where the employee row
            // lives, bypassing the business object so the stored form is seen.
            using var command = new NpgsqlCommand("SELECT \"IdCardNumber\", \"DateOfBirth\" FROM \"PermissionPolicyUser\" WHERE \"Oid\" = @oid", connection);
            command.Parameters.AddWithValue("oid", employee.Oid);
            using var row = command.ExecuteReader();
            Assert.True(row.Read());
            // Both values must start with the current encryption prefix and the card number must
            // not contain the plain id; the date of birth is stored as text as well.
            Assert.StartsWith(CryptoHelper.CurrentPrefix, row.GetString(0));
            Assert.DoesNotContain(id, row.GetString(0));
            Assert.StartsWith(CryptoHelper.CurrentPrefix, row.GetString(1));
        }
        // A fresh object space reads the row again and gets the plain values back.
        var reread = application.CreateObjectSpace<Employee>().GetObjectByKey<Employee>(employee.Oid);
        Assert.Equal("IK" + id, reread.IdCardNumber);
        Assert.Equal(new DateTime(1990, 5, 17), reread.DateOfBirth);
    }

    [Fact]
    public void Immigration_documents_set_the_visa_dates()
    {
        var space = application.CreateObjectSpace<Employee>();
        var employee = space.CreateObject<Employee>();
        employee.ImmigrationStatus = ImmigrationStatus.InProgress;
        var first = space.CreateObject<cydevex.Module.BusinessObjects.HR.Immigration.EmployeeImmigrationDocument>();
        // Dates are set before this document is linked to the employee, while the next one is
        // linked first, so both orders must update the employee.
        first.ValidFrom = new DateTime(2025, 1, 1); first.ValidUntil = new DateTime(2025, 12, 31); first.Status = ImmigrationDocumentStatus.Expired;
        first.Employee = employee;
        var current = space.CreateObject<cydevex.Module.BusinessObjects.HR.Immigration.EmployeeImmigrationDocument>();
        current.Employee = employee;
        current.ValidFrom = new DateTime(2026, 1, 1); current.ValidUntil = new DateTime(2027, 6, 30);

        // The first visa date comes from the earlier, expired document and the current validity
        // from the newer one.
        Assert.Equal(new DateTime(2025, 1, 1), employee.FirstVisaDate);
        Assert.Equal(new DateTime(2027, 6, 30), employee.CurrentVisaValidUntil);
        // Switching to EU citizen clears both dates; nothing here is committed.
        employee.ImmigrationStatus = ImmigrationStatus.EUCitizen;
        Assert.Null(employee.FirstVisaDate);
        Assert.Null(employee.CurrentVisaValidUntil);
    }

    [Fact]
    public void Moving_the_employment_start_of_a_new_or_a_saved_employee_recalculates_this_years_balance()
    {
        var space = application.CreateObjectSpace<Employee>();
        var employee = NewEmployee(space, "Marko" + Unique(), "Pomak");
        space.CommitChanges();
        // April is used unless the current month is April, then May; the employee started two
        // years back, so moving the start into this year changes this year's balance.
        int year = DateTime.Today.Year, month = DateTime.Today.Month == 4 ? 5 : 4;
        int annual = HR_Settings.GetInstance(space).StandardVacationDaysOff;

        var edit = application.CreateObjectSpace<Employee>();
        edit.GetObjectByKey<Employee>(employee.Oid).EmploymentStart = new DateTime(year, month, 1);
        edit.CommitChanges();

        var balance = application.CreateObjectSpace<AbsenceBalance>().FirstOrDefault<AbsenceBalance>(b => b.Employee.Oid == employee.Oid && b.Year == year);
        // Entitlement is prorated over the months from the start month to December: 20 annual days
        // from April give 20 / 12 × 9 = 15. Math.Round rounds halves to even, so 18 days from
        // April, 13.5, becomes 14.
        int expected = (int)Math.Round(annual / 12.0 * (12 - month + 1));
        Assert.Equal(expected, balance.TotalEntitlement);
        // The year's total is the entitlement plus the days carried over.
        Assert.Equal(expected + balance.CarriedOver, balance.TotalInYear);

        // A new hire with the same start must get the same entitlement; the first employee in this
        // space is unmodified, so only the new one is saved.
        var hired = NewEmployee(space, "Ana" + Unique(), "Nova");
        hired.EmploymentStart = new DateTime(year, month, 1);
        space.CommitChanges();
        Assert.Equal(expected, application.CreateObjectSpace<AbsenceBalance>().FirstOrDefault<AbsenceBalance>(b => b.Employee.Oid == hired.Oid && b.Year == year).TotalEntitlement);
    }

    [Fact]
    public void Employee_list_filters_by_department_and_contract_type_and_the_phonebook_starts_on_the_users_department_and_searches()
    {
        // The main window is created without a view; the list opened through navigation is then
        // shown in a window of its own so its controllers provide the filter actions.
        var main = Show(null!, main: true);
        var list = (ListView)Navigate(main, "Employee_ListView");
        var window = Show(list);
        var byDepartment = Assert.IsType<SingleChoiceAction>(window.Actions.Single(a => a.Id == "FilterPEmployeeByDepartment"));
        var byContract = Assert.IsType<SingleChoiceAction>(window.Actions.Single(a => a.Id == "FilterEmployeeByContractType"));
        var user = (Employee)SecuritySystem.CurrentUser;
        // Each filter item carries the Oid of its department or contract type in Data; picking the
        // current user's own values means the filtered list holds at least the user.
        var department = byDepartment.Items.Single(i => Equals(i.Data, user.Department.Oid));
        var contract = byContract.Items.Single(i => Equals(i.Data, user.ContractType.Oid));

        byDepartment.DoExecute(department);
        byContract.DoExecute(contract);
        var filtered = list.CollectionSource.List.Cast<Employee>().ToList();

        Assert.NotEmpty(filtered);
        Assert.All(filtered, e => { Assert.Equal(department.Data, e.Department.Oid); Assert.Equal(contract.Data, e.ContractType.Oid); });

        // The phonebook opens on a list limited to the user's own department.
        var phonebook = (ListView)main.GetController<CustomShowNavigationItemController>()!.OpenPhonebookAction.DoExecute().ShowViewParameters.CreatedView;
        var phonebookWindow = Show(phonebook);
        var own = user.Department;
        Assert.Equal("EmployeePhoneBook_ListView", phonebook.Id);
        Assert.All(phonebook.CollectionSource.List.Cast<Employee>(), e => Assert.Equal(own.Oid, e.Department.Oid));

        var departmentFilter = Assert.IsType<SingleChoiceAction>(phonebookWindow.Actions.Single(a => a.Id == "FilterByDepartment"));
        // After the first department filter item is chosen the list is expected to include other
        // departments, since a colleague from another department is taken from it; First throws if
        // there is none.
        departmentFilter.DoExecute(departmentFilter.Items[0]);
        var everyone = phonebook.CollectionSource.List.Cast<Employee>().ToList();
        var colleague = everyone.First(e => e.Department != null && e.Department.Oid != own.Oid);
        // Searching the colleague's last name in upper case must find the colleague and shrink the
        // list, so the search narrows results and ignores case.
        phonebookWindow.GetController<FilterController>()!.FullTextFilterAction.DoExecute(colleague.LastName.ToUpperInvariant());

        var found = phonebook.CollectionSource.List.Cast<Employee>().ToList();
        Assert.Contains(colleague, found);
        Assert.True(found.Count < everyone.Count);
    }

    [Fact]
    public void My_profile_opens_the_users_own_employee_in_edit_mode_with_this_years_balance_texts()
    {
        var main = Show(null!, main: true);

        var profile = Assert.IsType<DetailView>(Navigate(main, "MyProfile_DetailView"));
        Show(profile);
        // Controls are created so the static text items carry their texts before they are read.
        profile.CreateControls(null!);

        var user = Assert.IsType<Employee>(profile.CurrentObject);
        Assert.Equal("MyProfile_DetailView", profile.Id);
        Assert.Equal(SecuritySystem.CurrentUserId, user.Oid);
        Assert.Equal(ViewEditMode.Edit, profile.ViewEditMode);
        var balance = profile.ObjectSpace.FirstOrDefault<AbsenceBalance>(b => b.Employee.Oid == user.Oid && b.Year == DateTime.Today.Year);
        // Total and used days must equal this year's balance; the remaining-days text only has to
        // begin with the number.
        Assert.Equal(balance.TotalInYear.ToString(), ((StaticText)profile.FindItem("AbsenceTotal")).Text);
        Assert.Equal(balance.UsedDays.ToString(), ((StaticText)profile.FindItem("AbsenceUsed")).Text);
        Assert.StartsWith(balance.Remaining.ToString(), ((StaticText)profile.FindItem("AbsenceLeft")).Text);
    }

    [Fact]
    public void Send_access_data_queues_one_welcome_mail_and_the_new_password_logs_on()
    {
        var settingsSpace = application.CreateObjectSpace<CYDEVEX_Settings>();
        var settings = CYDEVEX_Settings.GetInstance(settingsSpace);
        // The current address is remembered for the finally block; mail is switched on for the
        // test and switched off again at the end.
        string serverUri = settings.ServerUri;
        settings.ActivateMailFunction = true;
        settings.ServerUri = null;
        settingsSpace.CommitChanges();
        try
        {
            var space = application.CreateObjectSpace<Employee>();
            var employee = NewEmployee(space, "Novi" + Unique(), "Zaposlenik");
            space.CommitChanges();
            // Without the server address the mail cannot be made: neither it nor the new password stays behind.
            var unsent = Show(application.CreateDetailView(space, employee));
            // Without a server address the action throws and leaves no changes in the space:
            // neither a mail nor a new password stays behind.
            Assert.Throws<UserFriendlyException>(() => ((SimpleAction)unsent.Actions.Single(a => a.Id == "SendAccessDataAction")).DoExecute());
            Assert.False(space.IsModified);

            settings.ServerUri = "http://127.0.0.1/portal";
            settingsSpace.CommitChanges();
            // A fresh object space reloads the employee after the failed attempt.
            space = application.CreateObjectSpace<Employee>();
            employee = space.GetObject(employee);
            var window = Show(application.CreateDetailView(space, employee));

            Assert.IsType<SimpleAction>(window.Actions.Single(a => a.Id == "SendAccessDataAction")).DoExecute();

            var mails = application.CreateObjectSpace<EmailQueueItem>().GetObjects<EmailQueueItem>().Where(m => m.ToRecipients == employee.Email).ToList();
            // Exactly one queued mail may be addressed to the employee; its subject must contain
            // the full name, and the user must change the password at first logon.
            var mail = Assert.Single(mails);
            Assert.Contains(employee.FullName, mail.Subject);
            Assert.True(employee.ChangePasswordOnFirstLogon);
            // Takes the temporary password from the HTML table cell after its label; no match
            // gives an empty string, which fails the length check, and the body is the assert
            // message so a failure shows what was sent.
            string password = Regex.Match(mail.Body, @"Privremena lozinka:</b></td>\s*<td[^>]*><code[^>]*>([^<]+)</code>").Groups[1].Value;
            Assert.True(password.Length >= 14, mail.Body);
            // Logging on with that password in a separate application must make the employee the
            // current user.
            LogOn(employee.UserName, password);
            Assert.Equal(employee.Oid, SecuritySystem.CurrentUserId);
        }
        finally
        {
            // Restores the address and switches mail off even when an assert failed.
            var restore = application.CreateObjectSpace<CYDEVEX_Settings>();
            CYDEVEX_Settings.GetInstance(restore).ActivateMailFunction = false;
            CYDEVEX_Settings.GetInstance(restore).ServerUri = serverUri;
            restore.CommitChanges();
        }
    }

    [Fact]
    public void Shift_preview_of_a_cyclic_group_over_two_weeks_flags_an_approved_absence_and_a_rest_violation_and_saves_the_rest_as_planned()
    {
        string id = Unique();
        var space = application.CreateObjectSpace<ShiftGroup>();
        var night = space.CreateObject<ShiftDefinition>();
        night.Name = "Noćna " + id; night.StartTime = new TimeSpan(22, 0, 0); night.EndTime = new TimeSpan(6, 0, 0);
        var morning = space.CreateObject<ShiftDefinition>();
        morning.Name = "Jutarnja " + id; morning.StartTime = new TimeSpan(6, 0, 0); morning.EndTime = new TimeSpan(14, 0, 0);
        var group = space.CreateObject<ShiftGroup>();
        group.Name = "Turnus " + id;
        group.RotationType = ShiftRotationType.DailyPattern;
        // The next Monday strictly after today: on a Wednesday (3 + 6) % 7 = 2, so 5 days ahead;
        // on a Monday 7 days ahead, never today.
        DateTime monday = DateTime.Today.AddDays(7 - ((int)DateTime.Today.DayOfWeek + 6) % 7);
        group.ReferenceStartDate = monday;
        // Weekends and holidays are working days for this group, so every day of the cycle counts.
        group.WorkWeekends = group.WorkHolidays = true;
        // Day 1 night, day 2 morning (straight after the night: no rest), day 3 off.
        foreach (var (day, shift) in new[] { (1, night), (2, morning), (3, (ShiftDefinition)null!) })
        {
            // Day 3 gets a null shift definition, a day off.
            var item = space.CreateObject<ShiftSequenceItem>();
            item.DayNumber = day; item.ShiftDefinition = shift;
            group.SequenceItems.Add(item);
        }
        var worker = NewEmployee(space, "Smjena" + id, "Radnik");
        worker.ShiftGroup = group;
        worker.Manager = space.FirstOrDefault<Employee>(e => e.UserName == Admin);
        space.CommitChanges();
        // With the cycle starting on that Monday, days 0, 3, 6, 9 and 12 of the two weeks are
        // nights, days 1, 4, 7, 10 and 13 mornings, the rest off.
        var holidays = new HashSet<DateTime>(space.GetObjects<Holidays>().Select(h => h.Date.Date));
        // The absence goes on the first of those night days that is neither a weekend nor a
        // holiday; days 0, 3 and 9 are a Monday, Thursday and Wednesday.
        DateTime absent = new[] { 0, 3, 6, 9, 12 }.Select(d => monday.AddDays(d))
            .First(d => d.DayOfWeek != DayOfWeek.Saturday && d.DayOfWeek != DayOfWeek.Sunday && !holidays.Contains(d));
        var absence = space.CreateObject<AbsenceRequest>();
        absence.Employee = worker;
        absence.AbsenceType = space.FirstOrDefault<AbsenceType>(t => t.Name == "Bolovanje");
        absence.StartDate = absence.EndDate = absent;
        absence.Status = AbsenceStatus.Approved;
        space.CommitChanges();

        var main = Show(null!, main: true);
        var wizardView = Assert.IsType<DetailView>(Navigate(main, "ShiftGeneratorWizard_NavItem"));
        var window = Show(wizardView);
        var wizard = Assert.IsType<ShiftGeneratorWizard>(wizardView.CurrentObject);
        // The group is fetched into the wizard's own object space before it is assigned.
        wizard.TargetGroup = wizardView.ObjectSpace.GetObject(group);
        wizard.StartDate = monday;
        // Fourteen days inclusive, from Monday to the Sunday of the following week.
        wizard.EndDate = monday.AddDays(13);
        wizard.SkipApprovedAbsences = true;
        Assert.IsType<SimpleAction>(window.Actions.Single(a => a.Id == "GenerateShiftPreview")).DoExecute();

        var proposed = wizard.ProposedShifts.ToList();
        // Ten proposals, five nights and five mornings; days off produce none.
        Assert.Equal(10, proposed.Count);
        var onAbsence = Assert.Single(proposed, p => p.AssignedDate == absent);
        Assert.Contains("Odsutan: Bolovanje", onAbsence.WarningMessage);
        Assert.False(onAbsence.IsIncluded);
        // Each morning follows a night directly, so every one is flagged for too little daily rest
        // and left out; the included proposals are therefore nights only, minus the one on the
        // absence day.
        var afterNight = proposed.Where(p => p.ShiftDefinition.Name == morning.Name).ToList();
        Assert.All(afterNight, p => { Assert.Contains("Nedovoljan dnevni odmor", p.WarningMessage); Assert.False(p.IsIncluded); });
        var included = proposed.Where(p => p.IsIncluded).ToList();
        Assert.All(included, p => Assert.Equal(night.Name, p.ShiftDefinition.Name));

        Assert.IsType<SimpleAction>(window.Actions.Single(a => a.Id == "SaveGeneratedShifts")).DoExecute();

        // Saving must write exactly the included dates for this worker, each with status Planned.
        var saved = application.CreateObjectSpace<ShiftAssignment>().GetObjects<ShiftAssignment>().Where(a => a.Employee.Oid == worker.Oid).ToList();
        Assert.Equal(included.Select(p => p.AssignedDate).OrderBy(d => d), saved.Select(a => a.AssignedDate).OrderBy(d => d));
        Assert.All(saved, a => Assert.Equal(ShiftAssignmentStatus.Planned, a.Status));
    }

    /// <summary>The org chart list view over a given staff (an object space that holds only them).</summary>
    WinOrgChartControl OrgChartOf(IEnumerable<Employee> staff)
    {
        // The non-persistent space answers every request for Employee objects with the given
        // staff, so the chart sees only them; they may be unsaved objects of another space.
        var space = new NonPersistentObjectSpace(application.TypesInfo);
        space.ObjectsGetting += (s, e) => { if (e.ObjectType == typeof(Employee)) e.Objects = staff.ToList(); };
        // The organigram model id makes the view use the org chart list editor, whose
        // CreateControls returns the chart control the tests inspect.
        var view = application.CreateListView("Employee_ListView_Organigram", application.CreateCollectionSource(space, typeof(Employee), "Employee_ListView_Organigram"), true);
        var editor = Assert.IsType<WinOrgChartListEditor>(view.Editor);
        return Assert.IsType<WinOrgChartControl>(editor.CreateControls());
    }

    [Fact]
    public void Org_chart_places_staff_under_manager_or_manager2_joins_the_board_and_falls_back_to_one_root_for_each_circular_chain()
    {
        string id = Unique();
        var space = application.CreateObjectSpace<Employee>();
        var board1 = NewEmployee(space, "Uprava1" + id, "A");
        var board2 = NewEmployee(space, "Uprava2" + id, "B");
        // Two board members merge into one combo root holding both in input order; the lead hangs
        // under the board through Manager2, and the worker under the lead the same way.
        board1.IsExecutiveBoard = board2.IsExecutiveBoard = true;
        var lead = NewEmployee(space, "Voditelj" + id, "C");
        lead.Manager2 = board2;
        var worker = NewEmployee(space, "Radnik" + id, "D");
        worker.Manager2 = lead;

        var roots = OrgChartOf(new[] { board1, board2, lead, worker }).RootNodes;

        var board = Assert.Single(roots);
        Assert.True(board.IsComboNode);
        Assert.Equal(new[] { board1.Oid, board2.Oid }, board.ComboMembers.Select(m => m.Oid));
        Assert.Equal(lead.Oid, Assert.Single(board.Children).Oid);
        Assert.Equal(worker.Oid, Assert.Single(board.Children[0].Children).Oid);

        var a = NewEmployee(space, "Krug1" + id, "E");
        var b = NewEmployee(space, "Krug2" + id, "F");
        var c = NewEmployee(space, "Krug3" + id, "G");
        // a, b and c form a circle through Manager and Manager2 with no root; the chart takes a,
        // first in the list, as the single root, with b and then c below it.
        a.Manager = c; b.Manager2 = a; c.Manager = b;
        var chart = OrgChartOf(new[] { a, b, c });
        var root = Assert.Single(chart.RootNodes);
        // Both levels are expanded before CalculateLayout so all three nodes get bounds.
        root.Children[0].IsExpanded = root.Children[0].Children[0].IsExpanded = true;
        chart.CalculateLayout();

        Assert.Equal(a.Oid, root.Oid);
        Assert.Equal(b.Oid, Assert.Single(root.Children).Oid);
        Assert.Equal(c.Oid, Assert.Single(root.Children[0].Children).Oid);
        Assert.Equal(3, chart.NodeBounds.Count);

        var alone = NewEmployee(space, "Sam" + id, "H");
        var x = NewEmployee(space, "Par1" + id, "I");
        var y = NewEmployee(space, "Par2" + id, "J");
        // A two-person circle next to a standalone employee: the roots are the standalone one and
        // x, y sits under x, and x is not repeated under y.
        x.Manager = y; y.Manager = x;
        var beside = OrgChartOf(new[] { alone, x, y }).RootNodes;
        Assert.Equal(new[] { alone.Oid, x.Oid }, beside.Select(r => r.Oid));
        Assert.Equal(y.Oid, Assert.Single(beside[1].Children).Oid);
        Assert.Empty(beside[1].Children[0].Children);
    }

    [Fact]
    public void Org_chart_mails_HR_once_a_day_about_employees_who_are_their_own_manager()
    {
        string id = Unique();
        var space = application.CreateObjectSpace<Employee>();
        var hr = NewEmployee(space, "Kadrovska" + id, "H");
        var self = NewEmployee(space, "Sam" + id, "I");
        self.Manager = self;
        space.CommitChanges();
        var settingsSpace = application.CreateObjectSpace<HR_Settings>();
        var hrSettings = HR_Settings.GetInstance(settingsSpace);
        // Adds the HR employee to the HR settings' notification list, where the warning's
        // recipient is expected to come from; finally removes it again.
        hrSettings.AbsenceNotifyEmployees.Add(settingsSpace.GetObject(hr));
        settingsSpace.CommitChanges();
        try
        {
            var first = OrgChartOf(new[] { self });
            // The chart is built twice, yet only one warning mail dated today may exist, addressed
            // to the HR employee and naming the self-managing employee in its body.
            OrgChartOf(new[] { self });

            // The self-managing employee still appears, as the only root.
            Assert.Equal(self.Oid, Assert.Single(first.RootNodes).Oid);
            var mails = application.CreateObjectSpace<EmailQueueItem>().GetObjects<EmailQueueItem>()
                .Where(m => m.Subject == "Sistemsko upozorenje: Neispravna struktura organigrama" && m.DateSent >= DateTime.Today).ToList();
            var mail = Assert.Single(mails);
            Assert.Contains(hr.Email, mail.ToRecipients);
            Assert.Contains(self.FullName, mail.Body);
        }
        finally
        {
            hrSettings.AbsenceNotifyEmployees.Remove(hrSettings.AbsenceNotifyEmployees.Single(e => e.Oid == hr.Oid));
            settingsSpace.CommitChanges();
        }
    }
}
