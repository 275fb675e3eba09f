/*
 * Employment basis: full time, part time, or paid by the hour; FullTime is 0.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.HR;

public enum EmploymentType
{
    [XafDisplayName("Puno radno vrijeme")]
    FullTime,

    [XafDisplayName("Nepuno radno vrijeme")]
    PartTime,

    [XafDisplayName("Plaćeno po satu (Honorarno/Student)")]
    HourlyPaid
}
