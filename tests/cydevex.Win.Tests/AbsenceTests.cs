/*
 * Each test gets a new application, logged on as a seeded admin, whose show-view strategy is a
 * RecordingShell, so shown messages can be checked. Helpers create employees with exactly the
 * given balances, draft requests in their own object spaces, show detail or list views in windows,
 * and fetch an action after asserting it is active and enabled. Actions are executed as a user
 * would run them. Balances and requests are then re-read through new object spaces, so each
 * assertion sees committed data. Most dates fall in next year, ahead of today.
 */
using System.Text;
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.BusinessObjects.HR.CollectiveLeave;
using cydevex.Module.Code.HR;
using cydevex.Module.Code.HR.Absence;
using cydevex.Module.Win.Editors.Odsustva;
using DevExpress.Data.Filtering;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Actions;
using DevExpress.ExpressApp.Security;
using DevExpress.ExpressApp.SystemModule;
using DevExpress.ExpressApp.Win;
using DevExpress.Persistent.BaseImpl;
using DevExpress.XtraEditors;
using UglyToad.PdfPig;

namespace cydevex.Win.Tests;

/// <summary>HR absences through the program's application: the request workflow and its balance, the collective leave wizard, the absence document and the Gantt view.</summary>
[Collection(nameof(ServerFixture))]
public class AbsenceTests
{
    /// <summary>
    /// User names of seeded employees: the first runs each test, the second is the manager logged
    /// on in the approval-list test.
    /// </summary>
    const string Admin = "ime15.prezime15@firma.example";
    const string Manager = "ime05.prezime05@firma.example";
    const string SeedPassword = "DEFAULT_PASSWORD_PLACEHOLDER";

    readonly WinApplication application;
    readonly RecordingShell shell;
    /// <summary>
    /// Next calendar year, worked out once when the class is first used, so most requests and
    /// balances fall after today.
    /// </summary>
    static readonly int NextYear = DateTime.Today.Year + 1;

    /// <summary>
    /// xUnit creates a new instance for each test, so every test starts with a freshly built and
    /// logged-on application and an empty recording shell.
    /// </summary>
    public AbsenceTests(ServerFixture server)
    {
        application = LogOn(Admin);
        shell = (RecordingShell)application.ShowViewStrategy;
    }

    /// <summary>
    /// Builds and sets up the application, logs on with the given user, then installs the recording
    /// shell. The cast in the constructor relies on this.
    /// </summary>
    static WinApplication LogOn(string userName)
    {
        var app = ApplicationBuilder.BuildApplication();
        app.Setup();
        app.Logon(new AuthenticationStandardLogonParameters { UserName = userName, Password = SeedPassword });
        app.ShowViewStrategy = new RecordingShell(app);
        return app;
    }

    /// <summary>A new employee (of the department, if given) with a new manager and just the given balances.</summary>
    static Guid NewEmployee(WinApplication app, Department? department, params (int Year, int Days, int Carried)[] balances)
    {
        // Manager, employee and balances are created in one object space and committed together at
        // the end, so the employee never exists without its manager.
        var space = app.CreateObjectSpace<Employee>();
        var manager = EmployeeTests.NewEmployee(space, "Voditelj", "V" + EmployeeTests.Unique());
        var employee = EmployeeTests.NewEmployee(space, "Radnik", "R" + EmployeeTests.Unique());
        employee.Manager = manager;
        if (department != null) employee.Department = space.GetObject(department);
        // A new employee gets this year's balance by itself: it keeps only the balances given here.
        foreach (var own in space.GetObjects<AbsenceBalance>(CriteriaOperator.Parse("Employee = ?", employee), true).Where(b => !balances.Any(x => x.Year == b.Year)).ToList())
            space.Delete(own);
        foreach (var (year, days, carried) in balances)
        {
            // inTransaction true also finds uncommitted objects, so the balance row created with
            // the new employee is reused instead of a second row for the same year.
            var balance = space.GetObjects<AbsenceBalance>(CriteriaOperator.Parse("Employee = ? And Year = ?", employee, year), true).FirstOrDefault() ?? space.CreateObject<AbsenceBalance>();
            balance.Employee = employee;
            balance.Year = year;
            balance.TotalEntitlement = days;
            balance.CarriedOver = carried;
        }
        space.CommitChanges();
        return employee.Oid;
    }

    /// <summary>
    /// The null-forgiving operator assumes the seed provides a vacation-category absence type.
    /// </summary>
    static AbsenceType Vacation(IObjectSpace space) => space.FirstOrDefault<AbsenceType>(t => t.Category == AbsenceCategory.Vacation)!;

    static AbsenceRequest NewRequest(IObjectSpace space, Guid employee, DateTime start, DateTime end)
    {
        var request = space.CreateObject<AbsenceRequest>();
        request.Employee = space.GetObjectByKey<Employee>(employee);
        request.AbsenceType = Vacation(space);
        request.StartDate = start;
        request.EndDate = end;
        return request;
    }

    /// <summary>
    /// First Monday on or after the 1st of the month, plus seven days for each week after the
    /// first. Week 3 of a month whose first Monday is the 2nd gives the 16th.
    /// </summary>
    static DateTime Monday(int year, int month, int week = 1)
    {
        var day = new DateTime(year, month, 1);
        while (day.DayOfWeek != DayOfWeek.Monday) day = day.AddDays(1);
        return day.AddDays(7 * (week - 1));
    }

    /// <summary>
    /// Reads through a new object space, so the result shows what the executed actions committed,
    /// not cached values.
    /// </summary>
    AbsenceBalance Balance(Guid employee, int year) =>
        application.CreateObjectSpace<AbsenceBalance>().FirstOrDefault<AbsenceBalance>(b => b.Employee.Oid == employee && b.Year == year)!;

    AbsenceRequest Reload(AbsenceRequest request) =>
        application.CreateObjectSpace<AbsenceRequest>().GetObjectByKey<AbsenceRequest>(request.Oid);

    Window Show(View view)
    {
        var window = application.CreateWindow(TemplateContext.View, null, false);
        window.SetView(view);
        return window;
    }

    /// <summary>The request's detail view with the given id, shown in a window.</summary>
    Window Detail(AbsenceRequest request, string viewId = "AbsenceRequest_DetailView") =>
        Show(application.CreateDetailView(spaces[request], viewId, true, request));

    /// <summary>
    /// Maps each draft to the object space it was created in. Detail opens its view in that space,
    /// so Detail only works for requests made by Draft.
    /// </summary>
    readonly Dictionary<AbsenceRequest, IObjectSpace> spaces = new();

    AbsenceRequest Draft(Guid employee, DateTime start, DateTime end)
    {
        var space = application.CreateObjectSpace<AbsenceRequest>();
        var request = NewRequest(space, employee, start, end);
        spaces[request] = space;
        return request;
    }

    /// <summary>The list view shown in a window with the request (of its object space) selected.</summary>
    Window List(string viewId, AbsenceRequest? select = null)
    {
        var space = application.CreateObjectSpace<AbsenceRequest>();
        var list = application.CreateListView(viewId, application.CreateCollectionSource(space, typeof(AbsenceRequest), viewId), true);
        var window = Show(list);
        // The list has its own new space, so the request is fetched into it by key before
        // selection. The request must already be committed.
        if (select != null) list.SetSelection(new List<object> { space.GetObjectByKey<AbsenceRequest>(select.Oid) });
        return window;
    }

    static ActionBase Action(Window window, string id)
    {
        // Single fails if the window has no action with the id or has it twice. The two asserts
        // name the action when it is hidden or disabled.
        var action = window.Actions.Single(a => a.Id == id);
        Assert.True(action.Active.ResultValue, id + " is not active");
        Assert.True(action.Enabled.ResultValue, id + " is not enabled");
        return action;
    }

    [Fact]
    public void A_request_submitted_approved_and_cancelled_moves_the_balance_through_reserved_used_and_back()
    {
        var employee = NewEmployee(application, null, (NextYear, 20, 0));
        var request = Draft(employee, Monday(NextYear, 3), Monday(NextYear, 3).AddDays(2));

        var detail = Detail(request);
        // The draft's detail view shows no Save action, so submitting is how the new request is
        // stored.
        Assert.False(detail.GetController<ModificationsController>()!.SaveAction.Active.ResultValue);
        ((SimpleAction)Action(detail, "SubmitRequestDetail")).DoExecute();
        var reserved = Balance(employee, NextYear);
        // Three working days, Monday to Wednesday, against 20: submitting reserves 3 as requested,
        // so 17 remain while nothing is used.
        Assert.Equal((3, 0, 17), (reserved.RequestedDays, reserved.UsedDays, reserved.Remaining));

        var toApprove = List("AbsenceRequestToApproveListView", request);
        ((SimpleAction)Action(toApprove, "ApproveRequestList")).DoExecute();
        var used = Balance(employee, NextYear);
        // Approval moves the 3 days from requested to used. Remaining stays 17, and the approved
        // request gets a verification hash.
        Assert.Equal((0, 3, 17), (used.RequestedDays, used.UsedDays, used.Remaining));
        Assert.Equal(AbsenceStatus.Approved, Reload(request).Status);
        Assert.False(string.IsNullOrEmpty(Reload(request).VerificationHash));

        var own = List("AbsenceRequest_ListView", request);
        ((SimpleAction)Action(own, "CancelRequestList")).DoExecute();
        var back = Balance(employee, NextYear);
        // Cancelling the approved request gives all 20 days back, with nothing requested or used.
        Assert.Equal((0, 0, 20), (back.RequestedDays, back.UsedDays, back.Remaining));
        Assert.Equal(AbsenceStatus.Cancelled, Reload(request).Status);

        // Paid leave submitted while its year has no balance yet is counted once, as used, when approved.
        var paid = Draft(employee, Monday(NextYear + 1, 3), Monday(NextYear + 1, 3));
        paid.AbsenceType = spaces[paid].FirstOrDefault<AbsenceType>(t => t.Category == AbsenceCategory.PaidLeave);
        // Saved as submitted while the year after next has no balance row, then approved after the
        // row is created below.
        paid.Status = AbsenceStatus.Submitted;
        spaces[paid].CommitChanges();
        var later = application.CreateObjectSpace<AbsenceBalance>();
        var row = later.CreateObject<AbsenceBalance>();
        row.Employee = later.GetObjectByKey<Employee>(employee);
        row.Year = NextYear + 1;
        later.CommitChanges();
        paid.Status = AbsenceStatus.Approved;
        spaces[paid].CommitChanges();
        var counted = Balance(employee, NextYear + 1);
        // After approval the single paid-leave day shows only as used, so it is not also left as
        // requested.
        Assert.Equal((0, 1), (counted.PaidVacationDaysRequested, counted.PaidVacationDaysUsed));
    }

    [Fact]
    public void Deny_asks_for_a_reason_refuses_none_and_with_one_rejects_and_releases_the_days()
    {
        var employee = NewEmployee(application, null, (NextYear, 20, 0));
        var request = Draft(employee, Monday(NextYear, 10), Monday(NextYear, 10).AddDays(1));
        ((SimpleAction)Action(Detail(request), "SubmitRequestDetail")).DoExecute();

        var toApprove = List("AbsenceRequestToApproveListView", request);
        var deny = (PopupWindowShowAction)Action(toApprove, "DenyRequestList");
        // The parameters give the popup view and its dialog controller. A popup window hosts the
        // view so DoExecute can run as after a user confirms.
        var popup = deny.GetPopupWindowParams()!;
        var window = application.CreateWindow(TemplateContext.PopupWindow, null, false);
        window.SetView(popup.View);

        // Without a manager's comment the deny action throws the message below and the request
        // stays submitted.
        var refused = Assert.Throws<UserFriendlyException>(() => deny.DoExecute(window, popup.DialogController));
        Assert.Equal("Komentar voditelja je obavezan! Molimo upišite razlog odbijanja.", refused.Message);
        Assert.Equal(AbsenceStatus.Submitted, Reload(request).Status);

        ((DenyReasonParameters)popup.View.CurrentObject).Komentar = "Inventura";
        // With the reason set on the popup's parameter object, the same execution rejects the
        // request, stores the reason as the manager comment and releases the reserved days.
        deny.DoExecute(window, popup.DialogController);
        Assert.Equal((AbsenceStatus.Rejected, "Inventura"), (Reload(request).Status, Reload(request).ManagerComment));
        Assert.Equal(0, Balance(employee, NextYear).RequestedDays);
    }

    [Fact]
    public void A_request_starting_on_a_weekend_is_refused_with_the_codes_message()
    {
        var employee = NewEmployee(application, null, (NextYear, 20, 0));
        // Two days before the first Monday of May is a Saturday, so the request starts on a
        // weekend.
        var saturday = Monday(NextYear, 5).AddDays(-2);
        var request = Draft(employee, saturday, saturday.AddDays(3));

        var refused = Assert.Throws<UserFriendlyException>(() => ((SimpleAction)Action(Detail(request), "SubmitRequestDetail")).DoExecute());

        Assert.Equal("Datum početka ne može padati na vikend.", refused.Message);
        // The refusal also flags the start date as the field in error, and no days are reserved.
        Assert.True(request.ErrorDateBegin);
        Assert.Equal(0, Balance(employee, NextYear).RequestedDays);
    }

    [Fact]
    public void A_request_spanning_two_years_is_split_into_one_approved_part_per_balance_year()
    {
        // The start moves forward and the end moves back off weekend days, so both ends of the
        // request are weekdays.
        var start = new DateTime(NextYear, 12, 28);
        while (start.DayOfWeek is DayOfWeek.Saturday or DayOfWeek.Sunday) start = start.AddDays(1);
        var end = new DateTime(NextYear + 1, 1, 12);
        while (end.DayOfWeek is DayOfWeek.Saturday or DayOfWeek.Sunday) end = end.AddDays(-1);
        var space = application.CreateObjectSpace<AbsenceRequest>();
        // Working days are counted with the service's own calendar, so the expected numbers skip
        // the days the service skips.
        int december = AbsenceBalanceService.GetWorkingDays(((DevExpress.ExpressApp.Xpo.XPObjectSpace)space).Session, start, new DateTime(NextYear, 12, 31)).Count;
        int january = AbsenceBalanceService.GetWorkingDays(((DevExpress.ExpressApp.Xpo.XPObjectSpace)space).Session, new DateTime(NextYear + 1, 1, 1), end).Count;
        // The older year has just the December days, so January's days come from the newer year.
        var employee = NewEmployee(application, null, (NextYear, december, 0), (NextYear + 1, 20, 0));
        var request = Draft(employee, start, end);

        ((SimpleAction)Action(Detail(request, "AbsenceRequestHr_DetailView"), "ApproveRequestDetail")).DoExecute();

        var parts = application.CreateObjectSpace<AbsenceRequest>().GetObjects<AbsenceRequest>(CriteriaOperator.Parse("Employee.Oid = ?", employee)).OrderBy(r => r.StartDate).ToList();
        Assert.Equal(2, parts.Count);
        // Both parts are approved, give a split count of 2 and share the first part's split group.
        Assert.All(parts, p => Assert.Equal((AbsenceStatus.Approved, 2, parts[0].SplitGroup), (p.Status, p.SplitCount, p.SplitGroup)));
        Assert.Equal((NextYear, december, true), (parts[0].VacationYear, parts[0].TotalDays, parts[0].EndDate <= new DateTime(NextYear, 12, 31)));
        Assert.Equal((NextYear + 1, january, end), (parts[1].VacationYear, parts[1].TotalDays, parts[1].EndDate));
        // Each year's balance has exactly its own part's working days as used.
        Assert.Equal((december, january), (Balance(employee, NextYear).UsedDays, Balance(employee, NextYear + 1).UsedDays));
    }

    [Fact]
    public void Carried_over_days_given_back_after_30_June_2027_expire()
    {
        // No 2026 row: the 2027 carried-over days are spent first, until 30 June.
        var employee = NewEmployee(application, null, (2027, 20, 5));
        // TodayProvider is static and shared by the whole run, so the original is kept here and
        // put back in finally even if an assert fails.
        var today = AbsenceBalanceService.TodayProvider;
        try
        {
            // Approves three days, Monday to Wednesday, which must come from the carried-over
            // pool. It then moves today to the given cancel date and cancels the request.
            AbsenceRequest ApproveThenCancel(DateTime start, DateTime cancelledOn)
            {
                var request = Draft(employee, start, start.AddDays(2));
                ((SimpleAction)Action(Detail(request, "AbsenceRequestHr_DetailView"), "ApproveRequestDetail")).DoExecute();
                Assert.Equal(3, Balance(employee, 2027).CarriedOverUsed);
                AbsenceBalanceService.TodayProvider = () => cancelledOn;
                ((SimpleAction)Action(List("AbsenceRequest_ListView", request), "CancelRequestList")).DoExecute();
                return request;
            }

            // Cancelled on the deadline: all 5 carried-over days return and nothing stays used.
            ApproveThenCancel(new DateTime(2027, 3, 1), new DateTime(2027, 6, 30));
            var inTime = Balance(employee, 2027);
            Assert.Equal((5, 0, 5, 0), (inTime.CarriedOver, inTime.CarriedOverUsed, inTime.CarriedOverRemaining, inTime.UsedDays));

            // Cancelled one day after the deadline: the 3 returned days expire, so the
            // carried-over pool shrinks from 5 to 2.
            ApproveThenCancel(new DateTime(2027, 3, 8), new DateTime(2027, 7, 1));
            var late = Balance(employee, 2027);
            Assert.Equal((2, 0, 2, 0), (late.CarriedOver, late.CarriedOverUsed, late.CarriedOverRemaining, late.UsedDays));
        }
        finally
        {
            AbsenceBalanceService.TodayProvider = today;
        }
    }

    [Fact]
    public void The_to_approve_list_shows_a_manager_only_the_requests_he_decides_and_refuses_his_own()
    {
        // A second application, logged on as the seeded manager, sees the list with his
        // permissions. The admin's application creates the test data.
        var manager = LogOn(Manager);
        var space = manager.CreateObjectSpace<AbsenceRequest>();
        var me = space.FindObject<Employee>(CriteriaOperator.Parse("UserName = ?", Manager));
        var mine = NewEmployee(application, null, (NextYear, 20, 0));
        var other = NewEmployee(application, null, (NextYear, 20, 0));
        var adminSpace = application.CreateObjectSpace<Employee>();
        // Puts the first new employee under the seeded manager, so his request is one the manager
        // decides.
        adminSpace.GetObjectByKey<Employee>(mine).Manager = adminSpace.GetObjectByKey<Employee>(me.Oid);
        adminSpace.CommitChanges();

        // Standing in for a manager who is away today, he also sees the requests that manager decides.
        var away = NewEmployee(application, null);
        // The working-day search below skips weekends and these holidays, so the sick leave covers
        // today and reaches the nearest working day on each side.
        var holidays = space.GetObjects<Holidays>().Select(h => h.Date.Date).ToList();
        DateTime from = DateTime.Today, to = DateTime.Today;
        while (from.DayOfWeek is DayOfWeek.Saturday or DayOfWeek.Sunday || holidays.Contains(from)) from = from.AddDays(-1);
        while (to.DayOfWeek is DayOfWeek.Saturday or DayOfWeek.Sunday || holidays.Contains(to)) to = to.AddDays(1);
        var absence = NewRequest(space, away, from, to);
        absence.AbsenceType = space.FirstOrDefault<AbsenceType>(t => t.Category == AbsenceCategory.SickLeave);
        absence.Substitute = me;
        // An approved sick leave with the seeded manager as substitute makes him stand in for the
        // absent manager.
        absence.Status = AbsenceStatus.Approved;
        var staff = NewEmployee(application, null, (NextYear, 20, 0));
        adminSpace.GetObjectByKey<Employee>(staff).Manager = adminSpace.GetObjectByKey<Employee>(away);
        adminSpace.CommitChanges();
        // Submitted by an employee of the absent manager, so it should reach the seeded manager's
        // list while he stands in.
        var covered = NewRequest(space, staff, Monday(NextYear, 7), Monday(NextYear, 7));
        covered.Substitute = me;
        covered.Status = AbsenceStatus.Submitted;

        // One submitted request each from the manager's own employee, an employee of another
        // manager and the manager himself, all in the same space.
        var requests = new[] { mine, other, me.Oid }.Select(e => {
            var r = NewRequest(space, e, Monday(NextYear, 6), Monday(NextYear, 6));
            // The seeded manager's own manager varies with the seed.
            r.Manager ??= space.GetObjectByKey<Employee>(other);
            r.Status = AbsenceStatus.Submitted;
            return r;
        }).ToList();
        // One commit stores the sick leave, the covered request and the three requests together.
        space.CommitChanges();

        var listSpace = manager.CreateObjectSpace<AbsenceRequest>();
        var list = manager.CreateListView("AbsenceRequestToApproveListView", manager.CreateCollectionSource(listSpace, typeof(AbsenceRequest), "AbsenceRequestToApproveListView"), true);
        var window = manager.CreateWindow(TemplateContext.View, null, false);
        window.SetView(list);
        // Only the request he decides and the covered one are listed. Another manager's request
        // and his own are not.
        var shown = list.CollectionSource.List.Cast<AbsenceRequest>().Select(r => r.Oid).ToList();
        Assert.Contains(requests[0].Oid, shown);
        Assert.DoesNotContain(requests[1].Oid, shown);
        Assert.DoesNotContain(requests[2].Oid, shown);
        Assert.Contains(covered.Oid, shown);

        var all = manager.CreateListView("AbsenceRequestAll_ListView", manager.CreateCollectionSource(listSpace, typeof(AbsenceRequest), "AbsenceRequestAll_ListView"), true);
        window.SetView(all);
        // The manager's own request is selected in the all-requests list, where approving it must
        // throw.
        all.SetSelection(new List<object> { listSpace.GetObjectByKey<AbsenceRequest>(requests[2].Oid) });
        var refused = Assert.Throws<UserFriendlyException>(() => ((SimpleAction)Action(window, "ApproveRequestList")).DoExecute());
        Assert.Equal("Ne možete odobriti vlastiti zahtjev jer nemate pravo samoodobravanja.", refused.Message);
    }

    [Fact]
    public void The_collective_leave_wizard_makes_approved_requests_and_skips_an_employee_with_a_shortfall()
    {
        var space = application.CreateObjectSpace<Department>();
        var department = space.CreateObject<Department>();
        department.Name = "Kolektivni " + EmployeeTests.Unique();
        space.CommitChanges();
        var enough = NewEmployee(application, department, (NextYear, 20, 0));
        // One day against a two-day collective leave, so this employee has a shortfall of one day.
        var shortOf = NewEmployee(application, department, (NextYear, 1, 0));

        var window = List("AbsenceRequestAll_ListView");
        var wizardAction = (PopupWindowShowAction)Action(window, "ShowCollectiveLeaveWizard");
        var popup = wizardAction.GetPopupWindowParams()!;
        var wizard = (CollectiveLeaveWizard)popup.View.CurrentObject;
        // The wizard's non-persistent space holds one additional object space for employees. The
        // department is fetched into it before it is assigned to the wizard.
        var employees = ((NonPersistentObjectSpace)popup.View.ObjectSpace).AdditionalObjectSpaces.Single();
        wizard.StartDate = Monday(NextYear, 7);
        wizard.EndDate = Monday(NextYear, 7).AddDays(1);
        wizard.Scope = CollectiveLeaveScope.Department;
        wizard.Department = employees.GetObject(department);
        // Department scope fills the wizard's list with both new employees of the department.
        Assert.Equal(new[] { enough, shortOf }.OrderBy(o => o), wizard.Employees.Select(i => i.Employee.Oid).OrderBy(o => o));

        var popupWindow = application.CreateWindow(TemplateContext.PopupWindow, null, false);
        popupWindow.SetView(popup.View);
        // Running the action as if the popup were confirmed creates the requests. The employee
        // with too few days gets no request, and a message with his shortfall goes to the shell.
        wizardAction.DoExecute(popupWindow, popup.DialogController);

        var made = application.CreateObjectSpace<AbsenceRequest>().GetObjects<AbsenceRequest>(CriteriaOperator.Parse("Employee.Department.Oid = ?", department.Oid));
        var request = Assert.Single(made);
        Assert.Equal((enough, AbsenceStatus.Approved), (request.Employee.Oid, request.Status));
        // Two working days, Monday and Tuesday, are booked as used for the employee with enough
        // days.
        Assert.Equal(2, Balance(enough, NextYear).UsedDays);
        Assert.Contains("nedostaje dana: 1", shell.Messages.Last().Message);
    }

    [Fact]
    public void The_absence_document_PDF_holds_the_employees_name_and_the_QR_image()
    {
        var space = application.CreateObjectSpace<AbsenceTemplate>();
        // Adds a vacation template only when none exists, since the database and its templates are
        // shared by the tests.
        if (AbsenceTemplate.GetTemplate(space, AbsenceCategory.Vacation) == null)
        {
            var file = space.CreateObject<FileData>();
            file.FileName = "rjesenje.txt";
            file.Content = Encoding.UTF8.GetBytes("RJEŠENJE O GODIŠNJEM ODMORU\nZaposlenik: {{PunoIme}}\nKoristi {{Period}}, {{UkupnoDana}} dana.\n{{DigitalniPotpis}}\n");
            var template = space.CreateObject<AbsenceTemplate>();
            template.Category = AbsenceCategory.Vacation;
            template.UseTemplate = true;
            template.Template = file;
            space.CommitChanges();
        }
        var second = space.CreateObject<AbsenceTemplate>();
        second.Category = AbsenceCategory.Vacation;
        // A second template for the same category must fail to commit.
        Assert.ThrowsAny<Exception>(() => space.CommitChanges());

        var employee = NewEmployee(application, null, (NextYear, 20, 0));
        var request = Draft(employee, Monday(NextYear, 9), Monday(NextYear, 9).AddDays(1));
        ((SimpleAction)Action(Detail(request, "AbsenceRequestHr_DetailView"), "ApproveRequestDetail")).DoExecute();

        // Builds the PDF for the approved, reloaded request and joins the words of page 1 into one
        // string for the checks.
        using var pdf = GenerateDocument.GetAbsenceDocumentPDF(Reload(request));
        using var document = PdfDocument.Open(pdf.ToArray());
        var page = document.GetPage(1);
        var text = string.Join(" ", page.GetWords().Select(w => w.Text));
        Assert.Contains(Reload(request).Employee.FullName, text);
        Assert.Contains("Digitalni potpis", text);
        // No template placeholder is left unfilled, and the page holds exactly one image.
        Assert.DoesNotContain("{{", text);
        Assert.Single(page.GetImages());
    }

    [Fact]
    public void The_Gantt_view_lays_out_one_bar_per_approved_absence_and_pending_ones_on_request()
    {
        var space = application.CreateObjectSpace<Department>();
        var department = space.CreateObject<Department>();
        department.Name = "Gantt " + EmployeeTests.Unique();
        space.CommitChanges();
        // The first Monday at least a week after today, so all bars fall ahead of today.
        var start = DateTime.Today.AddDays(7);
        while (start.DayOfWeek != DayOfWeek.Monday) start = start.AddDays(1);
        var years = new[] { (start.Year, 30, 0), (start.Year + 1, 30, 0) };
        var first = NewEmployee(application, department, years);
        var second = NewEmployee(application, department, years);
        var requests = application.CreateObjectSpace<AbsenceRequest>();
        // The first employee gets an approved week and a submitted week two weeks later, the
        // second an approved week in between.
        foreach (var (employee, monday, status) in new[] { (first, start, AbsenceStatus.Approved), (first, start.AddDays(14), AbsenceStatus.Submitted), (second, start.AddDays(7), AbsenceStatus.Approved) })
            NewRequest(requests, employee, monday, monday.AddDays(4)).Status = status;
        requests.CommitChanges();

        var main = application.CreateWindow(TemplateContext.ApplicationWindow, null, true);
        var navigation = main.GetController<ShowNavigationItemController>()!.ShowNavigationItemAction;
        var item = navigation.Items.SelectMany(g => g.Items).Single(i => i.Id == AbsenceViewsNavigationController.GanttListViewId);
        // Opens the Gantt list view through the navigation item, as a user would, and shows it in
        // a window.
        var gantt = (ListView)navigation.DoExecute(item).ShowViewParameters.CreatedView;
        var window = Show(gantt);
        Assert.IsType<WinGanttListEditor>(gantt.Editor);
        // The window's full-text filter and refresh actions are not active for this view.
        Assert.False(window.GetController<FilterController>()!.FullTextFilterAction.Active.ResultValue);
        Assert.False(window.GetController<RefreshController>()!.RefreshAction.Active.ResultValue);

        // The data source is set by hand before the control is created, then the chart is limited
        // to the test department.
        gantt.Editor.DataSource = gantt.CollectionSource.List;
        var control = (WinGanttControl)gantt.Editor.CreateControls();
        control.SelectedDepartmentId = department.Oid;
        control.RefreshGantt();
        var canvas = control.Controls.OfType<XtraScrollableControl>().Single().Controls.OfType<GanttCanvas>().Single();
        Assert.Equal(2, canvas.Rows.Count);
        Assert.Equal(2, canvas.Bars.Count);
        var bar = canvas.Bars.Single(b => b.Request.Employee.Oid == first);
        // Worked example: a bar starting 10 days after DateFrom sits at the name column width plus
        // 10 day widths plus 2. Its width is 5 day widths minus 4, so it is inset 2 pixels on each
        // side.
        Assert.Equal(GanttCanvas.NameColumnWidth + (start - control.DateFrom).Days * GanttCanvas.DayWidth + 2, bar.Bounds.X);
        Assert.Equal(5 * GanttCanvas.DayWidth - 4, bar.Bounds.Width);

        // With pending requests shown, the submitted request adds a third bar.
        control.ShowPending = true;
        control.RefreshGantt();
        Assert.Equal(3, canvas.Bars.Count);
    }
}
