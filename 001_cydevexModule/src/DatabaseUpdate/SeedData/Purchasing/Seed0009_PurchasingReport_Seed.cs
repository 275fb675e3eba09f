/*
 * Imports a report layout from a .repx file embedded in the module assembly into a ReportDataV2
 * record. It then links that record to the purchasing settings as the supplier evaluation report.
 * The report is found or created by display name first, so the layout is imported once. The
 * settings link is filled only while it is empty, so a report already chosen there is kept.
 * Failures come back as text rather than as exceptions.
 */
using System;
using System.IO;
using System.Linq;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.ReportsV2;
using DevExpress.Persistent.BaseImpl;
using LlamachantFramework.UpdateScripts.Interfaces;
using cydevex.Module.BusinessObjects.Purchasing;
using DevExpress.XtraReports.UI;
using Microsoft.Extensions.DependencyInjection;

namespace cydevex.Module.DatabaseUpdate.SeedData.Purchasing {
    public class Seed0009_PurchasingReport_Seed : IUpdateScript {
        public string UpdateID => "f2c3d4e5-b1a2-47a8-b9c0-d1e2f3a4b5c7";
        public string Description => "Seed Supplier Evaluation Report from embedded .repx resource and link to settings.";
        public DateTime CreatedDate => new DateTime(2026, 5, 12);
        public IUpdateScriptType ScriptType => IUpdateScriptType.OnDatabaseUpdate;

        public string Run(IObjectSpace space, Version databaseVersion) {
            try {
                // 1. Check if report already exists
                string reportDisplayName = "Evaluacija dobavljača IMPORTED";
                // The lookup uses the exact display name, so renaming the report in the
                // application makes a later run import a second copy.
                var existingReport = space.FirstOrDefault<ReportDataV2>(r => r.DisplayName == reportDisplayName);

                if (existingReport == null) {
                    // 2. Create new ReportDataV2 and set layout from embedded resource
                    existingReport = space.CreateObject<ReportDataV2>();

                    // Path: Namespace + Folder + Filename. Make sure Build Action = Embedded Resource.
                    string resourcePath = "cydevex.Module.Assets.EvaluacijaDobavljacaReportTemplate.repx";
                    
                    using (Stream stream = typeof(Seed0009_PurchasingReport_Seed).Assembly.GetManifestResourceStream(resourcePath)) {
                        // Returning here skips both commits, so the new ReportDataV2 is not saved
                        // and the settings link is not made.
                        if (stream == null) {
                            return $"Greška: Nije pronađen embedded resurs na putanji '{resourcePath}'. Provjerite je li Build Action postavljen na 'Embedded Resource'.";
                        }
                        XtraReport xtraReport = new XtraReport();
                        xtraReport.LoadLayout(stream);

                        // Save the report layout
                        var reportStorage = space.ServiceProvider.GetRequiredService<IReportStorage>();
                        reportStorage.SaveReport(existingReport, xtraReport);
                    }

                    // Setting this name is what lets the lookup above find the report on the next
                    // run.
                    existingReport.DisplayName = reportDisplayName;
                    space.CommitChanges();
                }

                // 3. Set to Settings
                var settings = Purchasing_Settings.GetInstance(space);
                if (settings.SupplierEvaluationReport == null) {
                    settings.SupplierEvaluationReport = existingReport;
                    space.CommitChanges();
                }

                return "Success";
            }
            catch (Exception ex) {
                // Unlike the HR seed scripts, the message here is prefixed with "Error: ".
                return $"Error: {ex.Message}";
            }
        }
    }
}
