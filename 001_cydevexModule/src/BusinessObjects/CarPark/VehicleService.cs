/*
 * Records a service or maintenance visit for a vehicle: what was done, when, by which supplier, at
 * what cost and mileage, and when the next service falls due. A new record starts dated today as a
 * small service. Saving can raise the vehicle's mileage to the reading taken at the service.
 * Invoices and other documents hang off the record as aggregated attachments.
 */
using System;
using System.ComponentModel;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using cydevex.Module.BusinessObjects.CRM;
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.Code.CarPark;
using cydevex.Module.Code.Common;

namespace cydevex.Module.BusinessObjects.CarPark
{
    [DefaultClassOptions]
    [NavigationItem("Vozni park")]
    [XafDisplayName("Servis i održavanje")]
    [ImageName("BO_Service")]
    [DefaultProperty("ServiceType")]
    [Persistent("CarPark_VehicleService")]
    public class VehicleService : cydevexBaseObject
    {
        public VehicleService(Session session) : base(session) { }

        public override void AfterConstruction()
        {
            base.AfterConstruction();
            // DateTime.Today carries no time part, which matches the date-only display format.
            Date = DateTime.Today;
            ServiceType = VehicleServiceType.SmallService;
        }

        protected override void OnSaving()
        {
            base.OnSaving();
            // Sync the master vehicle odometer field when adding a service
            if (!IsDeleted && Vehicle != null && OdometerReading > Vehicle.LastMileage)
            {
                Vehicle.LastMileage = OdometerReading;
            }
        }

        // --- Association ---
        private Vehicle _vehicle;
        [XafDisplayName("Vozilo"), Association("Vehicle-Services"), RuleRequiredField, Index(0)]
        public Vehicle Vehicle
        {
            get { return _vehicle; }
            set { SetPropertyValue(nameof(Vehicle), ref _vehicle, value); }
        }

        // --- Service Details ---
        private VehicleServiceType _serviceType;
        [XafDisplayName("Vrsta usluge / zahvata"), Index(1)]
        public VehicleServiceType ServiceType
        {
            get { return _serviceType; }
            set { SetPropertyValue(nameof(ServiceType), ref _serviceType, value); }
        }

        private DateTime _date;
        [XafDisplayName("Datum servisa"), ModelDefault("DisplayFormat", "{0:dd.MM.yyyy}"), Index(2)]
        public DateTime Date
        {
            get { return _date; }
            set { SetPropertyValue(nameof(Date), ref _date, value); }
        }

        private Employee _driver;
        [XafDisplayName("Predao na servis"), Index(3)]
        public Employee Driver
        {
            get { return _driver; }
            set { SetPropertyValue(nameof(Driver), ref _driver, value); }
        }

        private Company _vendor;
        /// <summary>
        /// The lookup offers only companies whose IsSupplier flag is true. The criterion filters
        /// the choices in the editor; it does not validate a value assigned in code.
        /// </summary>
        [XafDisplayName("Servis / Radiona / Dobavljač"), DataSourceCriteria("IsSupplier = True"), Index(4)]
        public Company Vendor
        {
            get { return _vendor; }
            set { SetPropertyValue(nameof(Vendor), ref _vendor, value); }
        }

        private string _invoiceNumber;
        [XafDisplayName("Broj računa / Radnog naloga"), Size(100), Index(5)]
        public string InvoiceNumber
        {
            get { return _invoiceNumber; }
            set { SetPropertyValue(nameof(InvoiceNumber), ref _invoiceNumber, value); }
        }

        private decimal _totalAmount;
        [XafDisplayName("Ukupan iznos troška"), ModelDefault("DisplayFormat", "{0:N2} EUR"), Index(6)]
        public decimal TotalAmount
        {
            get { return _totalAmount; }
            set { SetPropertyValue(nameof(TotalAmount), ref _totalAmount, value); }
        }

        private decimal _odometerReading;
        [XafDisplayName("Kilometraža kod servisa"), ModelDefault("DisplayFormat", "{0:N2} km"), Index(7)]
        public decimal OdometerReading
        {
            get { return _odometerReading; }
            set { SetPropertyValue(nameof(OdometerReading), ref _odometerReading, value); }
        }

        private DateTime? _nextServiceDate;
        /// <summary>
        /// Both next-service targets are nullable, so null means no target was set rather than a
        /// zero date or mileage. Neither is computed here from the service date or the reading.
        /// </summary>
        [XafDisplayName("Sljedeći servis (Datum)"), ModelDefault("DisplayFormat", "{0:dd.MM.yyyy}"), Index(8)]
        public DateTime? NextServiceDate
        {
            get { return _nextServiceDate; }
            set { SetPropertyValue(nameof(NextServiceDate), ref _nextServiceDate, value); }
        }

        private decimal? _nextServiceMileage;
        [XafDisplayName("Sljedeći servis (Target km)"), ModelDefault("DisplayFormat", "{0:N2} km"), Index(9)]
        public decimal? NextServiceMileage
        {
            get { return _nextServiceMileage; }
            set { SetPropertyValue(nameof(NextServiceMileage), ref _nextServiceMileage, value); }
        }

        private string _description;
        [XafDisplayName("Opis radova / Ugrađeni dijelovi"), Size(2000), Index(10)]
        public string Description
        {
            get { return _description; }
            set { SetPropertyValue(nameof(Description), ref _description, value); }
        }

        /// <summary>
        /// Aggregated, so attachments are edited within the service and deleted with it. The
        /// association name must match the one declared on the attachment side.
        /// </summary>
        [XafDisplayName("Dokumentacija i računi"), Association("Service-Attachments"), Aggregated]
        public XPCollection<VehicleServiceAttachment> Attachments => GetCollection<VehicleServiceAttachment>(nameof(Attachments));
    }
}
