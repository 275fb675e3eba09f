/*
 * Records a temporary loan of a vehicle from its assigned driver to another employee, with pickup
 * and return times and mileages. Choosing a vehicle prefills the primary driver and, while it is
 * still zero, the start mileage from that vehicle. On save the record raises the vehicle's last
 * mileage when the return mileage exceeds it. It also creates or refreshes a linked
 * VehicleDriverAssignment of type TemporaryLoan that mirrors its dates, mileages and drivers.
 * Deleting the loan deletes that assignment. Loans without a return time appear bold in list views
 * as still open.
 */
using System;
using System.ComponentModel;
using DevExpress.ExpressApp.ConditionalAppearance;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.Code.CarPark;
using cydevex.Module.Code.Common;

namespace cydevex.Module.BusinessObjects.CarPark {
    [DefaultClassOptions]
    [NavigationItem("Vozni park")]
    [XafDisplayName("Privremeno korištenje / Posudba")]
    [ImageName("BO_Transition")] // Ikonica "prijenosa/promjene"
    [DefaultProperty(nameof(DisplayInfo))]
    [Persistent("CarPark_VehicleTemporaryUsage")]
    [Appearance("ActiveLoanHighlight", Criteria = "EndDateTime Is Null", TargetItems = "*", FontColor = "#7B1FA2", FontStyle = DevExpress.Drawing.DXFontStyle.Bold, Context = "ListView")]
    public class VehicleTemporaryUsage : cydevexBaseObject {
        public VehicleTemporaryUsage(Session session) : base(session) { }

        public override void AfterConstruction() {
            base.AfterConstruction();
            StartDateTime = DateTime.Now;
        }

        private VehicleDriverAssignment _driverAssignment;
        /// <summary>
        /// This reference is filled by OnSaving on the first save and reused afterwards, so
        /// repeated saves update one assignment instead of creating new ones.
        /// </summary>
        [Browsable(false)] // I dalje je nevidljivo na ekranu, samo čuva Foreign Key ID
        public VehicleDriverAssignment DriverAssignment { get => _driverAssignment; set => SetPropertyValue(nameof(DriverAssignment), ref _driverAssignment, value); }

        private Vehicle _vehicle;
        /// <summary>
        /// ImmediatePostData sends the chosen vehicle straight away, so OnChanged can prefill the
        /// driver and mileage while the form is still open.
        /// </summary>
        [XafDisplayName("Vozilo")]
        [Association("Vehicle-TemporaryUsages")]
        [RuleRequiredField(DefaultContexts.Save)]
        [ImmediatePostData]
        [Index(0)]
        public Vehicle Vehicle { get => _vehicle; set => SetPropertyValue(nameof(Vehicle), ref _vehicle, value); }

        private Employee _primaryDriver;
        [XafDisplayName("Zaduženi vozač (Ustupio)")]
        [Index(1)]
        public Employee PrimaryDriver { get => _primaryDriver; set => SetPropertyValue(nameof(PrimaryDriver), ref _primaryDriver, value); }

        private Employee _temporaryDriver;
        [XafDisplayName("Privremeni vozač (Posudio)")]
        [RuleRequiredField(DefaultContexts.Save)]
        [Index(2)]
        public Employee TemporaryDriver { get => _temporaryDriver; set => SetPropertyValue(nameof(TemporaryDriver), ref _temporaryDriver, value); }

        private DateTime _startDateTime;
        [XafDisplayName("Vrijeme preuzimanja")]
        [ModelDefault("DisplayFormat", "{0:dd.MM.yyyy HH:mm}"), ModelDefault("EditMask", "dd.MM.yyyy HH:mm")]
        [RuleRequiredField(DefaultContexts.Save)]
        [Index(3)]
        public DateTime StartDateTime {
            get => _startDateTime;
            set => SetPropertyValue(nameof(StartDateTime), ref _startDateTime, value);
        }

        private DateTime? _endDateTime;
        [XafDisplayName("Vrijeme povrata")]
        [ModelDefault("DisplayFormat", "{0:dd.MM.yyyy HH:mm}"), ModelDefault("EditMask", "dd.MM.yyyy HH:mm")]
        [Index(4)]
        public DateTime? EndDateTime {
            get => _endDateTime;
            set => SetPropertyValue(nameof(EndDateTime), ref _endDateTime, value);
        }

        private decimal _startMileage;
        [XafDisplayName("Početna kilometraža")]
        [ModelDefault("DisplayFormat", "{0:N2} km")]
        [Index(5)]
        public decimal StartMileage {
            get => _startMileage;
            set => SetPropertyValue(nameof(StartMileage), ref _startMileage, value);
        }

        private decimal? _endMileage;
        [XafDisplayName("Završna kilometraža")]
        [ModelDefault("DisplayFormat", "{0:N2} km")]
        [Index(6)]
        public decimal? EndMileage {
            get => _endMileage;
            set => SetPropertyValue(nameof(EndMileage), ref _endMileage, value);
        }

        /// <summary>
        /// The result is null unless an end mileage exists and is not below the start. For example,
        /// start 12,000 and end 12,350 give 350, while an end of 11,900 gives null instead of a
        /// negative distance.
        /// </summary>
        [XafDisplayName("Prijeđeno (km)")]
        [ModelDefault("DisplayFormat", "{0:N2} km")]
        [Index(7)]
        public decimal? DistanceDriven => (EndMileage.HasValue && EndMileage.Value >= StartMileage) ? EndMileage.Value - StartMileage : null;

        private string _purpose;
        [XafDisplayName("Svrha / Razlog posudbe"), Size(250)]
        [Index(8)]
        public string Purpose {
            get => _purpose;
            set => SetPropertyValue(nameof(Purpose), ref _purpose, value);
        }

        private string _note;
        [XafDisplayName("Bilješka"), Size(1000)]
        [Index(9)]
        public string Note {
            get => _note;
            set => SetPropertyValue(nameof(Note), ref _note, value);
        }

        [Browsable(false)] // Sakrivamo interno kalkulirano polje
        public string DisplayInfo => $"{Vehicle?.Registration} -> {TemporaryDriver?.FullName} ({StartDateTime:dd.MM.yyyy HH:mm})";

        [Browsable(false)]
        [RuleFromBoolProperty("TempUsage_DateRange_Valid", DefaultContexts.Save, "Vrijeme povrata mora biti nakon vremena preuzimanja!")]
        public bool IsDateRangeValid => EndDateTime == null || EndDateTime >= StartDateTime;

        [Browsable(false)]
        [RuleFromBoolProperty("TempUsage_Mileage_Valid", DefaultContexts.Save, "Završna kilometraža ne može biti manja od početne!")]
        public bool IsMileageValid => EndMileage == null || EndMileage >= StartMileage;

        protected override void OnChanged(string propertyName, object oldValue, object newValue) {
            base.OnChanged(propertyName, oldValue, newValue);
            // Returning early while loading or saving stops values read from the database, or set
            // inside OnSaving, from re-running the prefill and overwriting stored data.
            if (IsLoading || IsSaving) return;

            if (propertyName == nameof(Vehicle) && Vehicle != null) {
                // Popunjavamo glavnog vozača
                PrimaryDriver = Vehicle.Driver;
                // The primary driver is always replaced when the vehicle changes. The start
                // mileage is filled only while it is still zero, so a value the user typed is
                // kept.
                if (StartMileage == 0) StartMileage = Vehicle.LastMileage;
            }
        }

        protected override void OnSaving() {
            base.OnSaving();
            // Deleted records, and loans lacking a vehicle or temporary driver, neither touch the
            // vehicle's mileage nor create or update an assignment.
            if (IsDeleted || Vehicle == null || TemporaryDriver == null) return;

            // Ažuriranje glavnog kilometraža u glavnom autu
            if (EndMileage.HasValue && EndMileage.Value > Vehicle.LastMileage) {
                Vehicle.LastMileage = EndMileage.Value;
            }

            // A new assignment copies every loan field and links back through TemporaryUsage. Its
            // note records who handed over the vehicle and the stated purpose.
            if (DriverAssignment == null) {
                DriverAssignment = new VehicleDriverAssignment(Session) {
                    Vehicle = Vehicle,
                    Driver = TemporaryDriver,
                    StartDate = StartDateTime,
                    EndDate = EndDateTime,
                    StartMileage = StartMileage,
                    EndMileage = EndMileage,
                    AssignmentType = DriverAssignmentType.TemporaryLoan,
                    TemporaryUsage = this,
                    Note = $"Privremena posudba (Ustupio: {PrimaryDriver?.FullName}): {Purpose}"
                };
            } else {
                // An existing assignment is refreshed field by field, except AssignmentType and
                // TemporaryUsage, which were fixed when it was created.
                DriverAssignment.Vehicle = Vehicle;
                DriverAssignment.Driver = TemporaryDriver;
                DriverAssignment.StartDate = StartDateTime;
                DriverAssignment.EndDate = EndDateTime;
                DriverAssignment.StartMileage = StartMileage;
                DriverAssignment.EndMileage = EndMileage;
                DriverAssignment.Note = $"Privremena posudba (Ustupio: {PrimaryDriver?.FullName}): {Purpose}";
            }
        }

        protected override void OnDeleting() {
            // The linked assignment is deleted before the base deletion runs, so it does not
            // outlive the loan it mirrors.
            if (DriverAssignment != null) DriverAssignment.Delete();
            base.OnDeleting();
        }
    }
}
