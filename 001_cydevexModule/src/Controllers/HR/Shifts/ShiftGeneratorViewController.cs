/*
 * Builds a proposal of shift assignments for the employees of one shift group over a date range,
 * then writes the chosen ones to the database. The preview action reads employees, the group's
 * rotation items, holidays, existing assignments and approved absences through a database object
 * space attached to the wizard's non-persistent one. It walks the range day by day, maps each date
 * to a day of the rotation cycle, and fills ProposedShifts with items that carry warnings and an
 * IsIncluded flag. A second pass then flags consecutive shifts with too little rest. The save
 * action creates ShiftAssignment records for included items in a separate object space. While the
 * controller is active, the standard Save actions are hidden.
 */
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.BusinessObjects.HR.Shifts;
using cydevex.Module.BusinessObjects.HR.Shifts.Wizard;
using cydevex.Module.Code.HR;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Actions;
using DevExpress.ExpressApp.Xpo;
using DevExpress.Persistent.Base;
using DevExpress.Xpo;
using System;
using System.Linq;

namespace cydevex.Module.Controllers.HR.Shifts;

public class ShiftGeneratorViewController : ViewController<DetailView>
{
    private readonly SimpleAction _generatePreviewAction;
    private readonly SimpleAction _saveShiftsAction;

    public ShiftGeneratorViewController()
    {
        // The controller activates only for detail views of ShiftGeneratorWizard.
        TargetObjectType = typeof(ShiftGeneratorWizard);

        _generatePreviewAction = new SimpleAction(this, "GenerateShiftPreview", PredefinedCategory.Edit)
        {
            Caption = "Učitaj prijedlog",
            ImageName = "Action_Refresh",
            ToolTip = "Generira i prikazuje prijedlog smjena temeljem rotacije odabrane grupe i zadanih pravila."
        };
        _generatePreviewAction.Execute += GeneratePreviewAction_Execute;

        _saveShiftsAction = new SimpleAction(this, "SaveGeneratedShifts", PredefinedCategory.Edit)
        {
            Caption = "Spremi smjene",
            ImageName = "Action_Save",
            ToolTip = "Zapisuje sve odabrane i validirane smjene iz prijedloga u bazu podataka."
        };
        _saveShiftsAction.Execute += SaveShiftsAction_Execute;
    }

    private void GeneratePreviewAction_Execute(object sender, SimpleActionExecuteEventArgs e)
    {
        if (View.CurrentObject is not ShiftGeneratorWizard wizard) return;

        if (wizard.TargetGroup == null)
        {
            throw new UserFriendlyException("Molimo odaberite smjensku grupu prije generiranja.");
        }

        if (wizard.EndDate < wizard.StartDate)
        {
            throw new UserFriendlyException("Datum završetka ne može biti prije datuma početka.");
        }

        // Cleared so that running the preview again replaces the proposal instead of appending to
        // it.
        wizard.ProposedShifts.Clear();

        var dbObjectSpace = ((NonPersistentObjectSpace)View.ObjectSpace).AdditionalObjectSpaces
            .FirstOrDefault(os => os.CanInstantiate(typeof(Employee)))
            ?? throw new UserFriendlyException("Sistemska greška: Nije pronađena aktivna veza s bazom podataka.");

        var session = ((XPObjectSpace)dbObjectSpace).Session;
        var settings = HR_Settings.GetInstance(session);
        // Falls back to 12 hours when there are no settings or the configured value is not
        // positive.
        double minDailyRest = (settings != null && settings.ZorMinDailyRestHours > 0) ? settings.ZorMinDailyRestHours : 12.0;

        // The order by last name, then first name, fixes each employee's index, which drives the
        // rotation at 242.
        var employees = session.Query<Employee>()
            .Where(emp => emp.ShiftGroup != null && emp.ShiftGroup.Oid == wizard.TargetGroup.Oid)
            .OrderBy(emp => emp.LastName)
            .ThenBy(emp => emp.FirstName)
            .ToList();

        if (employees.Count == 0)
        {
            throw new UserFriendlyException("Odabrana grupa nema dodijeljenih zaposlenika.");
        }

        var sequenceItems = wizard.TargetGroup.SequenceItems.ToList();
        if (sequenceItems.Count == 0)
        {
            throw new UserFriendlyException("Odabrana grupa nema definiran uzorak rotacije (Sequence Items).");
        }

        // The cycle length is the largest DayNumber, not the item count. With items on days 1, 2
        // and 5 the cycle is 5 days, and days 3 and 4 get no shift.
        int maxDaysInPattern = sequenceItems.Max(s => s.DayNumber);
        DateTime patternRefDate = wizard.TargetGroup.ReferenceStartDate.Date;

        if (wizard.TargetGroup.RotationType == ShiftRotationType.Weekly)
        {
            if (maxDaysInPattern < 7 || (maxDaysInPattern % 7 != 0))
            {
                throw new UserFriendlyException(
                    $"Za 'Tjednu rotaciju', uzorak u grupi mora trajati točno puni tjedan ili višekratnik tjedna (7, 14, 21... dana). " +
                    $"Trenutni maksimalni broj dana u postavkama grupe je {maxDaysInPattern}. " +
                    $"Molimo dodajte retke za Dan 6 (Subota) i Dan 7 (Nedjelja) s praznom smjenom (null) kako biste zatvorili tjedni ciklus.");
            }
        }

        // Holiday dates are cut to midnight so that Contains at 199 matches currentDate, which is
        // also a midnight date.
        var holidays = session.Query<BusinessObjects.HR.Holidays>()
            .Where(h => h.Date >= wizard.StartDate.Date && h.Date <= wizard.EndDate.Date)
            .Select(h => h.Date.Date)
            .ToList();

        var employeeOids = employees.Select(emp => emp.Oid).ToList();
        // Loaded once for the whole range; the lookups inside the loop are done in memory.
        var existingAssignments = session.Query<ShiftAssignment>()
            .Where(sa => employeeOids.Contains(sa.Employee.Oid) &&
                         sa.AssignedDate >= wizard.StartDate.Date && sa.AssignedDate <= wizard.EndDate.Date)
            .ToList();

        // Overlap test: an absence counts if it ends on or after the start and begins on or before
        // the end.
        var approvedAbsences = session.Query<AbsenceRequest>()
            .Where(ar => employeeOids.Contains(ar.Employee.Oid) &&
                         ar.Status == AbsenceStatus.Approved &&
                         ar.EndDate >= wizard.StartDate.Date && ar.StartDate <= wizard.EndDate.Date)
            .ToList();

        DateTime currentDate = wizard.StartDate.Date;
        while (currentDate <= wizard.EndDate.Date)
        {
            bool isWeekend = currentDate.DayOfWeek == DayOfWeek.Saturday || currentDate.DayOfWeek == DayOfWeek.Sunday;
            bool isHoliday = holidays.Contains(currentDate);

            // A weekend or holiday is skipped unless the group or the wizard allows it. Skipped
            // days produce no items, not even excluded ones.
            bool skipWeekend = isWeekend && !(wizard.TargetGroup.WorkWeekends || wizard.ForceWeekends);
            bool skipHoliday = isHoliday && !(wizard.TargetGroup.WorkHolidays || wizard.ForceHolidays);

            if (!skipWeekend && !skipHoliday)
            {
                int dayInCycle;

                if (wizard.TargetGroup.RotationType == ShiftRotationType.Weekly)
                {
                    TimeSpan distance = currentDate - patternRefDate;
                    // Partial weeks are truncated, and dates before the reference date are clamped
                    // to week 0.
                    int weeksPassed = (int)(distance.TotalDays / 7);
                    if (weeksPassed < 0) weeksPassed = 0; 

                    // Maps DayOfWeek, where Sunday is 0, to Monday 1 through Sunday 7, matching
                    // DayNumber 1–7 within each pattern week.
                    int currentCalendarDayOfWeek = (int)currentDate.DayOfWeek == 0 ? 7 : (int)currentDate.DayOfWeek;

                    // With a 14-day pattern and a Wednesday 9 weeks after the reference: 9 % 2 =
                    // 1, so 1 * 7 + 3 = day 10.
                    dayInCycle = ((weeksPassed % (maxDaysInPattern / 7)) * 7) + currentCalendarDayOfWeek;
                }
                else
                {
                    TimeSpan distance = currentDate - patternRefDate;
                    int daysElapsed = (int)distance.TotalDays;
                    if (daysElapsed < 0)
                    {
                        daysElapsed = daysElapsed % maxDaysInPattern;
                        if (daysElapsed != 0) daysElapsed += maxDaysInPattern;
                    }
                    dayInCycle = (daysElapsed % maxDaysInPattern) + 1;
                }

                // Several items with the same DayNumber give several candidate shifts; items with
                // no shift definition act as days off.
                var applicableSequences = sequenceItems
                    .Where(s => s.DayNumber == dayInCycle && s.ShiftDefinition != null)
                    .Select(s => s.ShiftDefinition)
                    .ToList();

                if (applicableSequences.Count > 0)
                {
                    // The week number uses the current culture's calendar, with Monday as the
                    // first day and the first four-day week as week 1.
                    int weekNumber = System.Globalization.CultureInfo.CurrentCulture.Calendar
                        .GetWeekOfYear(currentDate, System.Globalization.CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Monday);

                    foreach (var emp in employees)
                    {
                        // Spreads employees across the candidate shifts and moves each one along
                        // by a step every week. With 3 shifts in week 10, employee index 2 gets (2
                        // + 10) % 3 = 0, the first shift.
                        int rotationIndex = (employees.IndexOf(emp) + weekNumber) % applicableSequences.Count;
                        var targetShift = applicableSequences[rotationIndex];

                        var item = new ShiftGeneratorWizardItem
                        {
                            Employee = emp,
                            AssignedDate = currentDate,
                            ShiftDefinition = targetShift,
                            IsIncluded = true,
                            WarningMessage = string.Empty
                        };

                        // Shifts after the contract end are still listed but excluded.
                        if (emp.EmploymentEnd != null && currentDate > emp.EmploymentEnd.Value.Date)
                        {
                            item.WarningMessage += "⚠️ Istekao ugovor! Možda je HR zaboravio unijeti produženje ugovora. ";
                            item.IsIncluded = false;
                        }

                        var existing = existingAssignments.FirstOrDefault(sa =>
                            sa.Employee.Oid == emp.Oid && sa.AssignedDate == currentDate);

                        // An existing assignment always adds a warning; the item stays included
                        // only when overwriting is enabled.
                        if (existing != null)
                        {
                            item.WarningMessage += $"Već ima upisanu smjenu: {existing.ShiftDefinition.Name}. ";
                            if (!wizard.OverwriteExistingShifts)
                            {
                                item.IsIncluded = false;
                            }
                        }

                        // Absences are checked only when the option is set, matching dates
                        // inclusively.
                        if (wizard.SkipApprovedAbsences)
                        {
                            var absence = approvedAbsences.FirstOrDefault(ar =>
                                ar.Employee.Oid == emp.Oid && currentDate >= ar.StartDate.Date && currentDate <= ar.EndDate.Date);
                            if (absence != null)
                            {
                                item.WarningMessage += $"Odsutan: {absence.AbsenceType?.Name}.";
                                item.IsIncluded = false;
                            }
                        }

                        // Every generated item is added, including excluded ones, so their
                        // warnings are visible.
                        wizard.ProposedShifts.Add(item);
                    }
                }
            }

            currentDate = currentDate.AddDays(1);
        }

        foreach (var emp in employees)
        {
            var empShifts = wizard.ProposedShifts
                .Where(p => p.Employee.Oid == emp.Oid)
                .OrderBy(p => p.AssignedDate)
                .ToList();

            // Compares neighbouring proposed items of one employee, excluded items included. Days
            // with no item are simply jumped over.
            for (int i = 1; i < empShifts.Count; i++)
            {
                var prevItem = empShifts[i - 1];
                var currItem = empShifts[i];

                var prevEndTime = prevItem.AssignedDate.Add(prevItem.ShiftDefinition.EndTime);
                // An end time at or before the start time is treated as ending the next day. For
                // example, 22:00–06:00 on the 5th ends at 06:00 on the 6th; a 14:00 shift on the
                // 6th then leaves 8h, which is below 12h and gets flagged.
                if (prevItem.ShiftDefinition.EndTime <= prevItem.ShiftDefinition.StartTime)
                {
                    prevEndTime = prevItem.AssignedDate.AddDays(1).Add(prevItem.ShiftDefinition.EndTime);
                }

                var currStartTime = currItem.AssignedDate.Add(currItem.ShiftDefinition.StartTime);

                var restDuration = currStartTime - prevEndTime;
                double restHours = restDuration.TotalHours;

                // Negative rest, meaning overlapping shifts, is not flagged by this check.
                if (restHours >= 0 && restHours < minDailyRest)
                {
                    currItem.WarningMessage += $"⚠️ PREKRŠAJ PRAVILNIKA/ZOR-a: Nedovoljan dnevni odmor! Između smjena je samo {restHours:F1}h odmora (Zahtijevano: {minDailyRest:F1}h). ";
                    // Only the later shift of the pair is excluded.
                    currItem.IsIncluded = false;
                }
            }
        }

        // Refreshes the view so the rebuilt ProposedShifts list is displayed.
        View.Refresh();
    }

    private void SaveShiftsAction_Execute(object sender, SimpleActionExecuteEventArgs e)
    {
        if (View.CurrentObject is not ShiftGeneratorWizard wizard) return;

        // Uses the IsIncluded flags as they are at the time of saving.
        var toSave = wizard.ProposedShifts.Where(p => p.IsIncluded).ToList();

        if (toSave.Count == 0)
        {
            Application.ShowViewStrategy.ShowMessage(
                "Nema odabranih smjena za spremanje.",
                InformationType.Warning,
                3000,
                InformationPosition.Bottom);
            return;
        }

        // A separate object space is used, so GetObject at 347–348 brings the wizard's employee
        // and definition into it.
        using (var os = Application.CreateObjectSpace(typeof(ShiftAssignment)))
        {
            var session = ((XPObjectSpace)os).Session;

            foreach (var item in toSave)
            {
                var dbEmployee = os.GetObject(item.Employee);
                var dbDefinition = os.GetObject(item.ShiftDefinition);

                if (dbEmployee != null && dbDefinition != null)
                {
                    // In overwrite mode, any stored assignment for that employee and date is
                    // deleted before the new one is created.
                    if (wizard.OverwriteExistingShifts)
                    {
                        var existing = session.Query<ShiftAssignment>()
                            .FirstOrDefault(sa => sa.Employee.Oid == dbEmployee.Oid && sa.AssignedDate == item.AssignedDate);
                        if (existing != null)
                        {
                            session.Delete(existing);
                        }
                    }
                    else
                    {
                        // Otherwise the database is checked at save time, and an occupied date is
                        // skipped without saving.
                        var isAlreadyAssigned = session.Query<ShiftAssignment>()
                            .Any(sa => sa.Employee.Oid == dbEmployee.Oid && sa.AssignedDate == item.AssignedDate);

                        if (isAlreadyAssigned)
                        {
                            continue;
                        }
                    }

                    var assignment = os.CreateObject<ShiftAssignment>();
                    assignment.Employee = dbEmployee;
                    assignment.AssignedDate = item.AssignedDate;
                    assignment.ShiftDefinition = dbDefinition;
                    assignment.Status = ShiftAssignmentStatus.Planned;
                    assignment.ManagerComment = "Automatski generirano iz Čarobnjaka smjena.";

                    // Commits after each item, so items already committed stay saved if a later
                    // one fails, and later queries see them.
                    os.CommitChanges();
                }
            }
        }

        var options = new MessageOptions
        {
            Duration = 4000,
            Message = $"Uspješno spremljeno {toSave.Count} smjena!",
            Type = InformationType.Success
        };
        Application.ShowViewStrategy.ShowMessage(options);

        // Closes the wizard after saving.
        View.Close();
    }

    // --- METODE ZA SKRIVANJE I LOCIRANJE STANDARDNOG GUMBA "SAVE" ---

    protected override void OnActivated()
    {
        base.OnActivated();

        // Pokušavamo pronaći standardni ModificationsController (koji upravlja gumbom Save) unutar Framea našeg View-a
        var modificationsController = this.Frame.GetController<DevExpress.ExpressApp.SystemModule.ModificationsController>();
        if (modificationsController != null)
        {
            // Sakrivamo Save gumb dodavanjem uvjeta u njegovu dinamičku kolekciju 'Active'
            // Ova metoda guši izvršavanje samo unutar ovog View-a bez zahvaćanja postavki u Model.xafml
            modificationsController.SaveAction.Active["HideForShiftWizard"] = false;
            modificationsController.SaveAndCloseAction.Active["HideForShiftWizard"] = false;
            modificationsController.SaveAndNewAction.Active["HideForShiftWizard"] = false;
        }
    }

    protected override void OnDeactivated()
    {
        // Pri izlasku iz Čarobnjaka, vraćamo prava Save gumba u ostatku aplikacije
        var modificationsController = this.Frame.GetController<DevExpress.ExpressApp.SystemModule.ModificationsController>();
        if (modificationsController != null)
        {
            // Removing the key restores the actions' other activation conditions; it must match
            // the key set at 407.
            modificationsController.SaveAction.Active.RemoveItem("HideForShiftWizard");
            modificationsController.SaveAndCloseAction.Active.RemoveItem("HideForShiftWizard");
            modificationsController.SaveAndNewAction.Active.RemoveItem("HideForShiftWizard");
        }
        base.OnDeactivated();
    }
}
