using System;
using System.Collections.Generic;

namespace cydevex.Module.Code.HR.Absence;

// Čista logika raspodjele godišnjeg odmora po godišnjim pohranama,
// bez ovisnosti o bazi.
public static class VacationAllocator {
    /// <summary>
    /// Rasporedi radne dane po godišnjim pohranama i sažmi ih u segmente.
    /// </summary>
    /// <exception cref="ArgumentNullException"/>
    /// <exception cref="ArgumentException">Dupli red iste godine, dupli dan ili dani koji nisu u rastućem poretku.</exception>
    public static AllocationResult Allocate(
        IReadOnlyList<DateTime> workingDays,
        IReadOnlyList<RowState> rows)
    {
        ArgumentNullException.ThrowIfNull(workingDays);
        ArgumentNullException.ThrowIfNull(rows);

        // Each balance year may appear once; a duplicate year is rejected rather than merged, so
        // pool sums are never double counted.
        var rowByYear = new Dictionary<int, RowState>();
        foreach (var row in rows) {
            if (row == null) {
                throw new ArgumentException("Rows must not contain null.", nameof(rows));
            }

            if (!rowByYear.TryAdd(row.Year, row)) {
                throw new ArgumentException($"Duplicate balance row for year {row.Year}.", nameof(rows));
            }
        }

        // Strictly ascending dates are required because segments are built by extending the
        // previous day, and a repeated day would draw from a pool twice.
        for (int i = 1; i < workingDays.Count; i++) {
            if (workingDays[i].Date <= workingDays[i - 1].Date) {
                throw new ArgumentException("Working days must be sorted ascending without duplicates.", nameof(workingDays));
            }
        }

        var sums = new Dictionary<(int Year, bool IsOld), int>();
        foreach (var row in rowByYear.Values) {
            // Negative remaining balances are clamped to zero so an overdrawn row simply offers no
            // days instead of absorbing extra ones.
            sums[(row.Year, true)] = Math.Max(0, row.CarriedOverRemaining);
            sums[(row.Year, false)] = Math.Max(0, row.NewDaysRemaining);
        }

        var segments = new List<AllocationSegment>();
        int unallocatedDays = 0;
        int? firstUnallocatedYear = null;

        (int Year, bool IsOld)? currentPool = null;
        DateTime segStart = default;
        DateTime segEnd = default;
        int segDays = 0;

        // Emits the open segment, if any, and always resets it, so a gap or pool change starts a
        // fresh segment. Old-day segments record the previous year as the draw year, e.g. pool
        // (2025, old) draws from 2024.
        void Flush() {
            if (currentPool is { } pool && segDays > 0) {
                int drawYear = pool.IsOld ? pool.Year - 1 : pool.Year;
                segments.Add(new AllocationSegment(pool.Year, pool.IsOld, drawYear, segStart, segEnd, segDays));
            }

            currentPool = null;
            segDays = 0;
        }

        foreach (var day in workingDays) {
            int workYear = day.Year;
            (int Year, bool IsOld)? pool = null;

            // The first eligible pool with days left wins; order of preference comes from
            // EligiblePools.
            foreach (var candidate in EligiblePools(day.Date, rowByYear)) {
                if (sums[candidate] > 0) {
                    pool = candidate;
                    break;
                }
            }

            if (pool == null) {
                // Dan bez dostupne pohrane ubraja se u prekoračenje i prekida segment.
                unallocatedDays++;
                firstUnallocatedYear ??= workYear;
                Flush();
                continue;
            }

            // The decrement happens before segment bookkeeping so the next day already sees the
            // reduced balance.
            sums[pool.Value]--;

            // Consecutive days from the same pool extend one segment; weekends skipped in
            // workingDays do not split it.
            if (currentPool == pool) {
                segEnd = day;
                segDays++;
            } else {
                Flush();
                currentPool = pool;
                segStart = day;
                segEnd = day;
                segDays = 1;
            }
        }

        // Closes the last open segment after the loop.
        Flush();

        return new AllocationResult(segments, unallocatedDays, firstUnallocatedYear);
    }

    /// <summary>
    /// Pohrane s kojih se dan smije skinuti, redom prvenstva.
    /// </summary>
    private static IEnumerable<(int Year, bool IsOld)> EligiblePools(DateTime day, IReadOnlyDictionary<int, RowState> rowByYear) {
        int year = day.Year;

        // A locked row for the day's own year sends the day only to next year's carried-over pool,
        // and never to previous or current pools.
        if (rowByYear.TryGetValue(year, out var lockedRow) && lockedRow.IsLocked) {
            // Zaključana pohrana godine: dan se skida s pohrane sljedeće godine ako nije zaključana.
            if (rowByYear.TryGetValue(year + 1, out var nextYearRow) && !nextYearRow.IsLocked) {
                yield return (nextYearRow.Year, true);
            }
            yield break;
        }

        // The deadline is inclusive: a day on 30 June can still use last year's days, 1 July
        // cannot.
        bool oldDaysValid = day <= OldDaysDeadline(year); // 30.6. tekuće

        // Previous year's new days are preferred over everything else while still valid, so the
        // older balance is spent first.
        if (oldDaysValid && rowByYear.TryGetValue(year - 1, out var previousRow) && !previousRow.IsLocked) {
            yield return (previousRow.Year, false);
        }

        if (rowByYear.TryGetValue(year, out var currentRow)) {
            if (oldDaysValid && CarriedOverEligible(currentRow, rowByYear)) {
                yield return (currentRow.Year, true);
            }

            // Current year's new days come last and have no deadline.
            yield return (currentRow.Year, false);
        }
    }

    /// <summary>
    /// Krajnji rok u tekućoj godini do kojeg se smiju koristiti dani iz prethodne godine.
    /// </summary>
    public static DateTime OldDaysDeadline(int year) => new(year, 6, 30);

    // Preneseni dani pohrane smiju se koristiti ako pohrana prethodne godine
    // ne postoji ili je zaključana.
    static bool CarriedOverEligible(RowState row, IReadOnlyDictionary<int, RowState> rowByYear) {
        // Without this check, days carried into a year could be spent alongside the previous
        // year's own row, counting the same days twice.
        return !rowByYear.TryGetValue(row.Year - 1, out var previousYearRow) || previousYearRow.IsLocked;
    }
}
