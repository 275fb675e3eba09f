using System.ComponentModel;
using System.Diagnostics.CodeAnalysis;
using System.Reflection;
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.BusinessObjects.System;
using cydevex.Module.Code.Helpers;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Security.Strategy;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.BaseImpl;
using DevExpress.Xpo;
using DevExpress.XtraRichEdit;
using DevExpress.XtraRichEdit.API.Native;

namespace cydevex.Module.Code.HR.Absence;

/// <summary>
/// One piece of an approved request that is booked against one balance year.
/// </summary>
public record SplitSegment(int BalanceYear, bool FromCarriedOver, int VacationYear, DateTime Start, DateTime End, int Days);

/// <summary>
/// Splits an approved vacation request at the year boundary into parts, each booked against one balance year.
/// </summary>
public static class AbsenceRequestSplitter {
	/// <summary>Segments a booking over two working day sets. By convention, carried-over days are used first and this year's own days second.</summary>
	public static IReadOnlyList<SplitSegment> Segments(IReadOnlyList<DateTime> workingDays, int bookedYear, int carriedDays, int daysOnBookedYear, int daysNextYear) {
		ArgumentNullException.ThrowIfNull(workingDays);

		// Own days are the part of the booked-year days left after the carried-over days, e.g. 5
		// booked on the year with 2 carried gives 3 own days.
		var ownDays = daysOnBookedYear - carriedDays;

		// Every working day has to land in exactly one part, so the three counts must be
		// non-negative and add up to the number of working days, e.g. 2 + 3 + 4 over 9 days.
		if (carriedDays < 0 || ownDays < 0 || daysNextYear < 0 || carriedDays + ownDays + daysNextYear != workingDays.Count) {
			throw new InvalidOperationException($"Booking ({carriedDays} carried-over + {ownDays} own on {bookedYear}, {daysNextYear} on {bookedYear + 1}) does not match {workingDays.Count} working days.");
		}

		var result = new List<SplitSegment>(3);
		var index = 0;

		// A zero count adds no segment, so the result holds one to three segments, in the order
		// carried-over, own, next year.
		void Take(int count, int balanceYear, bool carried) {
			if (count == 0) {
				return;
			}

			// Carried-over days belong to the previous vacation year, so a carried part booked on
			// 2025 gets vacation year 2024. A part starts at the current index and ends count - 1
			// days later.
			result.Add(new SplitSegment(balanceYear, carried, carried ? balanceYear - 1 : balanceYear, workingDays[index], workingDays[index + count - 1], count));
			index += count;
		}

		// The order of these calls fixes which working days each part gets: carried-over days take
		// the earliest dates, next year's days the latest.
		Take(carriedDays, bookedYear, true);
		Take(ownDays, bookedYear, false);
		Take(daysNextYear, bookedYear + 1, false);

		return result;
	}

	/// <summary>Whether a submitted vacation request carries a stored booking.</summary>
	public static bool HasStoredBooking(AbsenceRequest r) =>
		r?.AbsenceType?.Category == AbsenceCategory.Vacation
	 && r.LastSyncedStatus == AbsenceStatus.Submitted
	 && r.BookedYear.HasValue
	 && r.BookedCarriedDays.HasValue;

	/// <summary>
	/// Plans the segments of the request's stored booking over its working days. Throws when
	/// the working days no longer match the booked days.
	/// </summary>
	public static IReadOnlyList<SplitSegment> Plan(AbsenceRequest request) {
		ArgumentNullException.ThrowIfNull(request);

		var days = AbsenceBalanceService.GetWorkingDays(request.Session, request.StartDate, request.EndDate);

		// The booking was stored against an earlier working-day count; if holidays changed since,
		// the stored split no longer fits the dates and planning is refused.
		if (days.Count != request.TotalDays) {
			throw new UserFriendlyException($"Broj radnih dana zahtjeva ({days.Count}) ne odgovara rezerviranim danima ({request.TotalDays}), " + "vjerojatno zbog promjene praznika. Molimo ponovno spremite datume zahtjeva prije odobravanja.");
		}

		return Segments(days, request.EffectiveBookedYear, request.BookedCarriedDays.GetValueOrDefault(), request.DaysOnBookedYear, request.BookedDaysNextYear.GetValueOrDefault());
	}

	/// <summary>Throws when the request's booking cannot be planned.</summary>
	public static void EnsureSplittable(AbsenceRequest request) => Plan(request);

	/// <summary>
	/// Splits an approved request into its segments. The request itself keeps the first segment; the further parts are created,
	/// approved and returned.
	/// </summary>
	public static IReadOnlyList<AbsenceRequest> Split(AbsenceRequest request) {
		ArgumentNullException.ThrowIfNull(request);

		if (request.LastSyncedStatus != AbsenceStatus.Approved) {
			throw new InvalidOperationException("Only a committed request can be split.");
		}

		var segments = Plan(request);
		var created = new List<AbsenceRequest>();

		if (segments.Count == 0) {
			return created;
		}

		if (segments.Count == 1) {
			// Nothing to split, but the vacation year can still differ.
			request.VacationYear = segments[0].VacationYear;
			return created;
		}

		var group = Guid.NewGuid();
		var count = segments.Count;
		var first = segments[0];

		// Shortening the request must not recompute its stored booking, because the split fields
		// are written explicitly below; the flag is reset even if setting the end date throws.
		request.SuppressBookingSync = true;

		try {
			request.EndDate = first.End;
		}
		finally {
			request.SuppressBookingSync = false;
		}

		// The shortened request must cover exactly the first segment's working days, otherwise the
		// parts would not add up to the original booking.
		if (request.TotalDays != first.Days) {
			throw new InvalidOperationException($"First part has {request.TotalDays} working days, expected {first.Days}.");
		}

		// The request itself becomes part 1 of count; the created parts are numbered from 2.
		ApplySplitFields(request, first, group, 1, count);

		for (var i = 1; i < count; i++) {
			var part = CreatePart(request, segments[i]);
			ApplySplitFields(part, segments[i], group, i + 1, count);
			// Each part is approved only after its split fields are set, so it is approved with
			// its own balance year and carried-over days.
			part.ApproveAsSplitPart();
			created.Add(part);
		}

		request.RegisterSplitParts(created);
		return created;
	}

	/// <summary>
	/// Creates an unsaved copy of the request for one segment. Approving the part is the caller's job.
	/// </summary>
	[SuppressMessage("Design", "CA1062:Validate arguments of public methods", Justification = "The only caller checks the request first.")]
	private static AbsenceRequest CreatePart(AbsenceRequest original, SplitSegment segment) {
		var part = new AbsenceRequest(original.Session) {
			Employee = original.Employee,
			Manager = original.Manager,
			Substitute = original.Substitute,
			AbsenceType = original.AbsenceType,
			AbsenceSubType = original.AbsenceSubType,
			Comment = original.Comment,
			ManagerComment = original.ManagerComment,
			RequestDate = original.RequestDate,
			ResponseDate = original.ResponseDate,
			StartDate = segment.Start,
			EndDate = segment.End
		};

		// The copy is rejected if its date range does not give the working days planned for the
		// segment.
		if (part.TotalDays != segment.Days) {
			throw new InvalidOperationException($"Part {segment.Start:d} - {segment.End:d} has {part.TotalDays} working days, expected {segment.Days}.");
		}

		// The part counts as mailed; its decision is still to be sent.
		part.EmailSent = DateTime.Now;
		part.DecisionSent = null;
		return part;
	}

	[SuppressMessage("Design", "CA1062:Validate arguments of public methods", Justification = "Private helper, both callers pass a checked split part.")]
	private static void ApplySplitFields(AbsenceRequest r, SplitSegment segment, Guid group, int part, int count) {
		r.VacationYear = segment.VacationYear;
		r.BookedYear = segment.BalanceYear;
		// After a split each record books one year only, so no days are left on the next year.
		r.BookedDaysNextYear = 0;
		r.BookedCarriedDays = segment.FromCarriedOver ? segment.Days : 0;
		r.SplitGroup = group;
		r.SplitPart = part;
		r.SplitCount = count;
	}
}
