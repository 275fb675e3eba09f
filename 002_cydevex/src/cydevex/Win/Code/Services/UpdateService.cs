/*
 * Checks a Velopack update feed at the given URL. When a newer release exists, it downloads the
 * release, applies it and restarts the application. Any failure is written to the console and
 * swallowed. A separate helper signals a named system event so that a process waiting on it can
 * shut down, then pauses for a second.
 */
using System;
using System.Net.Http;
using System.Net.Http.Json;
using System.Text.Json;
using System.Text.Json.Serialization;
using System.Threading.Tasks;
using Velopack;
using Velopack.Sources;

namespace cydevex.Win.Code.Services;

public class UpdateService
{
    private static void ShutdownTrayApplication()
    {
        try
        {
            // TryOpenExisting returns false when no event with this name exists, so nothing is
            // signalled and there is no wait.
            if (System.Threading.EventWaitHandle.TryOpenExisting("cydevex.TrayAgent.ShutdownSignal", out var eventHandle))
            {
                eventHandle.Set();
                // Gives the listening process one second to exit before execution continues.
                System.Threading.Thread.Sleep(1000);
            }
        }
        catch (Exception ex)
        {
            Console.WriteLine("Greška pri gašenju Tray aplikacije: " + ex.Message);
        }
    }

    public static async Task CheckAndApplyUpdatesAsync(string updateUrl)
    {
        try
        {
            // Initialize the Velopack UpdateManager with the update URL
            var updateManager = new UpdateManager(updateUrl);

            // Check for updates
            var newVersion = await updateManager.CheckForUpdatesAsync();

            // Null means the feed has no release newer than the installed one.
            if (newVersion == null)
            {
                // No update available
                return;
            }

            // Download updates
            await updateManager.DownloadUpdatesAsync(newVersion);

            // Apply update and restart
            updateManager.ApplyUpdatesAndRestart(newVersion);
        }
        catch (Exception ex)
        {
            // Errors from checking, downloading or applying are caught here, so callers never see
            // them and no restart happens.
            Console.WriteLine("Update failed: " + ex.Message);
        }
    }
}
