/*
 * Records one odometer reading for a vehicle and feeds it into the vehicle's mileage. On creation
 * it defaults the date and, where it can, the driver and vehicle from the current user. Choosing a
 * vehicle copies that vehicle's mileage into LastMileage. Two save rules then compare the new
 * Value against that snapshot: one blocks the save and the other only warns. On save, a reading
 * higher than the vehicle's mileage becomes the vehicle's new mileage.
 */
using System;
using System.ComponentModel;
using System.Linq;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.Code.Common;
using cydevex.Module.Code.Helpers;

namespace cydevex.Module.BusinessObjects.CarPark
{
    [DefaultClassOptions]
    [NavigationItem("Vozni park")]
    [XafDisplayName("Upis kilometara")]
    [ImageName("Gauge")]
    [DefaultProperty("Date")]
    [Persistent("CarPark_VehicleOdometerLog")]
    public class VehicleOdometerLog : cydevexBaseObject
    {
        public VehicleOdometerLog(Session session) : base(session) { }

        public override void AfterConstruction()
        {
            base.AfterConstruction();
            Date = DateTime.Now;
            // The current user is used directly if it is an Employee; otherwise the Employee
            // sharing its Oid is looked up. If neither exists, driver and vehicle stay empty. A
            // vehicle is preselected only when exactly one assigned vehicle is active, because
            // with two or more there is no single choice. Assigning it runs OnChanged below, which
            // also fills LastMileage.
            var currentUser = UserHelper.GetCurrentUser(Session);
            if (currentUser != null)
            {
                var emp = currentUser as Employee
                          ?? Session.GetObjectByKey<Employee>(currentUser.Oid);
                if (emp != null)
                {
                    Driver = emp;
                    var activeVehicles = emp.AssignedVehicles.Where(v => v.IsActive).ToList();
                    if (activeVehicles.Count == 1) Vehicle = activeVehicles.First();
                }
            }
        }

        private Vehicle _vehicle;
        [XafDisplayName("Vozilo"), Association("Vehicle-OdometerLogs"), RuleRequiredField, ImmediatePostData, Index(0)]
        public Vehicle Vehicle
        {
            get { return _vehicle; }
            set { SetPropertyValue(nameof(Vehicle), ref _vehicle, value); }
        }

        private DateTime _date;
        [XafDisplayName("Datum"), ModelDefault("DisplayFormat", "{0:dd.MM.yyyy}"), Index(1)]
        public DateTime Date
        {
            get { return _date; }
            set { SetPropertyValue(nameof(Date), ref _date, value); }
        }

        private Employee _driver;
        [XafDisplayName("Vozač (Prijavio)"), Index(2)]
        public Employee Driver
        {
            get { return _driver; }
            set { SetPropertyValue(nameof(Driver), ref _driver, value); }
        }

        private decimal _lastMileage;
        /// <summary>
        /// Snapshot of the vehicle's mileage taken when the vehicle is chosen. It is read-only in
        /// views and stored with the record, so it keeps the baseline the reading was checked
        /// against even after the vehicle's mileage moves on.
        /// </summary>
        [XafDisplayName("Zadnje stanje kilometara"), ModelDefault("DisplayFormat", "{0:N2} km"), ModelDefault("AllowEdit", "False"), Index(3)]
        public decimal LastMileage
        {
            get { return _lastMileage; }
            set { SetPropertyValue(nameof(LastMileage), ref _lastMileage, value); }
        }

        private decimal _value;
        [XafDisplayName("Novo stanje kilometara"), ModelDefault("DisplayFormat", "{0:N2} km"), Index(4)]
        public decimal Value
        {
            get { return _value; }
            set { SetPropertyValue(nameof(Value), ref _value, value); }
        }

        private string _note;
        [XafDisplayName("Bilješka"), Size(500), Index(5)]
        public string Note
        {
            get { return _note; }
            set { SetPropertyValue(nameof(Note), ref _note, value); }
        }

        [RuleFromBoolProperty("OdometerValue_StrictValidation", DefaultContexts.Save, "Novo stanje kilometara mora biti strogo veće od zadnje zabilježene kilometraže vozila (ili veće od 0 za prvo upisivanje). Jednaka ili manja kilometraža nije dozvoljena!")]
        [Browsable(false)]
        public bool IsValueValid
        {
            get
            {
                // With no vehicle the check passes, leaving that case to the required-field rule.
                // Example: a LastMileage of 12,000 accepts 12,001 but rejects 12,000 and below. A
                // first reading against 0 only needs to be positive.
                if (this.Vehicle == null) return true;
                if (this.LastMileage > 0)
                    return this.Value > this.LastMileage; // Strictly greater than current reading
                return this.Value > 0;
            }
        }

        [RuleFromBoolProperty("OdometerValue_HighDifferenceWarning", DefaultContexts.Save, "Unos predstavlja razliku veću od 10.000 km u odnosu na zadnje stanje. Jeste li sigurni da je unesena kilometraža točna?", ResultType = ValidationResultType.Warning)]
        [Browsable(false)]
        public bool IsMileageDifferenceReasonable
        {
            get
            {
                if (this.Vehicle == null) return true;
                if (this.LastMileage <= 0) return true;
                // A warning only, so the user may still save. Example: going from 50,000 to 61,000
                // is a jump of 11,000 and warns, while 50,000 to 60,000 is exactly 10,000 and
                // passes.
                return (this.Value - this.LastMileage) <= LargeMileageJumpThreshold;
            }
        }

        private const decimal LargeMileageJumpThreshold = 10000;

        protected override void OnChanged(string propertyName, object oldValue, object newValue)
        {
            base.OnChanged(propertyName, oldValue, newValue);
            // Skipping this during loading and saving keeps the stored LastMileage snapshot from
            // being replaced when existing records are read or saved.
            if (IsLoading || IsSaving) return;
            if (propertyName == nameof(Vehicle))
            {
                // Automatically populate Last Mileage reading from the vehicle for validation
                LastMileage = Vehicle != null ? Vehicle.LastMileage : 0;
            }
        }

        protected override void OnSaving()
        {
            base.OnSaving();

            // Sync the master vehicle odometer field
            if (!IsDeleted && Vehicle != null && Value > 0 && Value > Vehicle.LastMileage)
            {
                Vehicle.LastMileage = Value;
            }
        }
    }
}
