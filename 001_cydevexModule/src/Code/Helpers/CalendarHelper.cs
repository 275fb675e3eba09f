/*
 * Builds iCalendar (.ics) payloads and returns each as a file name, media type and bytes. One
 * builder makes a private all-day event with a seven-day reminder. The other makes a timed task
 * invitation, or its cancellation, from Zagreb local time converted to UTC. The task builder runs
 * every text value through Escape and every content line through Fold before joining them with
 * CRLF. No state is kept between calls.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text;

namespace cydevex.Module.Code.Helpers {
    public static class CalendarHelper {
        /// <summary>
        /// Kreira .ics datoteku za privatni događaj (filter: CLASS:PRIVATE)
        /// </summary>
        public static (string FileName, string MediaType, byte[] Bytes) CreateAllDayPrivateIcsFile(
            string subject,
            DateTime startDate,
            DateTime endDate,
            string city) {

            // All-day događaj - samo datum bez vremena
            string dtStart = startDate.ToString("yyyyMMdd");
            // End datum je exclusive u iCalendar, pa dodajemo 1 dan
            string dtEnd = endDate.AddDays(1).ToString("yyyyMMdd");

            var sb = new StringBuilder();
            sb.AppendLine("BEGIN:VCALENDAR");
            sb.AppendLine("VERSION:2.0");
            sb.AppendLine("PRODID:-//Cyledor//CYDEVEX Portal//HR");
            sb.AppendLine("METHOD:PUBLISH");
            sb.AppendLine("BEGIN:VEVENT");
            // A fresh GUID per call makes every generated file a separate event, so importing two
            // files yields two entries rather than an update.
            sb.AppendLine($"UID:{Guid.NewGuid()}");
            sb.AppendLine($"DTSTAMP:{DateTime.UtcNow:yyyyMMddTHHmmssZ}");
            // All-day događaj: DTSTART;VALUE=DATE:YYYYMMDD (bez vremena)
            sb.AppendLine($"DTSTART;VALUE=DATE:{dtStart}");
            sb.AppendLine($"DTEND;VALUE=DATE:{dtEnd}");
            sb.AppendLine($"SUMMARY:{subject}");
            // LOCATION is left out entirely when city is null or whitespace.
            if (!string.IsNullOrWhiteSpace(city)) {
                sb.AppendLine($"LOCATION:{city}");
            }
            // Kalendar: filtriranje privatnih podataka
            sb.AppendLine("CLASS:PRIVATE");
            // Termin se prikazuje kao zauzet
            sb.AppendLine("TRANSP:OPAQUE");
            // Kalendar: iskakanje podsjetnika 7 dana ranije
            sb.AppendLine("BEGIN:VALARM");
            sb.AppendLine("TRIGGER:-P7D");
            sb.AppendLine("ACTION:DISPLAY");
            sb.AppendLine($"DESCRIPTION:Podsjetnik: {subject}");
            sb.AppendLine("END:VALARM");
            sb.AppendLine("END:VEVENT");
            sb.AppendLine("END:VCALENDAR");

            var bytes = Encoding.UTF8.GetBytes(sb.ToString());

            return ("dogadjaj.ics", "text/calendar", bytes);
        }

        /// <summary>
        /// The caller supplies uid and sequence, so sending the same UID with a higher SEQUENCE
        /// lets a client replace the event it already holds, or remove it when cancel is set.
        /// </summary>
        public static (string FileName, string MediaType, byte[] Bytes) CreateTaskIcsFile(
            string uid,
            int sequence,
            bool cancel,
            string subject,
            string description,
            DateTime start,
            int durationMinutes,
            int reminderMinutes,
            string organizerEmail,
            string attendeeEmail) {
            if (string.IsNullOrWhiteSpace(uid)) {
                throw new ArgumentException("Missing calendar UID.", nameof(uid));
            }
            // Duration must be at least one minute, while a reminder of zero is allowed and just
            // produces no alarm.
            if (durationMinutes <= 0) {
                throw new ArgumentOutOfRangeException(nameof(durationMinutes));
            }
            if (reminderMinutes < 0) {
                throw new ArgumentOutOfRangeException(nameof(reminderMinutes));
            }
            if (string.IsNullOrWhiteSpace(organizerEmail) || string.IsNullOrWhiteSpace(attendeeEmail)) {
                throw new ArgumentException("Organizer and attendee are required.");
            }
            // The IANA ID is tried first, and where the system lacks it the Windows ID for the
            // same zone is used.
            TimeZoneInfo zagreb;
            try {
                zagreb = TimeZoneInfo.FindSystemTimeZoneById("Europe/Zagreb");
            } catch (TimeZoneNotFoundException) {
                // Windows naziv zone kad IANA naziv nije dostupan
                zagreb = TimeZoneInfo.FindSystemTimeZoneById("Central European Standard Time");
            }
            // Kind is cleared so ConvertTimeToUtc reads start as Zagreb wall-clock time, since
            // with Kind Utc or Local it would throw because the source zone does not match.
            var startLocal = DateTime.SpecifyKind(start, DateTimeKind.Unspecified);
            // An invalid time is an hour skipped when clocks go forward, and an ambiguous one is
            // repeated when they go back; neither maps to a single UTC instant, so both are
            // rejected.
            if (zagreb.IsInvalidTime(startLocal)) {
                throw new ArgumentException("Početak pada u nepostojeći sat zbog promjene vremena.");
            }
            if (zagreb.IsAmbiguousTime(startLocal)) {
                throw new ArgumentException("Početak pada u dvosmisleni sat zbog promjene vremena.");
            }
            // The end is checked on its own, since it can land in a transition even when the start
            // does not.
            DateTime endLocal = startLocal.AddMinutes(durationMinutes);
            if (zagreb.IsInvalidTime(endLocal) || zagreb.IsAmbiguousTime(endLocal)) {
                throw new ArgumentException("Kraj događaja pada u promjenu vremena; promijenite termin.");
            }
            var utcStart = TimeZoneInfo.ConvertTimeToUtc(startLocal, zagreb);
            var utcEnd = TimeZoneInfo.ConvertTimeToUtc(endLocal, zagreb);
            var method = cancel ? "CANCEL" : "REQUEST";
            var stamp = DateTime.UtcNow.ToString("yyyyMMdd'T'HHmmss'Z'", CultureInfo.InvariantCulture);
            var status = cancel ? "CANCELLED" : "CONFIRMED";

            var lines = new List<string> {
                "BEGIN:VCALENDAR",
                "VERSION:2.0",
                "PRODID:-//Cyledor//CYDEVEX Portal//Tasks//HR",
                "CALSCALE:GREGORIAN",
                "METHOD:" + method,
                "BEGIN:VEVENT",
                "UID:" + uid,
                "SEQUENCE:" + sequence.ToString(),
                "DTSTAMP:" + stamp,
                "DTSTART:" + utcStart.ToString("yyyyMMdd'T'HHmmss'Z'", CultureInfo.InvariantCulture),
                "DTEND:" + utcEnd.ToString("yyyyMMdd'T'HHmmss'Z'", CultureInfo.InvariantCulture),
                "STATUS:" + status,
                "SUMMARY:" + Escape(subject),
                "DESCRIPTION:" + Escape(description),
                "ORGANIZER:mailto:" + organizerEmail.Trim(),
                "ATTENDEE;ROLE=REQ-PARTICIPANT;PARTSTAT=NEEDS-ACTION;RSVP=TRUE:mailto:" + attendeeEmail.Trim()
            };
            // Cancellations never carry an alarm, and a reminderMinutes of 15 gives
            // TRIGGER:-PT15M, an alert 15 minutes before DTSTART.
            if (!cancel && reminderMinutes > 0) {
                lines.Add("BEGIN:VALARM");
                lines.Add("ACTION:DISPLAY");
                lines.Add("DESCRIPTION:" + Escape("Podsjetnik: " + subject));
                lines.Add("TRIGGER:-PT" + reminderMinutes.ToString(CultureInfo.InvariantCulture) + "M");
                lines.Add("END:VALARM");
            }
            lines.Add("END:VEVENT");
            lines.Add("END:VCALENDAR");

            var content = string.Join("\r\n", lines.Select(Fold)) + "\r\n";
            // Passing false leaves out the byte order mark, so the payload starts directly with
            // BEGIN:VCALENDAR.
            var utf8 = new UTF8Encoding(false);
            return ("cydevex-zadatak.ics", "text/calendar; method=" + method + "; charset=UTF-8", utf8.GetBytes(content));
        }

        /// <summary>
        /// Backslashes are doubled first so the ones added by later replacements are not doubled
        /// again, so "a;b" becomes "a\;b". Every newline style becomes the two characters \n, and
        /// null becomes an empty string.
        /// </summary>
        static string Escape(string value) {
            return (value ?? string.Empty)
                .Replace("\\", "\\\\")
                .Replace("\r\n", "\\n")
                .Replace("\n", "\\n")
                .Replace("\r", "\\n")
                .Replace(";", "\\;")
                .Replace(",", "\\,");
        }

        /// <summary>
        /// Counts UTF-8 bytes per rune and inserts CRLF plus a space before any rune that would
        /// push the line past 75 bytes, so a multi-byte character is never split. The space counts
        /// as one byte, so an 80-character ASCII line becomes 75 characters followed by a
        /// continuation line holding the space and the last 5.
        /// </summary>
        static string Fold(string line) {
            var sb = new StringBuilder();
            var used = 0;
            foreach (var rune in line.EnumerateRunes()) {
                var text = rune.ToString();
                var bytes = Encoding.UTF8.GetByteCount(text);
                if (used + bytes > 75) {
                    sb.Append("\r\n ");
                    used = 1;
                }
                sb.Append(text);
                used += bytes;
            }
            return sb.ToString();
        }
    }
}
