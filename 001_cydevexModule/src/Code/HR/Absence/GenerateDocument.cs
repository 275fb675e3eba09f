using System.ComponentModel;
using System.Drawing;
using System.Reflection;
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.BusinessObjects.System;
using cydevex.Module.Code.Helpers;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Security.Strategy;
using DevExpress.Persistent.Base;
using DevExpress.XtraRichEdit;
using DevExpress.XtraRichEdit.API.Native;

namespace cydevex.Module.Code.HR.Absence;

/// <summary>
/// Produces the PDF from an absence request template and replaces all placeholders with the request, its balance and its sub-type.
/// </summary>
public static class GenerateDocument {
	/// <summary>Generates the PDF from the matching template. Replaces document placeholders including the stored digital signature and QR link.</summary>
	public static MemoryStream GetAbsenceDocumentPDF(AbsenceRequest request) {
		ArgumentNullException.ThrowIfNull(request);

		// The template is picked by the request's absence category.
		var template = BusinessObjects.HR.AbsenceTemplate.GetTemplate(request.Session, request.AbsenceType.Category) ?? throw new UserFriendlyException("Template file not found.");

		var ms = new MemoryStream();

		using var rich = new RichEditDocumentServer();
		using (var src = new MemoryStream()) {
			template.SaveToStream(src);
			src.Position = 0;
			rich.LoadDocument(src, CheckDocument.GetDocumentFormat(template.FileName));
		}
		var doc = rich.Document;
		var balance = FindDocumentBalance(request);

		// The QR image and its stream must outlive the document update and the PDF export, so they
		// are disposed only after the export.
		DevExpress.Drawing.DXImage? qr = null;
		MemoryStream? qrStream = null;
		try {
			doc.BeginUpdate();
			try {
				// Plain placeholders are replaced first, the signature placeholder afterwards, so
				// it is blanked even without a hash.
				foreach (var (search, value) in GetPlaceholderValues(request, balance)) {
					ReplaceTextEverywhere(doc, search, value);
				}

				// Embed digital signature and QR code if verification hash exists
				if (!string.IsNullOrEmpty(request.VerificationHash)) {
					// An unsigned date falls back to the time of printing.
					var sigDate = request.SignedOn?.ToString("dd.MM.yyyy HH:mm:ss") ?? DateTime.Now.ToString("dd.MM.yyyy HH:mm:ss");
					// The vertical tab puts the hash on a new line within the same paragraph.
					var signedText = "Potpisao CYDEVEX na " + sigDate + " Digitalni potpis:\v " + request.VerificationHash;
					ReplaceTextEverywhere(doc, "{{DigitalniPotpis}}", signedText);

					// Generate QR code
					qrStream = new MemoryStream();
					var settings = CYDEVEX_Settings.GetInstance(request.Session);
					// Without a configured server URI the verification link points to a local
					// address.
					var baseUri = !string.IsNullOrWhiteSpace(settings.ServerUri) ? settings.ServerUri.TrimEnd('/') : "https://localhost:44318";
					var onlineUrl = QrGenerator.SaveVerificationQrToStream(baseUri, nameof(AbsenceRequest), request.Oid.ToString(), request.VerificationHash, qrStream);
					qrStream.Position = 0;

					// An empty stream means no QR image was written, and the document is exported
					// without a picture.
					if (qrStream.Length > 0) {
						qr = DevExpress.Drawing.DXImage.FromStream(qrStream);
						// The size and offset below are read as millimetres only once the document
						// unit is switched.
						doc.Unit = DevExpress.Office.DocumentUnit.Millimeter;
						var picture = doc.Shapes.InsertPicture(doc.Range.Start, DocumentImageSource.FromImage(qr));
						picture.Size = new SizeF(20f, 20f);

						// Absolute position on the page, in millimetres
						picture.RelativeHorizontalPosition = ShapeRelativeHorizontalPosition.Page;
						picture.RelativeVerticalPosition = ShapeRelativeVerticalPosition.Page;
						picture.HorizontalAlignment = ShapeHorizontalAlignment.None;
						picture.VerticalAlignment = ShapeVerticalAlignment.None;
						const float qrHPos = 154f;
						const float qrVPos = 6f;
						// The QR code sits 154 mm from the left page edge and 6 mm from the top,
						// independent of the text flow.
						picture.Offset = new PointF(qrHPos, qrVPos);
						picture.AddHyperlink().NavigateUri = onlineUrl;
						picture.Hyperlink.ToolTip = "Kliknite za online verifikaciju dokumenta";
						picture.TextWrapping = TextWrappingType.InFrontOfText;
					}
				} else {
					ReplaceTextEverywhere(doc, "{{DigitalniPotpis}}", "");
				}
			} finally {
				doc.EndUpdate();
			}

			rich.ExportToPdf(ms);
		} finally {
			qr?.Dispose();
			qrStream?.Dispose();
		}

		// The stream is rewound so the caller reads the PDF from the start; the caller owns and
		// disposes it.
		ms.Position = 0;

		return ms;
	}

	/// <summary>Year on which the statement, its balance and the sub-type's periods are found. For a vacation request the vacation year applies, failing that the booked year, then the year of the request or of its start. Other requests use the year of the request date.</summary>
	public static int GetDocumentYear(AbsenceRequest request) {
		ArgumentNullException.ThrowIfNull(request);

		if (request.AbsenceType?.Category == AbsenceCategory.Vacation) {
			if (request.VacationYear.HasValue) {
				return request.VacationYear.Value;
			}

			if (request.BookedYear.HasValue) {
				return request.BookedYear.Value;
			}

			// A vacation request without a request date falls back to its start year.
			return request.RequestDate?.Year ?? request.StartDate.Year;
		}

		// A request of any other category must have a request date, or this throws.
		return request.RequestDate!.Value.Year;
	}

	/// <summary>The employee's balance for the year the document is written up in.</summary>
	public static AbsenceBalance? FindDocumentBalance(AbsenceRequest request) {
		ArgumentNullException.ThrowIfNull(request);

		// Null when the employee has no balance for that year; the placeholders taken from the
		// balance then stay blank.
		return request.Session.FindObject<AbsenceBalance>(DevExpress.Data.Filtering.CriteriaOperator.Parse("Employee = ? And Year = ?", request.Employee, GetDocumentYear(request)));
	}

	/// <summary>Placeholder values that describe the document itself, as opposed to a value taken off one of its entities.</summary>
	public static GetTemplate.AbsenceDocumentValues GetDocumentValues(AbsenceRequest request, AbsenceBalance? balance) {
		ArgumentNullException.ThrowIfNull(request);

		// The vacation year, failing that the year of the balance.
		var year = request.VacationYear ?? balance?.Year;

		// Only a split part shows its split info.
		var info = request.SplitCount > 1 ? request.SplitInfo : string.Empty;
		return new GetTemplate.AbsenceDocumentValues(year, info);
	}

	/// <summary>All placeholder/value pairs of the request, blank for anything that could not be resolved.</summary>
	public static IReadOnlyList<(string Search, string Value)> GetPlaceholderValues(AbsenceRequest request, AbsenceBalance? balance) {
		ArgumentNullException.ThrowIfNull(request);

		// Only rules for the request's category are applied; a value that cannot be resolved
		// replaces its placeholder with an empty string instead of leaving it in the text.
		return [.. GetTemplate.Rules.Where(r => r.Category == request.AbsenceType.Category).Select(rule => (rule.TemplateString, GetPropertyValue(request, balance, rule) ?? ""))];
	}

	/// <summary>
	/// The document sections sometimes put the request info into a header. Replaces within the regular text body and, explicitly, inside each section header and footer.
	/// </summary>
	private static void ReplaceTextEverywhere(Document document, string search, string replace) {
		// ReplaceAll on the document covers only the main body, so headers and footers are handled
		// one section at a time below.
		document.ReplaceAll(search, replace, SearchOptions.None);
		foreach (var section in document.Sections) {
			ReplaceInSubDocument(section, HeaderFooterType.Odd, search, replace);
			ReplaceInSubDocument(section, HeaderFooterType.First, search, replace);
			ReplaceInSubDocument(section, HeaderFooterType.Even, search, replace);
		}
	}

	/// <summary>Replaces the placeholder within a given header or footer of a document section, if that header/footer exists.</summary>
	private static void ReplaceInSubDocument(Section section, HeaderFooterType type, string search, string replace) {
		if (section.HasHeader(type)) {
			// Every BeginUpdateHeader is matched by EndUpdateHeader on the same object so the
			// change is committed.
			var header = section.BeginUpdateHeader(type);
			header.ReplaceAll(search, replace, SearchOptions.None);
			section.EndUpdateHeader(header);
		}

		if (section.HasFooter(type)) {
			var footer = section.BeginUpdateFooter(type);
			footer.ReplaceAll(search, replace, SearchOptions.None);
			section.EndUpdateFooter(footer);
		}
	}

	/// <summary>Reads the property value for a mapping rule from the request, its balance or the sub-type. Empty when the value cannot be resolved.</summary>
	private static string? GetPropertyValue(AbsenceRequest request, AbsenceBalance? balance, GetTemplate.TemplateMappingRule rule) {
		try {
			// An unknown entity name resolves to null and yields an empty value.
			object? target = rule.Entity switch { "AbsenceRequest" => request, "Employee" => request.Employee, "Company" => CYDEVEX_Settings.GetInstance(request.Session).Company, "AbsenceBalance" => balance, "AbsenceSubType" => request.AbsenceSubType, GetTemplate.DocumentEntity => GetDocumentValues(request, balance), _ => null };

			if (target == null) {
				return "";
			}

			// A property missing on the target gives null, not an exception.
			var value = target.GetType().GetProperty(rule.Property)?.GetValue(target);

			if (value is DateTime date) {
				return date.ToString("dd.MM.yyyy");
			}

			// Real display date, filled in when printed (response date is blank on a new request).
			if (rule.Property == "ResponseDate") {
				return DateTime.Now.ToString("dd.MM.yyyy");
			}

			if (value == null) {
				return string.Empty;
			}
			return value.ToString() ?? "";
		} catch {
			return "";
		}
	}
}
