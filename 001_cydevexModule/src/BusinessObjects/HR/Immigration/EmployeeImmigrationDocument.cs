using System;
using cydevex.Module.Code.Common;
using cydevex.Module.Code.HR;
using DevExpress.ExpressApp.DC;
using DevExpress.Xpo;

namespace cydevex.Module.BusinessObjects.HR.Immigration;

/// <summary>
/// A visa or permit of an employee, aggregated into Employee.ImmigrationDocuments; its validity
/// feeds the employee's first visa date and current visa expiry.
/// </summary>
[XafDisplayName("Imigracijski dokument")]
[Persistent("HR_EmployeeImmigrationDocument")]
public class EmployeeImmigrationDocument : cydevexBaseObject
{
    public EmployeeImmigrationDocument(Session session) : base(session) { }

    private Employee _employee;
    [Association("Employee-ImmigrationDocuments")]
    public Employee Employee
    {
        get => _employee;
        set => SetPropertyValue(nameof(Employee), ref _employee, value);
    }

    private DateTime? _validFrom;
    [XafDisplayName("Vrijedi od")]
    public DateTime? ValidFrom
    {
        get => _validFrom;
        set => SetPropertyValue(nameof(ValidFrom), ref _validFrom, value);
    }

    private DateTime? _validUntil;
    [XafDisplayName("Vrijedi do")]
    public DateTime? ValidUntil
    {
        get => _validUntil;
        set => SetPropertyValue(nameof(ValidUntil), ref _validUntil, value);
    }

    private ImmigrationDocumentStatus _status;
    [XafDisplayName("Status")]
    public ImmigrationDocumentStatus Status
    {
        get => _status;
        set => SetPropertyValue(nameof(Status), ref _status, value);
    }

    private string _documentFile;
    /// <summary>
    /// Stored in a text column; the updater widens it before the schema update.
    /// </summary>
    [XafDisplayName("Dokument")]
    [Size(SizeAttribute.Unlimited)]
    public string DocumentFile
    {
        get => _documentFile;
        set => SetPropertyValue(nameof(DocumentFile), ref _documentFile, value);
    }

    /// <summary>
    /// A change of the dates, the status or the employee refreshes the visa dates of the employee
    /// (and of the one the document left).
    /// </summary>
    protected override void OnChanged(string propertyName, object oldValue, object newValue)
    {
        base.OnChanged(propertyName, oldValue, newValue);
        if (IsLoading || IsSaving) return;
        if (propertyName is nameof(ValidFrom) or nameof(ValidUntil) or nameof(Status) or nameof(Employee))
        {
            (oldValue as Employee)?.UpdateImmigrationDates();
            Employee?.UpdateImmigrationDates();
        }
    }
}
