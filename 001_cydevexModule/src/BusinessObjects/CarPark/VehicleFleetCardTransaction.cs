/*
 * Stores one fleet-card purchase line as a persistent XPO object shown in XAF views. It keeps
 * resolved references, namely vehicle, employee, card asset and expense category, next to values
 * taken as given from an import: card number, plate text, station, product, quantities, amounts,
 * invoice numbers and an import batch label. Vehicle is optional, and list views color rows that
 * have no linked Vehicle so they stand out. Monetary fields are plain stored values with no
 * calculation between them. New records default the transaction time to the current moment.
 */
using cydevex.Module.Code.Common;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.ConditionalAppearance;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using System;
using System.ComponentModel;

namespace cydevex.Module.BusinessObjects.CarPark
{
    /// <summary>
    /// ProductName is the default property, so the product text serves as the record's caption. The
    /// TollHighlight criterion reads through Category to its Code, so a row with no category never
    /// matches it and keeps default styling.
    /// </summary>
    [DefaultClassOptions]
    [DefaultProperty("ProductName")]
    [NavigationItem("Vozni park")]
    [ImageName("BO_Order")]
    [XafDisplayName("Transakcija flotne kartice")]
    [Persistent("CarPark_VehicleFleetCardTransaction")]
    [Appearance("UnmatchedFleetVehicle", TargetItems = "*", Criteria = "Vehicle Is Null", BackColor = "#FFF3E0", FontColor = "#E65100", Context = "ListView")]
    [Appearance("TollHighlight", TargetItems = "Category", Criteria = "Category.Code = 'TOLL'", FontColor = "#1565C0", Context = "ListView")]
    public class VehicleFleetCardTransaction : cydevexBaseObject
    {
        public VehicleFleetCardTransaction(Session session) : base(session)
        {
        }

        /// <summary>
        /// Runs only for new objects, so loaded transactions keep their stored time.
        /// </summary>
        public override void AfterConstruction()
        {
            base.AfterConstruction();
            TransactionDate = DateTime.Now;
        }

        private Vehicle _vehicle;
        /// <summary>
        /// Unlike the driver assignment, there is no required-field rule here, so a transaction can
        /// be saved with no vehicle. The association name must equal the one on Vehicle's
        /// collection.
        /// </summary>
        [XafDisplayName("Vozilo")]
        [Association("Vehicle-FleetCardTransactions")]
        [Index(0)]
        public Vehicle Vehicle
        {
            get => _vehicle;
            set => SetPropertyValue(nameof(Vehicle), ref _vehicle, value);
        }

        /// <summary>
        /// The HR and Assets types are fully qualified because this file has no using directives
        /// for their namespaces.
        /// </summary>
        private cydevex.Module.BusinessObjects.HR.Employee _driver;
        [XafDisplayName("Vozač / Zaposlenik")]
        [Index(1)]
        public cydevex.Module.BusinessObjects.HR.Employee Driver
        {
            get => _driver;
            set => SetPropertyValue(nameof(Driver), ref _driver, value);
        }

        /// <summary>
        /// A plain reference with no Association attribute, so this class declares no back
        /// collection on Asset.
        /// </summary>
        private cydevex.Module.BusinessObjects.Assets.Asset _fleetCardAsset;
        [XafDisplayName("Flotna kartica (Imovina)")]
        [Index(2)]
        public cydevex.Module.BusinessObjects.Assets.Asset FleetCardAsset
        {
            get => _fleetCardAsset;
            set => SetPropertyValue(nameof(FleetCardAsset), ref _fleetCardAsset, value);
        }

        private FleetExpenseCategory _category;
        [XafDisplayName("Kategorija troška")]
        [Index(3)]
        public FleetExpenseCategory Category
        {
            get => _category;
            set => SetPropertyValue(nameof(Category), ref _category, value);
        }

        private DateTime _transactionDate;
        [XafDisplayName("Datum i vrijeme")]
        [RuleRequiredField]
        [ModelDefault("DisplayFormat", "{0:dd.MM.yyyy HH:mm}")]
        [Index(4)]
        public DateTime TransactionDate
        {
            get => _transactionDate;
            set => SetPropertyValue(nameof(TransactionDate), ref _transactionDate, value);
        }

        private string _cardNumber;
        [XafDisplayName("Broj kartice")]
        [Size(50)]
        [Index(5)]
        public string CardNumber
        {
            get => _cardNumber;
            set => SetPropertyValue(nameof(CardNumber), ref _cardNumber, value);
        }

        private string _rawLicensePlate;
        /// <summary>
        /// The plate text is held apart from the Vehicle reference, so each row keeps its source
        /// value whether or not a Vehicle is linked.
        /// </summary>
        [XafDisplayName("Registracija (XML)")]
        [Size(50)]
        [Index(6)]
        public string RawLicensePlate
        {
            get => _rawLicensePlate;
            set => SetPropertyValue(nameof(RawLicensePlate), ref _rawLicensePlate, value);
        }

        private string _stationName;
        [XafDisplayName("Prodajno mjesto")]
        [Size(200)]
        [Index(7)]
        public string StationName
        {
            get => _stationName;
            set => SetPropertyValue(nameof(StationName), ref _stationName, value);
        }

        private string _productName;
        [XafDisplayName("Artikl / Usluga")]
        [Size(200)]
        [Index(8)]
        public string ProductName
        {
            get => _productName;
            set => SetPropertyValue(nameof(ProductName), ref _productName, value);
        }

        private decimal _quantity;
        [XafDisplayName("Količina")]
        [ModelDefault("DisplayFormat", "{0:N2}")]
        [Index(9)]
        public decimal Quantity
        {
            get => _quantity;
            set => SetPropertyValue(nameof(Quantity), ref _quantity, value);
        }

        private decimal _unitPrice;
        /// <summary>
        /// Shown with three decimals, while quantity and amounts use two; the format affects only
        /// display, not what is stored.
        /// </summary>
        [XafDisplayName("Cijena po jedinici")]
        [ModelDefault("DisplayFormat", "{0:N3} EUR")]
        [Index(10)]
        public decimal UnitPrice
        {
            get => _unitPrice;
            set => SetPropertyValue(nameof(UnitPrice), ref _unitPrice, value);
        }

        /// <summary>
        /// Net, VAT and total are each set on their own and nothing here recalculates them, so net
        /// 40.00 and VAT 10.00 do not make the total 50.00 unless the value written is 50.00.
        /// </summary>
        private decimal _netAmount;
        [XafDisplayName("Neto iznos")]
        [ModelDefault("DisplayFormat", "{0:N2} EUR")]
        [Index(11)]
        public decimal NetAmount
        {
            get => _netAmount;
            set => SetPropertyValue(nameof(NetAmount), ref _netAmount, value);
        }

        private decimal _vatAmount;
        [XafDisplayName("Iznos PDV-a")]
        [ModelDefault("DisplayFormat", "{0:N2} EUR")]
        [Index(12)]
        public decimal VatAmount
        {
            get => _vatAmount;
            set => SetPropertyValue(nameof(VatAmount), ref _vatAmount, value);
        }

        private decimal _totalAmount;
        [XafDisplayName("Ukupan iznos")]
        [ModelDefault("DisplayFormat", "{0:N2} EUR")]
        [Index(13)]
        public decimal TotalAmount
        {
            get => _totalAmount;
            set => SetPropertyValue(nameof(TotalAmount), ref _totalAmount, value);
        }

        private string _tariffGroup;
        [XafDisplayName("Tarifna grupa")]
        [Size(20)]
        [Index(14)]
        public string TariffGroup
        {
            get => _tariffGroup;
            set => SetPropertyValue(nameof(TariffGroup), ref _tariffGroup, value);
        }

        /// <summary>
        /// The invoice master number and the invoice number are separate fields with different size
        /// limits, 50 and 100.
        /// </summary>
        private string _invoiceMasterNumber;
        [XafDisplayName("Broj fakture")]
        [Size(50)]
        [Index(15)]
        public string InvoiceMasterNumber
        {
            get => _invoiceMasterNumber;
            set => SetPropertyValue(nameof(InvoiceMasterNumber), ref _invoiceMasterNumber, value);
        }

        private string _invoiceNumber;
        [XafDisplayName("Broj računa")]
        [Size(100)]
        [Index(16)]
        public string InvoiceNumber
        {
            get => _invoiceNumber;
            set => SetPropertyValue(nameof(InvoiceNumber), ref _invoiceNumber, value);
        }

        private string _importBatchId;
        /// <summary>
        /// Its display name labels this as the import file. It gives the rows from one import a
        /// shared value to filter or group by.
        /// </summary>
        [XafDisplayName("Datoteka uvoza")]
        [Size(150)]
        [Index(17)]
        public string ImportBatchId
        {
            get => _importBatchId;
            set => SetPropertyValue(nameof(ImportBatchId), ref _importBatchId, value);
        }

        private string _note;
        /// <summary>
        /// Limited to 500 characters, a quarter of the 2000 allowed on the driver assignment note.
        /// </summary>
        [XafDisplayName("Bilješka")]
        [Size(500)]
        [Index(18)]
        public string Note
        {
            get => _note;
            set => SetPropertyValue(nameof(Note), ref _note, value);
        }
    }
}
