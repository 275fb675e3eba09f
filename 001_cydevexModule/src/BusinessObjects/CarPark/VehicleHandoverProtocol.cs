/*
 * Stores a vehicle handover record: who handed which vehicle to whom and when, the odometer
 * reading, a checklist of fuel, tires, documents and equipment, photos, two drawn signatures and a
 * generated PDF. A new instance starts as a Draft checkout with every checklist item set to
 * positive and one empty standard-inspection photo for each HandoverStandardSlot value.
 * Class-level appearance rules colour list rows by Status, disable every detail-view item once
 * Status is no longer Draft, and hide the second-tire fields based on MountedTires and
 * HasSecondTireSet. Each property is tagged DocumentSignatureProperty or
 * DocumentSignatureIgnoreProperty; status, hash, signing time, photos, PDF and the hidden
 * assignment links are ignored.
 */
#nullable disable warnings
namespace cydevex.Module.BusinessObjects.CarPark;

using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.Code.Attributes;
using cydevex.Module.Code.CarPark;
using cydevex.Module.Code.Common;
using DevExpress.ExpressApp.ConditionalAppearance;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Editors;
using DevExpress.ExpressApp.Model;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.BaseImpl;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using System;
using global::System.ComponentModel;

/// <summary>
/// Generički Zapisnik o primopredaji vozila s normiranom checklistom i fotodokumentacijom.
/// </summary>
[DefaultClassOptions]
[NavigationItem("Vozni park")]
[XafDisplayName("Zapisnik o primopredaji")]
[ImageName("BO_Transition")]
[DefaultProperty(nameof(ProtocolNumber))]
[DocumentSignatureProperty]
[Persistent("CarPark_VehicleHandoverProtocol")]
[Appearance("Status_Draft_Color", Criteria = "Status = 'Draft'", TargetItems = "*", Context = "ListView", FontColor = "#757575")]
[Appearance("Status_Submitted_Color", Criteria = "Status = 'Submitted'", TargetItems = "*", Context = "ListView", FontColor = "#E65100", FontStyle = DevExpress.Drawing.DXFontStyle.Bold)]
[Appearance("Status_Completed_Color", Criteria = "Status = 'Completed'", TargetItems = "*", Context = "ListView", FontColor = "#2E7D32", FontStyle = DevExpress.Drawing.DXFontStyle.Bold)]
[Appearance("Status_Error_Color", Criteria = "Status = 'Error'", TargetItems = "*", Context = "ListView", FontColor = "#C62828", FontStyle = DevExpress.Drawing.DXFontStyle.Bold)]
[Appearance(
	"LockProtocolWhenFinalized",
	TargetItems = "*",
	Criteria = "Status != 'Draft'",
	Enabled = false,
	Context = "DetailView")]
// Sakrij komplet Drugi set guma ako su montirane cjelogodišnje gume ili ih nema
[Appearance(
	"HideSecondTireGroupForAllYear",
	Criteria = "MountedTires = 'AllYear' Or MountedTires = 'None'",
	TargetItems = "HasSecondTireSet, SecondTiresLocation, TireStorageAddress",
	Visibility = ViewItemVisibility.Hide,
	Context = "DetailView")]
// Sakrij samo lokaciju i adresu ako uopće nema drugi set guma
[Appearance(
	"HideSecondTireLocationWhenNoSecondSet",
	Criteria = "HasSecondTireSet = False",
	TargetItems = "SecondTiresLocation, TireStorageAddress",
	Visibility = ViewItemVisibility.Hide,
	Context = "DetailView")]
public class VehicleHandoverProtocol : cydevexBaseObject
{
	// XPO calls this constructor when it loads stored rows as well as when it creates new ones, so
	// no defaults belong here.
	public VehicleHandoverProtocol(Session session) : base(session) { }

	// XPO calls this only for newly created objects, never on load, so the defaults below cannot
	// overwrite stored values.
	public override void AfterConstruction()
	{
		base.AfterConstruction();
		// Local time; the edit mask only shows minutes, so the seconds set here are kept but not
		// displayed.
		HandoverDate = DateTime.Now;
		Status = HandoverStatus.Draft;
		ProtocolType = VehicleHandoverType.CheckOut;
		// Početne vrijednosti checkliste
		FuelLevel = FuelLevel.Full;
		AdBlue = AdBlueLevel.NotApplicable;
		MountedTires = TireType.Summer;
		// Dokumentacija pri ispravnom vozilu
		HasKeys = true;
		HasRegistrationCard = true;
		HasInsurancePolicy = true;
		HasFuelCard = true;
		// Sigurnosne zalihe
		HasFirstAidKit = true;
		HasSpareTireKit = true;
		// Estetika
		IsClean = true;

		// Inicijalno generiranje fiksnih, praznih lamela za obavezne segmente pregleda
		foreach (HandoverStandardSlot slot in Enum.GetValues<HandoverStandardSlot>())
		{
			VehicleHandoverPhoto photo = new(Session)
			{
				Protocol = this,
				Category = HandoverPhotoCategory.StandardInspection,
				StandardSlot = slot
			};
			Photos.Add(photo);
		}
	}

	// ImmediatePostData re-evaluates the colour and lock rules as soon as the value changes. The
	// lock rule targets "*", so once Status leaves Draft the Status editor itself is disabled in
	// the detail view.
	[XafDisplayName("Status")]
	[DocumentSignatureIgnoreProperty]
	[ImmediatePostData]
	[Index(0)]
	public HandoverStatus Status
	{
		get => _status;
		set => SetPropertyValue(nameof(Status), ref _status, value);
	}

	// Read-only in the UI and limited to 128 characters in storage. Nothing in this class sets it.
	[XafDisplayName("Digitalni kontrolni hash")]
	[Size(128)]
	[ModelDefault("AllowEdit", "False")]
	[DocumentSignatureIgnoreProperty]
	[Index(1)]
	public string VerificationHash
	{
		get => _verificationHash;
		set => SetPropertyValue(nameof(VerificationHash), ref _verificationHash, value);
	}

	[XafDisplayName("Datum i vrijeme potpisivanja")]
	[ModelDefault("AllowEdit", "False")]
	[DocumentSignatureIgnoreProperty]
	[Index(2)]
	public DateTime? SignedOn
	{
		get => _signedOn;
		set => SetPropertyValue(nameof(SignedOn), ref _signedOn, value);
	}

	// Null after construction, so the required-field rule blocks the first save until a number is
	// entered.
	[XafDisplayName("Broj zapisnika / reversa")]
	[Size(50)]
	[RuleRequiredField(DefaultContexts.Save)]
	[DocumentSignatureProperty]
	[Index(3)]
	public string ProtocolNumber
	{
		get => _protocolNumber;
		set => SetPropertyValue(nameof(ProtocolNumber), ref _protocolNumber, value);
	}

	[XafDisplayName("Vrsta primopredaje")]
	[DocumentSignatureProperty]
	[ImmediatePostData]
	[Index(4)]
	public VehicleHandoverType ProtocolType
	{
		get => _protocolType;
		set => SetPropertyValue(nameof(ProtocolType), ref _protocolType, value);
	}

	// Setting this through the named association also updates the vehicle's side of the
	// "Vehicle-HandoverProtocols" relation.
	[XafDisplayName("Vozilo")]
	[RuleRequiredField(DefaultContexts.Save)]
	[Association("Vehicle-HandoverProtocols")]
	[DocumentSignatureProperty]
	[ImmediatePostData]
	[Index(5)]
	public Vehicle Vehicle
	{
		get => _vehicle;
		set => SetPropertyValue(nameof(Vehicle), ref _vehicle, value);
	}

	// The rule treats DateTime.MinValue as empty. AfterConstruction sets the current time, so the
	// rule only fails if the value is cleared.
	[XafDisplayName("Datum i vrijeme primopredaje")]
	[RuleRequiredField(DefaultContexts.Save)]
	[DocumentSignatureProperty]
	[ModelDefault("DisplayFormat", "{0:dd.MM.yyyy HH:mm}")]
	[ModelDefault("EditMask", "dd.MM.yyyy HH:mm")]
	[Index(6)]
	public DateTime HandoverDate
	{
		get => _handoverDate;
		set => SetPropertyValue(nameof(HandoverDate), ref _handoverDate, value);
	}

	[XafDisplayName("Predao (Prijašnji vozač)")]
	[DocumentSignatureProperty]
	[Index(7)]
	public Employee FromDriver
	{
		get => _fromDriver;
		set => SetPropertyValue(nameof(FromDriver), ref _fromDriver, value);
	}

	[XafDisplayName("Preuzeo (Novi vozač)")]
	[DocumentSignatureProperty]
	[Index(8)]
	public Employee ToDriver
	{
		get => _toDriver;
		set => SetPropertyValue(nameof(ToDriver), ref _toDriver, value);
	}

	// A new protocol starts at 0, and GreaterThan 0 rejects that at save. For example, 0 fails
	// while 0.01 passes and is shown as "0.01 km".
	[XafDisplayName("Stanje kilometara")]
	[ModelDefault("DisplayFormat", "{0:N2} km")]
	[RuleValueComparison(DefaultContexts.Save, ValueComparisonType.GreaterThan, 0)]
	[DocumentSignatureProperty]
	[Index(9)]
	public decimal OdometerReading
	{
		get => _odometerReading;
		set => SetPropertyValue(nameof(OdometerReading), ref _odometerReading, value);
	}

	[XafDisplayName("Razina goriva")]
	[DocumentSignatureProperty]
	[Index(10)]
	public FuelLevel FuelLevel
	{
		get => _fuelLevel;
		set => SetPropertyValue(nameof(FuelLevel), ref _fuelLevel, value);
	}

	[XafDisplayName("AdBlue stanje")]
	[DocumentSignatureProperty]
	[Index(11)]
	public AdBlueLevel AdBlue
	{
		get => _adBlue;
		set => SetPropertyValue(nameof(AdBlue), ref _adBlue, value);
	}

	// Drives the hide rule: AllYear or None hides HasSecondTireSet, SecondTiresLocation and
	// TireStorageAddress. The default Summer keeps the checkbox visible. ImmediatePostData applies
	// the change without saving.
	[XafDisplayName("Montirane gume na vozilu")]
	[DocumentSignatureProperty]
	[ImmediatePostData]
	[Index(12)]
	public TireType MountedTires
	{
		get => _mountedTires;
		set => SetPropertyValue(nameof(MountedTires), ref _mountedTires, value);
	}

	// When false, only the location and address are hidden. With Summer and false, just this
	// checkbox shows; with Summer and true, all three fields show. Hiding a field does not clear
	// its stored value.
	[XafDisplayName("Posjeduje drugi set guma")]
	[DocumentSignatureProperty]
	[ImmediatePostData]
	[Index(13)]
	public bool HasSecondTireSet
	{
		get => _hasSecondTireSet;
		set => SetPropertyValue(nameof(HasSecondTireSet), ref _hasSecondTireSet, value);
	}

	[XafDisplayName("Lokacija drugog seta guma")]
	[DocumentSignatureProperty]
	[Index(14)]
	public SecondTireLocation SecondTiresLocation
	{
		get => _secondTiresLocation;
		set => SetPropertyValue(nameof(SecondTiresLocation), ref _secondTiresLocation, value);
	}

	[XafDisplayName("Naziv/Adresa vulkanizera ili skladišta")]
	[Size(200)]
	[DocumentSignatureProperty]
	[Index(15)]
	public string TireStorageAddress
	{
		get => _tireStorageAddress;
		set => SetPropertyValue(nameof(TireStorageAddress), ref _tireStorageAddress, value);
	}

	// Starts true from AfterConstruction, so the user unticks whatever is missing instead of
	// ticking what is present.
	[XafDisplayName("Ključevi (Glavni + Rezervni)")]
	[DocumentSignatureProperty]
	[Index(20)]
	public bool HasKeys
	{
		get => _hasKeys;
		set => SetPropertyValue(nameof(HasKeys), ref _hasKeys, value);
	}

	[XafDisplayName("Prometna dozvola")]
	[DocumentSignatureProperty]
	[Index(21)]
	public bool HasRegistrationCard
	{
		get => _hasRegistrationCard;
		set => SetPropertyValue(nameof(HasRegistrationCard), ref _hasRegistrationCard, value);
	}

	[XafDisplayName("Polica osiguranja / Europsko izvješće")]
	[DocumentSignatureProperty]
	[Index(22)]
	public bool HasInsurancePolicy
	{
		get => _hasInsurancePolicy;
		set => SetPropertyValue(nameof(HasInsurancePolicy), ref _hasInsurancePolicy, value);
	}

	[XafDisplayName("Flotna kartica (INA / DKV)")]
	[DocumentSignatureProperty]
	[Index(23)]
	public bool HasFuelCard
	{
		get => _hasFuelCard;
		set => SetPropertyValue(nameof(HasFuelCard), ref _hasFuelCard, value);
	}

	[XafDisplayName("Prva pomoć + Trokut + Prsluk")]
	[DocumentSignatureProperty]
	[Index(24)]
	public bool HasFirstAidKit
	{
		get => _hasFirstAidKit;
		set => SetPropertyValue(nameof(HasFirstAidKit), ref _hasFirstAidKit, value);
	}

	[XafDisplayName("Rezervni kotač / Set za krpanje + Dizalica")]
	[DocumentSignatureProperty]
	[Index(25)]
	public bool HasSpareTireKit
	{
		get => _hasSpareTireKit;
		set => SetPropertyValue(nameof(HasSpareTireKit), ref _hasSpareTireKit, value);
	}

	[XafDisplayName("Vozilo je čisto")]
	[DocumentSignatureProperty]
	[Index(26)]
	public bool IsClean
	{
		get => _isClean;
		set => SetPropertyValue(nameof(IsClean), ref _isClean, value);
	}

	// No default is set, so this stays null until someone enters a date.
	[XafDisplayName("Pregledani rok prve pomoći")]
	[ModelDefault("DisplayFormat", "{0:dd.MM.yyyy}")]
	[DocumentSignatureProperty]
	[Index(27)]
	public DateTime? FirstAidKitExpiryDate
	{
		get => _firstAidKitExpiryDate;
		set => SetPropertyValue(nameof(FirstAidKitExpiryDate), ref _firstAidKitExpiryDate, value);
	}

	[XafDisplayName("Zatečena oštećenja i napomene")]
	[DocumentSignatureProperty]
	[Size(2000)]
	[Index(28)]
	public string DamageAndRemarks
	{
		get => _damageAndRemarks;
		set => SetPropertyValue(nameof(DamageAndRemarks), ref _damageAndRemarks, value);
	}

	// Aggregated, so the photos, including the standard-inspection placeholders, are deleted with
	// the protocol and edited inside its object space.
	[XafDisplayName("Fotodokumentacija")]
	[Association("Protocol-Photos")]
	[Aggregated]
	[DocumentSignatureIgnoreProperty]
	public XPCollection<VehicleHandoverPhoto> Photos => GetCollection<VehicleHandoverPhoto>(nameof(Photos));

	// Delayed(true) keeps the image bytes out of the main row load; they are fetched on the first
	// getter call, and the setter must go through SetDelayedPropertyValue for the change to be
	// tracked.
	[XafDisplayName("Potpis predavatelja")]
	[ImageEditor(DetailViewImageEditorFixedWidth = 300, DetailViewImageEditorFixedHeight = 120)]
	[DocumentSignatureProperty]
	[Delayed(true)]
	[Index(30)]
	public byte[] ReleasingDriverSignature
	{
		get => GetDelayedPropertyValue<byte[]>(nameof(ReleasingDriverSignature));
		set => SetDelayedPropertyValue(nameof(ReleasingDriverSignature), value);
	}

	// Loaded lazily in the same way as the releasing driver's signature and shown in the same
	// fixed 300×120 editor.
	[XafDisplayName("Potpis preuzimatelja")]
	[ImageEditor(DetailViewImageEditorFixedWidth = 300, DetailViewImageEditorFixedHeight = 120)]
	[DocumentSignatureProperty]
	[Delayed(true)]
	[Index(31)]
	public byte[] ReceivingDriverSignature
	{
		get => GetDelayedPropertyValue<byte[]>(nameof(ReceivingDriverSignature));
		set => SetDelayedPropertyValue(nameof(ReceivingDriverSignature), value);
	}

	// Aggregated, so the file record is deleted with the protocol. ExpandObjectMembers.Never shows
	// it as one file editor instead of listing its members.
	[XafDisplayName("Sistemski generiran i potpisan PDF")]
	[ExpandObjectMembers(ExpandObjectMembers.Never)]
	[Aggregated]
	[DocumentSignatureIgnoreProperty]
	[Index(32)]
	public FileData SignedProtocolFile
	{
		get => _signedProtocolFile;
		set => SetPropertyValue(nameof(SignedProtocolFile), ref _signedProtocolFile, value);
	}

	// Hidden from views and ignored for the signature; no code in this class assigns it.
	[Browsable(false)]
	[DocumentSignatureIgnoreProperty]
	public VehicleDriverAssignment RelatedAssignment
	{
		get => _relatedAssignment;
		set => SetPropertyValue(nameof(RelatedAssignment), ref _relatedAssignment, value);
	}

	[Browsable(false)]
	[DocumentSignatureIgnoreProperty]
	public VehicleDriverAssignment SecondaryAssignment
	{
		get => _secondaryAssignment;
		set => SetPropertyValue(nameof(SecondaryAssignment), ref _secondaryAssignment, value);
	}

	// Backing fields are written only through SetPropertyValue, so XPO records each change and
	// raises its notifications. Assigning a field directly would skip both.
	private HandoverStatus _status;
	private string _verificationHash;
	private DateTime? _signedOn;
	private string _protocolNumber;
	private VehicleHandoverType _protocolType;
	private Vehicle _vehicle;
	private DateTime _handoverDate;
	private Employee _fromDriver;
	private Employee _toDriver;
	private decimal _odometerReading;
	private FuelLevel _fuelLevel;
	private AdBlueLevel _adBlue;
	private TireType _mountedTires;
	private bool _hasSecondTireSet;
	private SecondTireLocation _secondTiresLocation;
	private string _tireStorageAddress;
	private bool _hasKeys;
	private bool _hasRegistrationCard;
	private bool _hasInsurancePolicy;
	private bool _hasFuelCard;
	private bool _hasFirstAidKit;
	private bool _hasSpareTireKit;
	private bool _isClean;
	private DateTime? _firstAidKitExpiryDate;
	private string _damageAndRemarks;
	private FileData _signedProtocolFile;
	private VehicleDriverAssignment _relatedAssignment;
	private VehicleDriverAssignment _secondaryAssignment;
}
