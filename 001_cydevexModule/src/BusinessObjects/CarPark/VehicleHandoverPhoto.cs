/*
 * Stores one photo belonging to a vehicle handover protocol, either a standard inspection shot
 * bound to a capture slot or damage evidence with a text description. Assigning a non-empty File
 * outside XPO loading or saving stamps the upload time. It also passes the bytes through
 * ImageProcessingHelper and, when that succeeds, swaps in the processed image and keeps the
 * returned thumbnail. List and detail views read the computed PhotoPreview, IsUploaded,
 * DisplayTitle and ExampleTemplateImage. ExampleTemplateImage resolves the slot to an embedded PNG
 * in this assembly and yields null whenever no such resource is found.
 */
using DevExpress.ExpressApp.ConditionalAppearance;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Editors;
using DevExpress.ExpressApp.Model;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.BaseImpl;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using cydevex.Module.Code.Common;
using System.ComponentModel;

namespace cydevex.Module.BusinessObjects.CarPark;

/// <summary>
/// The appearance criteria compare Category to enum member names written as strings, so renaming
/// HandoverPhotoCategory members silently stops these highlight and hide rules from matching.
/// </summary>
[DefaultClassOptions]
[ImageName("BO_Picture")]
[DefaultProperty(nameof(DisplayTitle))]
[Persistent("CarPark_VehicleHandoverPhoto")]
[Appearance("MissingStandardPhotoHighlight",
    Criteria = "Category = 'StandardInspection' And File Is Null",
    TargetItems = "*",
    BackColor = "#FFEBEE",
    FontColor = "#C62828",
    FontStyle = DevExpress.Drawing.DXFontStyle.Bold,
    Context = "ListView")]
[Appearance("UploadedPhotoHighlight",
    Criteria = "File Is Not Null",
    TargetItems = "IsUploaded",
    FontColor = "#2E7D32",
    Context = "ListView")]
[Appearance("HideDamageFieldsForStandard",
    Criteria = "Category = 'StandardInspection'",
    TargetItems = "DamageDescription",
    Visibility = ViewItemVisibility.Hide)]
[Appearance("HideStandardSlotForDamage",
    Criteria = "Category = 'DamageEvidence'",
    TargetItems = "StandardSlot",
    Visibility = ViewItemVisibility.Hide)]
public class VehicleHandoverPhoto : cydevexBaseObject
{
    private VehicleHandoverProtocol _protocol;
    private cydevex.Module.Code.CarPark.HandoverPhotoCategory _category;
    /// <summary>
    /// Nullable because damage photos carry no slot; ExampleTemplateImage returns null while this
    /// is unset.
    /// </summary>
    private cydevex.Module.Code.CarPark.HandoverStandardSlot? _standardSlot;
    private FileData _file;
    /// <summary>
    /// Holds the thumbnail produced on upload, persisted beside the file and hidden from the UI;
    /// PhotoPreview reads it first.
    /// </summary>
    private byte[] _thumbnail;
    private string _damageDescription;
    private DateTime? _uploadDate;

    public VehicleHandoverPhoto(Session session) : base(session) { }

    /// <summary>
    /// Required on save, and the association name must match the one on the protocol's side for XPO
    /// to pair the two ends.
    /// </summary>
    [XafDisplayName("Zapisnik")]
    [Association("Protocol-Photos")]
    [RuleRequiredField(DefaultContexts.Save)]
    [DevExpress.Persistent.Base.Index(0)]
    public VehicleHandoverProtocol Protocol
    {
        get => _protocol;
        set => SetPropertyValue(nameof(Protocol), ref _protocol, value);
    }

    /// <summary>
    /// ImmediatePostData makes a category change post back at once, so the hide rules for
    /// DamageDescription and StandardSlot are re-evaluated while editing.
    /// </summary>
    [XafDisplayName("Kategorija")]
    [ImmediatePostData]
    [DevExpress.Persistent.Base.Index(1)]
    public cydevex.Module.Code.CarPark.HandoverPhotoCategory Category
    {
        get => _category;
        set => SetPropertyValue(nameof(Category), ref _category, value);
    }

    [XafDisplayName("Pozicija snimanja")]
    [ImmediatePostData]
    [DevExpress.Persistent.Base.Index(2)]
    public cydevex.Module.Code.CarPark.HandoverStandardSlot? StandardSlot
    {
        get => _standardSlot;
        set => SetPropertyValue(nameof(StandardSlot), ref _standardSlot, value);
    }

    /// <summary>
    /// Aggregated makes the FileData owned by this photo rather than shared with other objects.
    /// </summary>
    [XafDisplayName("Fotografija")]
    [Aggregated]
    [ExpandObjectMembers(ExpandObjectMembers.Never)]
    [ImmediatePostData]
    [DevExpress.Persistent.Base.Index(3)]
    public FileData File
    {
        get => _file;
        set
        {
            SetPropertyValue(nameof(File), ref _file, value);
            // XPO runs this setter while materialising from the database and during save; without
            // the guard every load would reset UploadDate and reprocess the image.
            if (!IsLoading && !IsSaving)
            {
                // A null or zero-length file skips all processing, leaving UploadDate and
                // Thumbnail as they were.
                if (value?.Content != null && value.Content.Length > 0)
                {
                    UploadDate = DateTime.Now;

                    // The two numbers are handed to the helper unchanged; the tuple returns
                    // processed bytes and a thumbnail.
                    var (optimized, thumb) = ImageProcessingHelper.ProcessUploadedPhoto(value.Content, 1920, 200);
                    // When the helper returns null for the processed image, the uploaded bytes
                    // stay as they are and no thumbnail is stored.
                    if (optimized != null)
                    {
                        // Runs after SetPropertyValue, so the FileData already held in _file is
                        // the one that receives the processed bytes.
                        value.Content = optimized;
                        Thumbnail = thumb;
                    }
                }
            }
        }
    }

    [Browsable(false)]
    [Persistent]
    public byte[] Thumbnail
    {
        get => _thumbnail;
        set => SetPropertyValue(nameof(Thumbnail), ref _thumbnail, value);
    }

    [XafDisplayName("Pretpregled")]
    [ImageEditor(
        DetailViewImageEditorMode = ImageEditorMode.PictureEdit,
        DetailViewImageEditorFixedWidth = 200,
        DetailViewImageEditorFixedHeight = 200,
        ListViewImageEditorMode = ImageEditorMode.PictureEdit,
        ListViewImageEditorCustomHeight = 40)]
    [DevExpress.Persistent.Base.Index(7)]
    public byte[] PhotoPreview
    {
        // Computed on every read with no setter; falls back to the full file content when no
        // thumbnail exists, and is null when neither is present.
        get => Thumbnail ?? File?.Content;
    }

    [XafDisplayName("Opis oštećenja")]
    [Size(500)]
    [DevExpress.Persistent.Base.Index(4)]
    public string DamageDescription
    {
        get => _damageDescription;
        set => SetPropertyValue(nameof(DamageDescription), ref _damageDescription, value);
    }

    [XafDisplayName("Datum učitavanja")]
    [ModelDefault("DisplayFormat", "{0:dd.MM.yyyy HH:mm}")]
    [DevExpress.Persistent.Base.Index(5)]
    public DateTime? UploadDate
    {
        get => _uploadDate;
        set => SetPropertyValue(nameof(UploadDate), ref _uploadDate, value);
    }

    [XafDisplayName("Učitano")]
    [DevExpress.Persistent.Base.Index(6)]
    public bool IsUploaded
    {
        // A FileData with empty content counts as not uploaded; this value feeds DisplayTitle and
        // the green list highlight.
        get => File != null && File.Content != null && File.Content.Length > 0;
    }

    [XafDisplayName("Primjer kako slikati")]
    [ImageEditor(
        DetailViewImageEditorMode = ImageEditorMode.PictureEdit,
        DetailViewImageEditorFixedWidth = 200,
        DetailViewImageEditorFixedHeight = 200,
        ListViewImageEditorMode = ImageEditorMode.PictureEdit,
        ListViewImageEditorCustomHeight = 40)]
    [DevExpress.Persistent.Base.Index(8)]
    public byte[] ExampleTemplateImage
    {
        get
        {
            // Only standard inspection photos with a chosen slot get an example; damage evidence
            // always yields null.
            if (Category != cydevex.Module.Code.CarPark.HandoverPhotoCategory.StandardInspection || StandardSlot == null)
                return null;

            string resourceName = GetResourceNameForSlot(StandardSlot.Value);
            if (string.IsNullOrEmpty(resourceName)) return null;

            return LoadEmbeddedResource(resourceName);
        }
    }

    [Browsable(false)]
    public string DisplayTitle => Category == cydevex.Module.Code.CarPark.HandoverPhotoCategory.StandardInspection 
        ? $"{StandardSlot} ({(IsUploaded ? "Učitano" : "Nedostaje")})" 
        : $"Oštećenje: {DamageDescription}";

    /// <summary>
    /// Slots without an entry fall to the default arm and return null, which ExampleTemplateImage
    /// turns into no image.
    /// </summary>
    private static string GetResourceNameForSlot(cydevex.Module.Code.CarPark.HandoverStandardSlot slot)
    {
        return slot switch
        {
            cydevex.Module.Code.CarPark.HandoverStandardSlot.ExteriorFront => "CarPark_ExteriorFrontExample.png",
            cydevex.Module.Code.CarPark.HandoverStandardSlot.ExteriorFrontLeft => "CarPark_ExteriorFrontLeft.png",
            cydevex.Module.Code.CarPark.HandoverStandardSlot.ExteriorFrontRight => "CarPark_ExteriorFrontRight.png",
            cydevex.Module.Code.CarPark.HandoverStandardSlot.ExteriorLeftSide => "CarPark_ExteriorLeftSide.png",
            cydevex.Module.Code.CarPark.HandoverStandardSlot.ExteriorRightSide => "CarPark_ExteriorRightSide.png",
            cydevex.Module.Code.CarPark.HandoverStandardSlot.ExteriorBack => "CarPark_ExteriorBack.png",
            cydevex.Module.Code.CarPark.HandoverStandardSlot.ExteriorBackLeft => "CarPark_ExteriorBackLeft.png",
            cydevex.Module.Code.CarPark.HandoverStandardSlot.ExteriorBackRight => "CarPark_ExteriorBackRight.png",
            cydevex.Module.Code.CarPark.HandoverStandardSlot.RimFrontLeft => "CarPark_LeftFrontRim.png",
            cydevex.Module.Code.CarPark.HandoverStandardSlot.RimFrontRight => "CarPark_RightFrontRim.png",
            cydevex.Module.Code.CarPark.HandoverStandardSlot.RimRearLeft => "CarPark_LeftRearRim.png",
            cydevex.Module.Code.CarPark.HandoverStandardSlot.RimRearRight => "CarPark_RightRearRim.png",
            cydevex.Module.Code.CarPark.HandoverStandardSlot.InteriorCockpitKm => "CarPark_InterirorCockpitWithKM.png",
            cydevex.Module.Code.CarPark.HandoverStandardSlot.InteriorFront => "CarPark_InteriorFront.png",
            cydevex.Module.Code.CarPark.HandoverStandardSlot.InteriorBack => "CarPark_InteriorBack.png",
            cydevex.Module.Code.CarPark.HandoverStandardSlot.InteriorFromBackSeat => "CarPark_InteriorFrontFomBackSeat.png",
            cydevex.Module.Code.CarPark.HandoverStandardSlot.InteriorTrunk => "CarPark_InterirorTrunk.png",
            cydevex.Module.Code.CarPark.HandoverStandardSlot.KeysPicture => "CarPark_KeysPicture.png",
            cydevex.Module.Code.CarPark.HandoverStandardSlot.FuelCardsPicture => "CarPark_FuelCardsPicture.png",
            _ => null
        };
    }

    private static byte[] LoadEmbeddedResource(string fileName)
    {
        try
        {
            var assembly = global::System.Reflection.Assembly.GetExecutingAssembly();
            // The file name must match the embedded resource name exactly, spelling included, or
            // the lookup finds nothing.
            string resourceName = $"cydevex.Module.Images.CarPark.{fileName}";
            using (var stream = assembly.GetManifestResourceStream(resourceName))
            {
                // A resource missing from the assembly yields null instead of an exception.
                if (stream == null) return null;
                using (var ms = new global::System.IO.MemoryStream())
                {
                    stream.CopyTo(ms);
                    return ms.ToArray();
                }
            }
        }
        catch
        {
            // Any failure while reading the resource is swallowed and returns null, so the
            // ExampleTemplateImage getter does not throw into the view.
            return null;
        }
    }
}
