/*
 * Declares immutable records for per-year balance state and for how requested absence days split
 * into segments, plus any uncovered shortfall.
 */
using System;
using System.Collections.Generic;
using cydevex.Module.BusinessObjects.HR;
using DevExpress.Persistent.BaseImpl.Xpo;

namespace cydevex.Module.Code.HR.Absence;

public record RowState(int Year, int CarriedOverRemaining, int NewDaysRemaining, bool IsLocked);

public record AllocationSegment(
	int BalanceYear,
	bool FromCarriedOver,
	int VacationYear,
	DateTime Start,
	DateTime End,
	int Days);

/// <summary>
/// ShortfallYear is nullable, unlike Shortfall.
/// </summary>
public record AllocationResult(
	IReadOnlyList<AllocationSegment> Segments,
	int Shortfall,
	int? ShortfallYear)
{
}
