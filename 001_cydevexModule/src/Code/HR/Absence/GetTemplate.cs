/*
 * Holds a static table that maps the placeholder tokens in absence document templates to the
 * entity and property that supply each value, separately for the Vacation and PaidLeave
 * categories. A token appears at most once per category but may map differently across categories,
 * so any lookup must filter on both the token and the category. Two Vacation rules name
 * DocumentEntity with the properties Year and SplitPart, which match the members of
 * AbsenceDocumentValues.
 */
using System.Collections.Generic;
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.Services.About;
using DevExpress.Data.Filtering;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.ReportsV2;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Base.Reports;
using DevExpress.XtraRichEdit;
using DevExpress.XtraRichEdit.API.Native;
using DevExpress.XtraRichEdit.Commands;
using DevExpress.XtraRichEdit.Model;
using Llamachant.ExpressApp.UpdateScripts.Xpo;

namespace cydevex.Module.Code.HR.Absence;

public static class GetTemplate
{
	/// <summary>
	/// Entity and Property are plain strings, not types or member references, so a rename on a
	/// business object is not caught here and the matching rule has to be edited by hand.
	/// </summary>
	public record TemplateMappingRule(int Id, string TemplateString, AbsenceCategory Category, string Entity, string Property);

	/// <summary>
	/// Year is nullable, so a consumer reading the Year property from here must handle the case
	/// with no year.
	/// </summary>
	public record AbsenceDocumentValues(int? Year, string SplitPart);

	/// <summary>
	/// Entity name used by the Vacation rules for the tokens {{Godina}} and {{DioZahtjeva}}, in
	/// place of a business object name.
	/// </summary>
	public const string DocumentEntity = "AbsenceDocument";

	/// <summary>
	/// Built once when the class is first used, with 14 Vacation rules and 13 PaidLeave rules. The
	/// same token can draw on different sources by category. For example, {{Godina}} reads
	/// DocumentEntity.Year for Vacation but AbsenceBalance.Year for PaidLeave, and {{UkupnoGO}}
	/// reads AbsenceBalance.TotalEntitlement for Vacation but AbsenceSubType.DaysAllowed for
	/// PaidLeave.
	/// </summary>
	public static readonly IReadOnlyList<TemplateMappingRule> Rules =
	[
		new(1, "{{PoslodavacNaziv}}",                 AbsenceCategory.Vacation, "Company",         "Name"),
		new(2, "{{PoslodavacPunaAdresa}}",            AbsenceCategory.Vacation, "Company",         "FullAddress"),
		new(3, "{{PoslodavacOIB}}",                   AbsenceCategory.Vacation, "Company",         "Oib"),
		new(3, "{{Grad}}",                            AbsenceCategory.Vacation, "Company",         "City"),
		new(4, "{{PunoIme}}",                         AbsenceCategory.Vacation, "Employee",        "FullName"),
		new(5, "{{PunaAdresa}}",                      AbsenceCategory.Vacation, "Employee",        "FullAddress"),
		new(6, "{{OIB}}",                             AbsenceCategory.Vacation, "Employee",        "OIB"),
		new(7, "{{UkupnoGO}}",                        AbsenceCategory.Vacation, "AbsenceBalance",  "TotalEntitlement"),
		new(8, "{{Godina}}",                          AbsenceCategory.Vacation, DocumentEntity,    "Year"),
		new(8, "{{PrenesenoDana}}",                   AbsenceCategory.Vacation, "AbsenceBalance",  "CarriedOver"),
		new(9, "{{Period}}",                          AbsenceCategory.Vacation, "AbsenceRequest",  "Period"),
		new(10,"{{UkupnoDana}}",                      AbsenceCategory.Vacation, "AbsenceRequest",  "TotalDays"),
		new(13,"{{DioZahtjeva}}",                     AbsenceCategory.Vacation, DocumentEntity,    "SplitPart"),
		new(11,"{{Datum}}",                           AbsenceCategory.Vacation, "AbsenceRequest",  "ResponseDate"),

		new(101,"{{PoslodavacNaziv}}",                AbsenceCategory.PaidLeave, "Company",        "Name"),
		new(102,"{{PoslodavacPunaAdresa}}",           AbsenceCategory.PaidLeave, "Company",        "FullAddress"),
		new(103,"{{PoslodavacOIB}}",                  AbsenceCategory.PaidLeave, "Company",        "Oib"),
		new(103,"{{Grad}}",                           AbsenceCategory.PaidLeave, "Company",        "City"),
		new(104,"{{PunoIme}}",                        AbsenceCategory.PaidLeave, "Employee",       "FullName"),
		new(105,"{{PunaAdresa}}",                     AbsenceCategory.PaidLeave, "Employee",       "FullAddress"),
		new(106,"{{OIB}}",                            AbsenceCategory.PaidLeave, "Employee",       "OIB"),
		new(107,"{{UkupnoGO}}",                       AbsenceCategory.PaidLeave, "AbsenceSubType", "DaysAllowed"),
		new(108,"{{Godina}}",                         AbsenceCategory.PaidLeave, "AbsenceBalance", "Year"),
		new(109,"{{Period}}",                         AbsenceCategory.PaidLeave, "AbsenceRequest", "Period"),
		new(110,"{{UkupnoDana}}",                     AbsenceCategory.PaidLeave, "AbsenceRequest", "TotalDays"),
		new(111, "{{PlaceniDopustTip}}",              AbsenceCategory.PaidLeave, "AbsenceSubType", "Name"),
		new(112,"{{Datum}}",                          AbsenceCategory.PaidLeave, "AbsenceRequest", "ResponseDate"),
	];
}
