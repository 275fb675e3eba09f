/*
 * Tests for CalendarHelper.CreateTaskIcsFile, which returns an iCalendar invitation as UTF-8
 * bytes. Each test builds one through Ics, overriding some defaults, and looks for whole lines
 * ending in CRLF. The tests cover the Zagreb wall-clock to UTC conversion, refusal of ambiguous
 * times, text escaping, line folding and cancellation.
 */
using System.Text;
using cydevex.Module.Code.Helpers;

namespace cydevex.Module.Tests;

public class CalendarHelperTests
{
    /// <summary>
    /// Sequence 2 and a 60-minute duration are fixed, so DTEND is always start plus one hour.
    /// </summary>
    static string Ics(string subject = "Sastanak", string description = "Opis", DateTime? start = null, bool cancel = false, int reminder = 15) =>
        Encoding.UTF8.GetString(CalendarHelper.CreateTaskIcsFile("uid-1@cydevex", 2, cancel, subject, description,
            start ?? new DateTime(2027, 1, 15, 10, 0, 0), 60, reminder, "organizator@firma.hr", "sudionik@firma.hr").Bytes);

    /// <summary>
    /// A folded continuation starts with CRLF and one space; removing that pair rejoins each
    /// logical line.
    /// </summary>
    static string Unfold(string ics) => ics.Replace("\r\n ", "");

    [Fact]
    public void ConvertsZagrebWallClockToUtcInWinterAndSummer()
    {
        // January is UTC+1: 10:00 local gives 09:00Z.
        Assert.Contains("DTSTART:20270115T090000Z\r\n", Ics(start: new DateTime(2027, 1, 15, 10, 0, 0)));
        // The Utc kind is still read as Zagreb wall clock: July is UTC+2, so 10:00 gives 08:00Z.
        var summer = Ics(start: new DateTime(2027, 7, 1, 10, 0, 0, DateTimeKind.Utc));
        Assert.Contains("DTSTART:20270701T080000Z\r\n", summer);
        Assert.Contains("DTEND:20270701T090000Z\r\n", summer);
    }

    [Fact]
    public void RefusesStartsInTheSkippedAndRepeatedHour()
    {
        // In Zagreb 02:30 does not exist on the spring date and occurs twice on the autumn one.
        Assert.Throws<ArgumentException>(() => Ics(start: new DateTime(2027, 3, 28, 2, 30, 0)));
        Assert.Throws<ArgumentException>(() => Ics(start: new DateTime(2027, 10, 31, 2, 30, 0)));
    }

    [Fact]
    public void EscapesTextValues()
    {
        var ics = Unfold(Ics(subject: "Plan, budžet; C:\\dir", description: "Red 1\nRed 2"));

        Assert.Contains("SUMMARY:Plan\\, budžet\\; C:\\\\dir\r\n", ics);
        Assert.Contains("DESCRIPTION:Red 1\\nRed 2\r\n", ics);
    }

    [Fact]
    public void FoldsLinesAtSeventyFiveOctetsWithoutSplittingCharacters()
    {
        var description = string.Concat(Enumerable.Repeat("Čćžšđ 🚗 ", 30));
        var ics = Ics(description: description);

        // Every physical line, folded continuations included, must fit in 75 UTF-8 bytes.
        foreach (var line in ics.Split(new[] { "\r\n" }, StringSplitOptions.None))
            Assert.True(Encoding.UTF8.GetByteCount(line) <= 75, line);
        Assert.Contains("DESCRIPTION:" + description.Replace(",", "\\,") + "\r\n", Unfold(ics));
        // No replacement character means no multi-byte letter or emoji was cut at a fold.
        Assert.DoesNotContain('\uFFFD', ics);
    }

    [Fact]
    public void CancellationCarriesMethodStatusAndNoAlarm()
    {
        var request = Ics();
        var cancel = Ics(cancel: true);

        Assert.Contains("METHOD:REQUEST\r\n", request);
        // The default reminder of 15 minutes becomes an alarm 15 minutes before the start.
        Assert.Contains("TRIGGER:-PT15M\r\n", request);
        Assert.Contains("METHOD:CANCEL\r\n", cancel);
        Assert.Contains("STATUS:CANCELLED\r\n", cancel);
        Assert.Contains("UID:uid-1@cydevex\r\nSEQUENCE:2\r\n", cancel);
        Assert.DoesNotContain("VALARM", cancel);
    }
}
