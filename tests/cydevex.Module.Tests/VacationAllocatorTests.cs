/*
 * Tests VacationAllocator, which splits a sorted list of working days into segments charged to
 * balance rows. Each row is built from a year, a carried-over pool, the year's own days and a
 * locked flag, as the tests use them. Previous-year days go first up to the end of June. Without a
 * previous-year row, the current year's carried-over days go first until that deadline. After it,
 * only the year's own days count and the rest is a shortfall for that year. A locked year sends
 * its days to the next year's carried-over pool. Unsorted days or two rows for one year throw
 * ArgumentException.
 */
using cydevex.Module.Code.HR.Absence;

namespace cydevex.Module.Tests;

public class VacationAllocatorTests
{
    /// <summary>
    /// Collects the first count weekdays starting at from. Holidays are not removed, so the
    /// allocator sees every Monday to Friday.
    /// </summary>
    static List<DateTime> WorkingDays(DateTime from, int count)
    {
        var days = new List<DateTime>();
        for (var d = from; days.Count < count; d = d.AddDays(1))
            if (d.DayOfWeek != DayOfWeek.Saturday && d.DayOfWeek != DayOfWeek.Sunday) days.Add(d);
        return days;
    }

    [Fact]
    public void PreviousYearDaysGoFirstUntilThirtyJuneThenCurrentYear()
    {
        // 29 June 2027 (Tue) to 2 July 2027 (Fri): two days before the deadline, two after.
        var days = WorkingDays(new DateTime(2027, 6, 29), 4);
        // The 2026 row covers the two days up to the deadline. After it those days are no longer
        // usable, so the remaining two come from 2027's own days, not from its carried-over pool,
        // because a 2026 row exists.
        var rows = new[] { new RowState(2026, 0, 10, false), new RowState(2027, 5, 20, false) };

        var result = VacationAllocator.Allocate(days, rows);

        Assert.Equal(0, result.Shortfall);
        Assert.Collection(result.Segments,
            s => { Assert.Equal((2026, false, 2026, 2), (s.BalanceYear, s.FromCarriedOver, s.VacationYear, s.Days)); Assert.Equal(new DateTime(2027, 6, 30), s.End); },
            s => { Assert.Equal((2027, false, 2027, 2), (s.BalanceYear, s.FromCarriedOver, s.VacationYear, s.Days)); Assert.Equal(new DateTime(2027, 7, 1), s.Start); });
    }

    [Fact]
    public void CarriedOverDaysAreUsedBeforeNewDaysWhenNoPreviousYearRow()
    {
        var days = WorkingDays(new DateTime(2027, 3, 1), 5);
        // With no 2026 row, the five March days take the 3 carried-over days first, labelled
        // vacation year 2026, then 2 of the year's own days.
        var rows = new[] { new RowState(2027, 3, 20, false) };

        var result = VacationAllocator.Allocate(days, rows);

        Assert.Collection(result.Segments,
            s => Assert.Equal((2027, true, 2026, 3), (s.BalanceYear, s.FromCarriedOver, s.VacationYear, s.Days)),
            s => Assert.Equal((2027, false, 2027, 2), (s.BalanceYear, s.FromCarriedOver, s.VacationYear, s.Days)));
    }

    [Fact]
    public void CarriedOverDaysAreNotUsedAfterThirtyJune()
    {
        var days = WorkingDays(new DateTime(2027, 7, 5), 3);
        // After the deadline the 3 carried-over days cannot be used. The single own day covers one
        // of the three days and the other two are a 2027 shortfall.
        var rows = new[] { new RowState(2027, 3, 1, false) };

        var result = VacationAllocator.Allocate(days, rows);

        Assert.Equal(1, Assert.Single(result.Segments).Days);
        Assert.Equal(2, result.Shortfall);
        Assert.Equal(2027, result.ShortfallYear);
    }

    [Fact]
    public void LockedYearSendsDaysToNextYearsCarriedOverPool()
    {
        var days = WorkingDays(new DateTime(2026, 12, 28), 2);
        // Both days are in late December 2026, but the 2026 row is locked, so they come from
        // 2027's carried-over pool and keep 2026 as the vacation year.
        var rows = new[] { new RowState(2026, 0, 10, true), new RowState(2027, 4, 20, false) };

        var result = VacationAllocator.Allocate(days, rows);

        var segment = Assert.Single(result.Segments);
        Assert.Equal((2027, true, 2026, 2), (segment.BalanceYear, segment.FromCarriedOver, segment.VacationYear, segment.Days));
    }

    [Fact]
    public void RefusesUnsortedDaysAndDuplicateYears()
    {
        var rows = new[] { new RowState(2027, 0, 5, false) };
        // The days are out of order. The next call passes a valid day but the same year's row
        // twice, and both calls must throw.
        Assert.Throws<ArgumentException>(() => VacationAllocator.Allocate(new[] { new DateTime(2027, 3, 2), new DateTime(2027, 3, 1) }, rows));
        Assert.Throws<ArgumentException>(() => VacationAllocator.Allocate(new[] { new DateTime(2027, 3, 1) }, new[] { rows[0], rows[0] }));
    }
}
