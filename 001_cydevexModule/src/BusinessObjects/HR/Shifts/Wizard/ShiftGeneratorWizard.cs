using System;
using System.ComponentModel;
using DevExpress.ExpressApp.Data;
using DevExpress.ExpressApp.DC;
using DevExpress.Persistent.Base;

namespace cydevex.Module.BusinessObjects.HR.Shifts.Wizard;

/// <summary>
/// Non-persistent form of the shift generator: the group, the period, the rule switches and the
/// proposed shifts the controller fills.
/// </summary>
[DomainComponent, XafDisplayName("Generator smjena")]
public class ShiftGeneratorWizard
{
    [Key, Browsable(false)]
    public Guid Id { get; set; } = Guid.NewGuid();

    [XafDisplayName("Smjenska grupa"), ImmediatePostData]
    public ShiftGroup TargetGroup { get; set; }

    [XafDisplayName("Od datuma")]
    public DateTime StartDate { get; set; } = DateTime.Today;

    [XafDisplayName("Do datuma")]
    public DateTime EndDate { get; set; } = DateTime.Today;

    [XafDisplayName("Rad vikendom")]
    public bool ForceWeekends { get; set; }

    [XafDisplayName("Rad praznikom")]
    public bool ForceHolidays { get; set; }

    [XafDisplayName("Prepiši postojeće smjene")]
    public bool OverwriteExistingShifts { get; set; }

    [XafDisplayName("Preskoči odobrena odsustva")]
    public bool SkipApprovedAbsences { get; set; }

    [XafDisplayName("Prijedlog smjena")]
    public BindingList<ShiftGeneratorWizardItem> ProposedShifts { get; } = new();
}

/// <summary>
/// One proposed shift of one employee on one day, with the warnings found for it.
/// </summary>
[DomainComponent, XafDisplayName("Predložena smjena")]
public class ShiftGeneratorWizardItem
{
    [Key, Browsable(false)]
    public Guid Id { get; set; } = Guid.NewGuid();

    [XafDisplayName("Zaposlenik")]
    public Employee Employee { get; set; }

    [XafDisplayName("Datum")]
    public DateTime AssignedDate { get; set; }

    [XafDisplayName("Smjena")]
    public ShiftDefinition ShiftDefinition { get; set; }

    [XafDisplayName("Uključeno")]
    public bool IsIncluded { get; set; }

    [XafDisplayName("Upozorenje")]
    public string WarningMessage { get; set; }
}
