/*
 * Builds and queues an iCalendar invitation, update or cancellation email for a task, and records
 * the invitation state on the task so later sends can reuse it. Queue validates the task, the
 * previous calendar email and the mail settings. It then takes recipient, uid, sequence, time and
 * subject either from the task's current fields or, when cancelling, from the values stored at the
 * last send. It creates an EmailQueueItem with an HTML body and an .ics attachment in the given
 * object space and writes the Calendar fields back. Nothing is committed here, so the caller must
 * commit the space.
 */
using System;
using System.Net;
using DevExpress.ExpressApp;
using DevExpress.Persistent.Base;
using cydevex.Module.BusinessObjects.Communication;
using cydevex.Module.BusinessObjects.System;
using cydevex.Module.BusinessObjects.Tasks;
using cydevex.Module.Code.Communication;
using cydevex.Module.Code.Helpers;
using cydevex.Module.Code.Tasks;
namespace cydevex.Module.Code.Helpers
{
    public static class TaskCalendarQueueService
    {
        public static void Queue(IObjectSpace space, AppTask task, bool cancel)
        {
            if (task == null) throw new ArgumentNullException(nameof(task));
            // The task must already be saved before anything can be queued for it.
            if (space.IsNewObject(task)) throw new UserFriendlyException("Prvo spremite zadatak.");
            // An earlier calendar email that is still Pending or Processing blocks a new send, and
            // so does one that Failed. Any other status lets the send go ahead.
            if (task.LastCalendarEmail is not null)
            {
                switch (task.LastCalendarEmail.Status)
                {
                    case Enums.Pending or Enums.Processing:
                        throw new UserFriendlyException("Prethodna kalendarska poruka još čeka slanje.");
                    case Enums.Failed:
                        throw new UserFriendlyException("Zadnja kalendarska poruka nije poslana. Provjerite e-mail red čekanja i pokušaje ponovnog slanja.");
                }
            }
            var settings = CYDEVEX_Settings.GetInstance(space);
            if (!settings.ActivateMailFunction) throw new UserFriendlyException("Slanje e-mailova trenutačno je isključeno u CYDEVEX postavkama.");
            var organizer = settings.FromEmailAddress?.Trim();
            if (string.IsNullOrWhiteSpace(organizer)) throw new UserFriendlyException("Adresa pošiljatelja nije konfigurirana.");

            // The next send starts a fresh invitation when the task has no uid yet or its last
            // message was a cancellation. Cancelling needs an active invitation, which is why this
            // case throws.
            bool isNew = string.IsNullOrWhiteSpace(task.CalendarUid) || task.CalendarCancelled;
            if (cancel && isNew) throw new UserFriendlyException("Nema aktivne kalendarske pozivnice za otkazivanje.");
            string recipient, calendarOrganizer, uid;
            int sequence;
            DateTime start;
            int duration;
            string subject;
            if (cancel)
            {
                recipient = task.CalendarRecipientEmail;
                calendarOrganizer = task.CalendarOrganizerEmail;
                uid = task.CalendarUid;
                // A cancellation reuses the uid, recipient, organizer, start, duration and subject
                // stored at the last send, so it matches what the recipient's calendar already
                // holds even if the task changed since then. Example: invite with sequence 0,
                // update with 1, cancel with 2.
                sequence = task.CalendarSequence + 1;
                if (task.CalendarLastStart is null) throw new UserFriendlyException("Nedostaje spremljeni termin prethodne pozivnice.");
                start = task.CalendarLastStart.Value;
                duration = task.CalendarLastDuration;
                subject = task.CalendarLastSubject ?? task.Subject;
            }
            else
            {
                if (string.IsNullOrWhiteSpace(task.Subject)) throw new UserFriendlyException("Unesite naziv zadatka.");
                recipient = task.AssignedTo?.Email?.Trim();
                if (string.IsNullOrWhiteSpace(recipient)) throw new UserFriendlyException("Zadužena osoba nema upisanu e-mail adresu.");
                calendarOrganizer = isNew ? organizer : task.CalendarOrganizerEmail;
                // An update must go to the same recipient as the original invitation, compared
                // ignoring case.
                if (!isNew && !string.Equals(recipient, task.CalendarRecipientEmail, StringComparison.OrdinalIgnoreCase))
                    throw new UserFriendlyException("Zadužena osoba je promijenjena. Najprije otkažite staru pozivnicu, zatim pošaljite novu.");
                // A new invitation gets a fresh GUID-based uid and sequence 0. An update keeps the
                // uid and increments the sequence.
                uid = isNew ? $"{Guid.NewGuid():N}@portal.example" : task.CalendarUid;
                sequence = isNew ? 0 : task.CalendarSequence + 1;
                if (task.CalendarStartOn is null) throw new UserFriendlyException("Unesite termin u kalendaru.");
                start = task.CalendarStartOn.Value;
                duration = task.CalendarDurationMinutes;
                subject = task.Subject;
            }
            // The organizer in the current settings must match the organizer stored with the
            // invitation. For new invitations the two are the same value, so this check only stops
            // updates or cancellations made after the sender setting changed.
            if (string.IsNullOrWhiteSpace(calendarOrganizer) || !string.Equals(organizer, calendarOrganizer, StringComparison.OrdinalIgnoreCase))
                throw new UserFriendlyException("Adresa pošiljatelja promijenjena je od slanja pozivnice. Za ažuriranje/otkazivanje potreban je isti organizator.");
            if (string.IsNullOrWhiteSpace(recipient)) throw new UserFriendlyException("Nedostaje adresa primatelja.");
            // The reminder is forced to None on cancellation. The returned tuple supplies the
            // attachment's file name, content type and bytes, in that order.
            var ics = CalendarHelper.CreateTaskIcsFile(uid, sequence, cancel, subject, task.Description ?? string.Empty, start, duration,
                (int)(cancel ? TaskReminder.None : task.Reminder), calendarOrganizer, recipient);
            var safeSubject = WebUtility.HtmlEncode(subject);
            // Newlines are turned into <br/> after HTML-encoding, so the inserted tags are not
            // escaped.
            var safeDescription = WebUtility.HtmlEncode(task.Description ?? string.Empty).Replace("\r\n", "<br/>").Replace("\n", "<br/>");
            var action = cancel ? "Otkazana kalendarska pozivnica" : isNew ? "Novi zadatak" : "Ažurirana kalendarska pozivnica";
            // The logo URL comes from ServerUri only when that value contains "dist". Otherwise a
            // fixed fallback URL is used.
            var logoUrl = !string.IsNullOrWhiteSpace(settings.ServerUri)
                          && settings.ServerUri.Contains("dist", StringComparison.OrdinalIgnoreCase)
                          ? settings.ServerUri.TrimEnd('/') + "/logo_dark_257_89.png"
                          : "https://dist.portal.example/logo_dark_257_89.png";
            var calendarNote = cancel ? "Ovaj je termin otkazan." : "Kalendarska pozivnica nalazi se u privitku.";

            // The email and its attachment are created in the same object space as the task, so
            // they are saved together with the task's updated fields when the caller commits.
            var email = space.CreateObject<EmailQueueItem>();
            email.ToRecipients = recipient;
            email.Subject = cancel ? $"OTKAZANO: {subject}" : subject;
            email.IsHtml = true;
            email.Body =
                $"<div style='font-family:Segoe UI,Arial,sans-serif;max-width:650px;margin:auto;border:1px solid #e0e0e0;border-radius:8px;overflow:hidden;background:#fff'>\r\n" +
                $"<div style='padding:25px 30px;border-bottom:3px solid #d9232a'>" +
                $"<img src='{WebUtility.HtmlEncode(logoUrl)}' alt='Example Company' width='104' height='36' style='display:block;border:0'>" +
                $"</div>\r\n" +
                $"<div style='padding:30px;color:#2b2b2b;line-height:1.6'>" +
                $"<h2 style='margin:0 0 15px'>{action}</h2>" +
                $"<h3>{safeSubject}</h3>\r\n" +
                $"<p><b>Termin:</b> {start:dd.MM.yyyy. HH:mm} (Hrvatska)</p>" +
                $"<p><b>Trajanje:</b> {duration} minuta</p>\r\n" +
                $"<p><b>Opis zadatka:</b><br/>{safeDescription}</p>" +
                $"<p>{calendarNote}</p>" +
                $"</div>\r\n" +
                $"<div style='background:#1a1a1a;padding:20px 30px;color:#ccc;font-size:12px'>Example Company portal · Automatska obavijest</div></div>";
            var attachment = space.CreateObject<EmailQueueAttachment>();
            attachment.EmailMessage = email;
            attachment.FileName = ics.Item1;
            attachment.ContentType = ics.Item2;
            attachment.FileData = ics.Item3;
            task.CalendarUid = uid;
            task.CalendarSequence = sequence;
            task.CalendarRecipientEmail = recipient;
            task.CalendarOrganizerEmail = calendarOrganizer;
            // After a cancellation, CalendarCancelled makes the next send a brand-new invitation
            // with a new uid and sequence 0.
            task.CalendarCancelled = cancel;
            task.CalendarLastStart = start;
            task.CalendarLastDuration = duration;
            task.CalendarLastSubject = subject;
            // Linking the queued email here makes the next call's status check wait until this
            // message has been processed.
            task.LastCalendarEmail = email;
        }
    }
}
