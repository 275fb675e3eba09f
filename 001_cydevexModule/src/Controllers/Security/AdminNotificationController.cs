/*
 * Warns administrators in the main window about unresolved system alerts. On activation, a user in
 * the Administrators role gets an immediate check that only shows a message. A repeating timer
 * then starts, which re-runs the check and also opens the alert list in a popup. The timer
 * captures the synchronization context current at start-up and posts each check back to it.
 * Deactivation stops, unhooks and disposes the timer and sets the field to null, which also
 * cancels checks that were already posted.
 */
using System.Linq;
using System.Timers;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Security;
using cydevex.Module.BusinessObjects.Communication;
using Timer = System.Timers.Timer;

namespace cydevex.Module.Controllers.Security;

public class AdminNotificationController : WindowController
{
    /// <summary>
    /// Null whenever no timer runs; the posted callback reads this to tell whether the controller
    /// is still active.
    /// </summary>
    private Timer? _monitoringTimer;
    private System.Threading.SynchronizationContext? _uiContext;
    private const int TimerIntervalMinutes = 30;

    public AdminNotificationController()
    {
        TargetWindowType = WindowType.Main;
    }

    protected override void OnActivated()
    {
        base.OnActivated();
        
        // Primjena logike samo ako je prijavljeni korisnik Administrator
        if (Application.Security.User is ISecurityUserWithRoles user && user.IsUserInRole("Administrators"))
        {
            // Provjera odmah pri učitavanju programa
            CheckForActiveAlerts(false);
            
            // Stvaranje sistemskog sata za periodičku provjeru svakih 30 minuta
            InitializeTimer();
        }
    }

    protected override void OnDeactivated()
    {
        // Nužna DevExpress disciplina: Urednо zaustavljanje i ekstrakcija tajmera
        if (_monitoringTimer is not null)
        {
            _monitoringTimer.Stop();
            _monitoringTimer.Elapsed -= OnTimerElapsed;
            _monitoringTimer.Dispose();
            _monitoringTimer = null;
        }
        base.OnDeactivated();
    }

    private void InitializeTimer()
    {
        // Čista .NET matematika pretvorena u milisekunde (30 min * 60 s * 1000 ms)
        double intervalMs = TimerIntervalMinutes * 60 * 1000;
        
        // Captured on the activating thread so that Elapsed, raised on a thread-pool thread, can
        // be marshalled back; if it is null, the check runs on the timer thread.
        _uiContext = System.Threading.SynchronizationContext.Current;
        _monitoringTimer = new Timer(intervalMs);
        _monitoringTimer.Elapsed += OnTimerElapsed;
        // AutoReset keeps the timer firing every 1,800,000 ms until OnDeactivated stops it.
        _monitoringTimer.AutoReset = true;
        _monitoringTimer.Enabled = true;
    }

    private void OnTimerElapsed(object? sender, ElapsedEventArgs e)
    {
        var context = _uiContext;
        if (context is null)
        {
            CheckForActiveAlerts(true);
        }
        else
        {
            context.Post(_ =>
            {
                // A post queued just before deactivation can still run, so this null check skips
                // it once the timer is gone.
                if (_monitoringTimer is not null)
                {
                    CheckForActiveAlerts(true);
                }
            }, null);
        }
    }

    private void CheckForActiveAlerts(bool openListView)
    {
        using (IObjectSpace os = Application.CreateObjectSpace(typeof(SystemAlert)))
        {
            // Brojimo samo nerazrješena upozorenja prema kriteriju IsResolved == false
            var activeAlerts = os.GetObjectsQuery<SystemAlert>()
                                 .Where(alert => alert.IsResolved == false)
                                 .ToList();

            // With zero unresolved alerts neither the message nor the popup appears.
            if (activeAlerts.Count > 0)
            {
                string message = $"ALARM: Detektirano je {activeAlerts.Count} sistemskih grešaka koje zahtijevaju pažnju!";
                // The error message stays for 15000 ms, which is 15 seconds, at the top of the
                // window.
                Application.ShowViewStrategy.ShowMessage(message, InformationType.Error, 15000, InformationPosition.Top);

                if (openListView)
                {
                    OpenAlertListView();
                }
            }
        }
    }

    private void OpenAlertListView()
    {
        // Stvaranje novog ObjectSpace-a za neovisan prikaz podataka
        IObjectSpace alertsObjectSpace = Application.CreateObjectSpace(typeof(SystemAlert));
        ListView listView = Application.CreateListView(alertsObjectSpace, typeof(SystemAlert), true);
        
        // Prikaz listView-a u popup prozoru radi očuvanja radnog konteksta administratora
        Application.ShowViewStrategy.ShowViewInPopupWindow(listView);
    }
}
