/*
 * Tests background communication and monitoring in the Windows client against the shared server.
 * Each test logs on through the Portal helpers, which return the application and a shell with the
 * messages and views it received. One test saves a calendar task and inspects the queued e-mail
 * and its attachment. Another creates alerts and uses a SynchronizationContext that only queues
 * posted work; the test then runs the controller's timer handler on a pool thread and drains the
 * queue itself. A third logs an error and polls the database until the entry appears.
 */
using System.Reflection;
using System.Text;
using cydevex.Module.BusinessObjects.Communication;
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.BusinessObjects.System;
using cydevex.Module.BusinessObjects.Tasks;
using cydevex.Module.Code.Communication;
using cydevex.Module.Controllers.Security;
using cydevex.Module.ValueManagers;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Actions;
using Microsoft.Extensions.DependencyInjection;
using Microsoft.Extensions.Logging;

namespace cydevex.Win.Tests;

/// <summary>Calendar invitations queued as e-mails, the administrators' alert check, the error log, the mail flag.</summary>
[Collection(nameof(ServerFixture))]
public class TasksTests
{
    /// <summary>
    /// The fixture is taken only so the class runs in the server's collection.
    /// </summary>
    public TasksTests(ServerFixture server) { }

    [Fact]
    public void Save_and_send_queues_the_tasks_ics_invitation_as_an_email_and_a_second_send_is_refused_while_it_is_pending()
    {
        var (app, shell) = Portal.LogOn();
        var space = app.CreateObjectSpace(typeof(AppTask));
        var settings = CYDEVEX_Settings.GetInstance(space);
        settings.ActivateMailFunction = true;
        settings.FromEmailAddress = "portal@firma.example";
        // Cleared before the commit, so the assertion shows that saving the settings switched the
        // flag on.
        GlobalValues.ActivatedMailService = false;
        space.CommitChanges();
        Assert.True(GlobalValues.ActivatedMailService);
        // Cleared again, so the next assertion shows that a fresh logon also switches it on.
        GlobalValues.ActivatedMailService = false;
        (app, shell) = Portal.LogOn();
        Assert.True(GlobalValues.ActivatedMailService);

        space = app.CreateObjectSpace(typeof(AppTask));
        var task = space.CreateObject<AppTask>();
        task.Subject = Portal.Unique("Sastanak");
        // Single throws unless exactly one employee has this user name.
        task.AssignedTo = space.GetObjects<Employee>().Single(e => e.UserName == "ime02.prezime02@firma.example");
        // Tomorrow at 10:00 local time.
        task.CalendarStartOn = DateTime.Today.AddDays(1).AddHours(10);
        var window = Portal.Show(app, app.CreateDetailView(space, task));
        window.Action<SimpleAction>("AppTaskSaveAndSendCalendar").DoExecute();

        // A separate object space reads the e-mail as it was stored, not the objects of the view.
        using (var stored = app.CreateObjectSpace(typeof(AppTask)))
        {
            var email = stored.GetObject(task).LastCalendarEmail;
            Assert.Equal((task.AssignedTo.Email, task.Subject, Enums.Pending), (email.ToRecipients, email.Subject, email.Status));
            var invitation = Assert.Single(email.Attachments);
            Assert.EndsWith(".ics", invitation.FileName);
            Assert.StartsWith("text/calendar; method=REQUEST", invitation.ContentType);
            var ics = Encoding.UTF8.GetString(invitation.FileData);
            Assert.Contains("METHOD:REQUEST", ics);
            Assert.Contains("UID:" + task.CalendarUid, ics);
        }
        Assert.Contains(shell.Messages, m => m.Type == InformationType.Success);

        // The invitation from the first send is still pending, so sending again is refused.
        var refused = Assert.Throws<UserFriendlyException>(() => window.Action<SimpleAction>("AppTaskSendCalendar").DoExecute());
        Assert.Contains("još čeka slanje", refused.Message);
    }

    [Fact]
    public void Administrators_are_told_the_number_of_unresolved_alerts_at_start_and_shown_the_alerts_on_the_periodic_check()
    {
        var (app, shell) = Portal.LogOn();
        using (var space = app.CreateObjectSpace(typeof(SystemAlert)))
        {
            // Three alerts, two of them unresolved.
            foreach (var resolved in new[] { false, false, true })
            {
                var alert = space.CreateObject<SystemAlert>();
                alert.Title = Portal.Unique("Upozorenje");
                alert.IsResolved = resolved;
            }
            space.CommitChanges();
        }
        int unresolved;
        // Counts every unresolved alert in the database, including ones left by earlier tests, so
        // the expected number is not fixed at two.
        using (var space = app.CreateObjectSpace(typeof(SystemAlert)))
            unresolved = space.GetObjects<SystemAlert>().Count(a => !a.IsResolved);

        var windowThread = new WindowThread();
        var previous = SynchronizationContext.Current;
        // The WindowThread is current only while the main window is created; anything that
        // captures the context then posts to it, and the previous context is restored right after.
        SynchronizationContext.SetSynchronizationContext(windowThread);
        using var main = app.CreateWindow(TemplateContext.ApplicationWindow, null, true);
        SynchronizationContext.SetSynchronizationContext(previous);
        var message = Assert.Single(shell.Messages, m => m.Message.StartsWith("ALARM"));
        Assert.Equal(($"ALARM: Detektirano je {unresolved} sistemskih grešaka koje zahtijevaju pažnju!", InformationType.Error), (message.Message, message.Type));
        var controller = main.GetController<AdminNotificationController>();
        // The timer fires on a pool thread; the check and the list it opens wait for the window's thread.
        Task.Run(() => typeof(AdminNotificationController).GetMethod("OnTimerElapsed", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(controller, [null, null])).Wait();
        // The list has not opened yet, because its work is only queued in the WindowThread.
        Assert.DoesNotContain(shell.Views.OfType<ListView>(), v => v.ObjectTypeInfo.Type == typeof(SystemAlert));
        // Runs the queued callbacks on the test thread, which opens the alert list.
        windowThread.RunPosted();
        Assert.Single(shell.Views.OfType<ListView>(), v => v.ObjectTypeInfo.Type == typeof(SystemAlert));

        var (employeeApp, employeeShell) = Portal.LogOn("ime01.prezime01@firma.example");
        using var employeeWindow = employeeApp.CreateWindow(TemplateContext.ApplicationWindow, null, true);
        // A non-administrator's main window gets no alarm message.
        Assert.DoesNotContain(employeeShell.Messages, m => m.Message.StartsWith("ALARM"));
    }

    [Fact]
    public void An_error_logged_through_the_programs_logger_is_written_to_the_system_error_log()
    {
        var (app, _) = Portal.LogOn();
        var marker = Portal.Unique("Kvar");

        // Logs through a logger from the application's ILoggerProvider, the same path the
        // program's own errors take.
        app.ServiceProvider.GetRequiredService<ILoggerProvider>().CreateLogger("Test").LogError(new InvalidOperationException(marker), "Greška");

        SystemErrorLog logged = null;
        // Polls every 100 ms, up to 200 times, about 20 seconds in all, because the entry is
        // written asynchronously.
        for (var waited = 0; logged == null && waited < 200; waited++)
        {
            Thread.Sleep(100);
            using var space = app.CreateObjectSpace(typeof(SystemErrorLog));
            logged = space.GetObjects<SystemErrorLog>().SingleOrDefault(l => l.Message == marker);
        }
        Assert.NotNull(logged);
        // The source is the user logged on when the error was logged.
        Assert.Equal((Portal.Admin, "Globalni ASP.NET Logger"), (logged.Source, logged.Notes));
    }

    /// <summary>A window thread's context that keeps what is posted to it until the test runs it.</summary>
    sealed class WindowThread : SynchronizationContext
    {
        readonly List<(SendOrPostCallback Callback, object State)> posted = [];
        /// <summary>
        /// Work is only stored, never run, so nothing reaches the window until RunPosted. The lock
        /// covers posts from pool threads.
        /// </summary>
        public override void Post(SendOrPostCallback d, object state) { lock (posted) posted.Add((d, state)); }
        /// <summary>
        /// Runs the callbacks in the order they were posted, on the calling thread.
        /// </summary>
        public void RunPosted() { foreach (var (callback, state) in posted) callback(state); }
    }
}
