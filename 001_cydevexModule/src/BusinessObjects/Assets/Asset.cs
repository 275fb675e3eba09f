/*
 * Defines an inventory asset, such as a fleet card, IT device, key or tool. It is identified by a
 * unique inventory number and can optionally be assigned to an employee and a vehicle. New assets
 * start as Available in the FleetCard category. Appearance rules colour the Status column by
 * state, and a scrapped asset is greyed and struck through across every column. The assignment
 * fields are independent properties: nothing here keeps Status, AssignedEmployee, AssignedVehicle
 * and AssignmentDate consistent with one another.
 */
using System;
using System.ComponentModel;
using DevExpress.ExpressApp.ConditionalAppearance;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using cydevex.Module.BusinessObjects.CarPark;
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.Code.Assets;
using cydevex.Module.Code.Common;

namespace cydevex.Module.BusinessObjects.Assets {
    /// <summary>
    /// The appearance criteria compare Status with enum member names written as strings. Renaming
    /// Assigned, InService or Scrapped in AssetStatus would therefore break the colouring without a
    /// compile error.
    /// </summary>
    [DefaultClassOptions]
    [NavigationItem("Upravljanje imovinom")]
    [XafDisplayName("Imovina i zaduženja")]
    [ImageName("BO_Product")] 
    [DefaultProperty(nameof(Name))]
    [Persistent("Assets_Asset")]
    [Appearance("AssetStatus_Assigned", Criteria = "Status = 'Assigned'", TargetItems = nameof(Status), FontColor = "ForestGreen")]
    [Appearance("AssetStatus_InService", Criteria = "Status = 'InService'", TargetItems = nameof(Status), FontColor = "DarkOrange")]
    [Appearance("AssetStatus_Scrapped", Criteria = "Status = 'Scrapped'", TargetItems = "*", FontColor = "Gray", FontStyle = DevExpress.Drawing.DXFontStyle.Strikeout)]
    public class Asset : cydevexBaseObject {
        public Asset(Session session) : base(session) { }

        /// <summary>
        /// These defaults run only for newly created objects, not when existing assets are loaded.
        /// Category starts as FleetCard, so other kinds of asset must be chosen explicitly.
        /// </summary>
        public override void AfterConstruction() {
            base.AfterConstruction();
            Status = AssetStatus.Available;
            Category = AssetCategory.FleetCard;
        }

        private string _inventoryNumber;
        /// <summary>
        /// The inventory number is required and must be unique among saved assets; a save that
        /// duplicates an existing number fails validation. It is limited to 50 characters and
        /// ordered first in views.
        /// </summary>
        [XafDisplayName("Inventarni broj / Barcode")]
        [RuleRequiredField(DefaultContexts.Save), RuleUniqueValue(DefaultContexts.Save)]
        [Size(50), Index(0)]
        public string InventoryNumber {
            get => _inventoryNumber; set => SetPropertyValue(nameof(InventoryNumber), ref _inventoryNumber, value);
        }

        private string _name;
        [XafDisplayName("Naziv imovine")]
        [RuleRequiredField(DefaultContexts.Save), Size(200), Index(1)]
        public string Name {
            get => _name; set => SetPropertyValue(nameof(Name), ref _name, value);
        }

        private AssetCategory _category;
        [XafDisplayName("Kategorija"), Index(2)]
        public AssetCategory Category {
            get => _category; set => SetPropertyValue(nameof(Category), ref _category, value);
        }

        private string _serialNumber;
        /// <summary>
        /// The serial or card number is free text with no uniqueness or required rule, so several
        /// assets may share one or leave it empty.
        /// </summary>
        [XafDisplayName("Serijski broj / Broj kartice"), Size(100), Index(3)]
        public string SerialNumber {
            get => _serialNumber; set => SetPropertyValue(nameof(SerialNumber), ref _serialNumber, value);
        }

        private AssetStatus _status;
        [XafDisplayName("Status"), Index(4)]
        public AssetStatus Status {
            get => _status; set => SetPropertyValue(nameof(Status), ref _status, value);
        }

        private Employee _assignedEmployee;
        [XafDisplayName("Zadužio djelatnik"), Index(5)]
        public Employee AssignedEmployee {
            get => _assignedEmployee; set => SetPropertyValue(nameof(AssignedEmployee), ref _assignedEmployee, value);
        }

        private Vehicle _assignedVehicle;
        [XafDisplayName("Dodijeljeno vozilu"), Index(6)]
        public Vehicle AssignedVehicle {
            get => _assignedVehicle; set => SetPropertyValue(nameof(AssignedVehicle), ref _assignedVehicle, value);
        }

        /// <summary>
        /// Both dates are nullable, so an unassigned asset or one without an expiry keeps null. The
        /// display format shows the day, month and year only.
        /// </summary>
        private DateTime? _assignmentDate;
        [XafDisplayName("Datum zaduženja"), ModelDefault("DisplayFormat", "{0:dd.MM.yyyy}"), Index(7)]
        public DateTime? AssignmentDate {
            get => _assignmentDate; set => SetPropertyValue(nameof(AssignmentDate), ref _assignmentDate, value);
        }

        private DateTime? _expiryOrValidThru;
        [XafDisplayName("Vrijedi do / Istek"), ModelDefault("DisplayFormat", "{0:dd.MM.yyyy}"), Index(8)]
        public DateTime? ExpiryOrValidThru {
            get => _expiryOrValidThru; set => SetPropertyValue(nameof(ExpiryOrValidThru), ref _expiryOrValidThru, value);
        }

        private string _note;
        [XafDisplayName("Bilješka"), Size(2000), Index(9)]
        public string Note {
            get => _note; set => SetPropertyValue(nameof(Note), ref _note, value);
        }
    }
}
