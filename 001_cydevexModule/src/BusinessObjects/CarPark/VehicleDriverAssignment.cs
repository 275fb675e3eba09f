/*
 * Records one period during which an Employee drives a Vehicle, as a persistent XPO object shown
 * in XAF views. A new record starts at the current time as Permanent. An assignment with no
 * EndDate is still running, and list views highlight it. Start and end mileage give the derived
 * DistanceDriven. Optional references tie the period to the handover protocols, the temporary
 * usage it came from and an attached signed file. DisplayTitle joins the driver and the period
 * into the caption used in lookups.
 */
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.Code.CarPark;
using cydevex.Module.Code.Common;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.ConditionalAppearance;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.BaseImpl;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using DevExpress.Drawing;
using System;
using System.ComponentModel;

namespace cydevex.Module.BusinessObjects.CarPark
{
    /// <summary>
    /// Both Appearance rules apply only in list views. The first styles every column of rows whose
    /// EndDate is null, and the second recolors only the AssignmentType cell of TemporaryLoan rows,
    /// so an open temporary loan gets both.
    /// </summary>
    [DefaultClassOptions]
    [DefaultProperty("DisplayTitle")]
    [NavigationItem("Vozni park")]
    [ImageName("BO_Role")]
    [XafDisplayName("Povijest vozača i zaduženja")]
    [Persistent("CarPark_VehicleDriverAssignment")]
    [Appearance("ActiveAssignmentHighlight", TargetItems = "*", Criteria = "EndDate Is Null", FontColor = "#1B5E20", FontStyle = DXFontStyle.Bold, Context = "ListView")]
    [Appearance("TemporaryLoanColor", TargetItems = "AssignmentType", Criteria = "AssignmentType = 'TemporaryLoan'", FontColor = "#7B1FA2", Context = "ListView")]
    public class VehicleDriverAssignment : cydevexBaseObject
    {
        /// <summary>
        /// XPO needs this constructor; the object belongs to the session passed in.
        /// </summary>
        public VehicleDriverAssignment(Session session) : base(session)
        {
        }

        /// <summary>
        /// XPO runs AfterConstruction only for newly created objects, not when loading stored ones,
        /// so these defaults never overwrite saved data.
        /// </summary>
        public override void AfterConstruction()
        {
            base.AfterConstruction();
            // Local time including hours and minutes, which matches the HH:mm display format and
            // edit mask below.
            StartDate = DateTime.Now;
            AssignmentType = DriverAssignmentType.Permanent;
        }

        private Vehicle _vehicle;
        /// <summary>
        /// The association name must equal the one on the Vehicle side's collection, or XPO cannot
        /// pair the two ends.
        /// </summary>
        [XafDisplayName("Vozilo")]
        [Association("Vehicle-DriverAssignments")]
        [RuleRequiredField]
        [Index(0)]
        public Vehicle Vehicle
        {
            get => _vehicle;
            set => SetPropertyValue(nameof(Vehicle), ref _vehicle, value);
        }

        private Employee _driver;
        [XafDisplayName("Vozač")]
        [RuleRequiredField]
        [Index(1)]
        public Employee Driver
        {
            get => _driver;
            set => SetPropertyValue(nameof(Driver), ref _driver, value);
        }

        private DriverAssignmentType _assignmentType;
        [XafDisplayName("Vrsta zaduženja")]
        [Index(2)]
        public DriverAssignmentType AssignmentType
        {
            get => _assignmentType;
            set => SetPropertyValue(nameof(AssignmentType), ref _assignmentType, value);
        }

        private DateTime _startDate;
        [XafDisplayName("Početak zaduženja")]
        [RuleRequiredField]
        [ModelDefault("DisplayFormat", "{0:dd.MM.yyyy HH:mm}")]
        [ModelDefault("EditMask", "dd.MM.yyyy HH:mm")]
        [Index(3)]
        public DateTime StartDate
        {
            get => _startDate;
            set => SetPropertyValue(nameof(StartDate), ref _startDate, value);
        }

        private DateTime? _endDate;
        /// <summary>
        /// Null means the assignment is still open; this drives the list highlight and the
        /// placeholder text in DisplayTitle.
        /// </summary>
        [XafDisplayName("Završetak zaduženja")]
        [ModelDefault("DisplayFormat", "{0:dd.MM.yyyy HH:mm}")]
        [ModelDefault("EditMask", "dd.MM.yyyy HH:mm")]
        [Index(4)]
        public DateTime? EndDate
        {
            get => _endDate;
            set => SetPropertyValue(nameof(EndDate), ref _endDate, value);
        }

        private decimal _startMileage;
        [XafDisplayName("Početna kilometraža")]
        [ModelDefault("DisplayFormat", "{0:N2} km")]
        [Index(5)]
        public decimal StartMileage
        {
            get => _startMileage;
            set => SetPropertyValue(nameof(StartMileage), ref _startMileage, value);
        }

        private decimal? _endMileage;
        [XafDisplayName("Završna kilometraža")]
        [ModelDefault("DisplayFormat", "{0:N2} km")]
        [Index(6)]
        public decimal? EndMileage
        {
            get => _endMileage;
            set => SetPropertyValue(nameof(EndMileage), ref _endMileage, value);
        }

        /// <summary>
        /// Computed on every read with no backing field or setter. For example, start 12000 and end
        /// 12350.5 give 350.5. A missing end reading gives null, and so does an end below the
        /// start, such as 11900, so a bad reading never shows a negative distance.
        /// </summary>
        [XafDisplayName("Prijeđeno (km)")]
        [ModelDefault("DisplayFormat", "{0:N2} km")]
        [Index(7)]
        public decimal? DistanceDriven
        {
            get
            {
                if (EndMileage.HasValue && EndMileage.Value >= StartMileage)
                {
                    return EndMileage.Value - StartMileage;
                }
                return null;
            }
        }

        private VehicleHandoverProtocol _checkOutProtocol;
        [XafDisplayName("Zapisnik o preuzimanju")]
        [Index(8)]
        public VehicleHandoverProtocol CheckOutProtocol
        {
            get => _checkOutProtocol;
            set => SetPropertyValue(nameof(CheckOutProtocol), ref _checkOutProtocol, value);
        }

        private VehicleHandoverProtocol _checkInProtocol;
        [XafDisplayName("Zapisnik o razduženju")]
        [Index(9)]
        public VehicleHandoverProtocol CheckInProtocol
        {
            get => _checkInProtocol;
            set => SetPropertyValue(nameof(CheckInProtocol), ref _checkInProtocol, value);
        }

        private VehicleTemporaryUsage _temporaryUsage;
        [XafDisplayName("Izvorna privremena posudba")]
        [Index(10)]
        public VehicleTemporaryUsage TemporaryUsage
        {
            get => _temporaryUsage;
            set => SetPropertyValue(nameof(TemporaryUsage), ref _temporaryUsage, value);
        }

        private FileData _handoverProtocolFile;
        /// <summary>
        /// Aggregated makes the file owned by this record so it is deleted with it, and
        /// ExpandObjectMembers.Never keeps the file's own members from being shown as extra
        /// columns.
        /// </summary>
        [XafDisplayName("Prilog / Potpisani revers")]
        [Aggregated]
        [ExpandObjectMembers(ExpandObjectMembers.Never)]
        [Index(11)]
        public FileData HandoverProtocolFile
        {
            get => _handoverProtocolFile;
            set => SetPropertyValue(nameof(HandoverProtocolFile), ref _handoverProtocolFile, value);
        }

        private string _note;
        [XafDisplayName("Bilješka")]
        [Size(2000)]
        [Index(12)]
        public string Note
        {
            get => _note;
            set => SetPropertyValue(nameof(Note), ref _note, value);
        }

        [Browsable(false)]
        public string DisplayTitle
        {
            // The null-conditional leaves the name part empty when no driver is set, and an open
            // assignment shows "Trenutno" in place of an end time, both formatted as dd.MM.yyyy
            // HH:mm.
            get => $"{Driver?.FullName} ({StartDate:dd.MM.yyyy HH:mm} - {(EndDate.HasValue ? EndDate.Value.ToString("dd.MM.yyyy HH:mm") : "Trenutno")})";
        }
    }
}
