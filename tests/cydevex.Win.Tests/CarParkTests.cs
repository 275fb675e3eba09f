/*
 * Exercises vehicle handover protocols end to end through the application: a logged-on session
 * creates a protocol in an object space, assigns generated JPEG files to its photo slots and, for
 * finalizing, runs the detail view's action and rereads the result from a second object space. The
 * helpers do the following: build a protocol with a fresh vehicle, wrap bytes in a FileData, draw
 * a solid-colour JPEG with SkiaSharp, splice an orientation segment into it and read back the
 * decoded dimensions.
 */
using cydevex.Module.BusinessObjects.CarPark;
using cydevex.Module.Code.CarPark;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Actions;
using DevExpress.Persistent.BaseImpl;
using SkiaSharp;

namespace cydevex.Win.Tests;

/// <summary>Handover protocols (photos, signatures, finalizing) through the program's controllers.</summary>
[Collection(nameof(ServerFixture))]
public class CarParkTests
{
    public CarParkTests(ServerFixture server) { }

    [Fact]
    public void An_uploaded_photo_is_turned_upright_by_its_exif_orientation_shrunk_to_1920_px_and_given_a_200_px_thumbnail()
    {
        var (app, _) = Portal.LogOn();
        var space = app.CreateObjectSpace(typeof(VehicleHandoverProtocol));
        var photo = NewProtocol(space).Photos[0];

        photo.File = File(space, WithOrientation(Jpeg(2400, 1600), 6) /* turned 90° clockwise */);

        // Expected sizes: stored 2400×1600 with orientation 6 is 1600×2400 upright; scaling the
        // long side from 2400 to 1920 (factor 0.8) gives 1280×1920, and a 200 px long side for the
        // thumbnail gives 1280 × 200 / 1920 ≈ 133.3, kept as 133.
        Assert.Equal((1280, 1920), Size(photo.File.Content));
        Assert.Equal((133, 200), Size(photo.Thumbnail));
        Assert.True(photo.IsUploaded);
    }

    [Fact]
    public void Finalizing_a_handover_needs_all_19_photos_and_both_signatures_then_signs_and_submits_it()
    {
        var (app, _) = Portal.LogOn();
        var space = app.CreateObjectSpace(typeof(VehicleHandoverProtocol));
        var protocol = NewProtocol(space);
        // A new protocol already carries one photo per HandoverStandardSlot value, in enum order;
        // the Take(18) and index 18 below rely on there being 19 of them.
        Assert.Equal(Enum.GetValues(typeof(HandoverStandardSlot)).Cast<HandoverStandardSlot?>(), protocol.Photos.Select(p => p.StandardSlot));
        var photo = Jpeg(40, 30);
        // Only 18 of the 19 slots get a file, so the first finalize fails on the photo count; the
        // same small JPEG later serves as both signatures.
        foreach (var slot in protocol.Photos.Take(18)) slot.File = File(space, photo);
        space.CommitChanges();
        var window = Portal.Show(app, app.CreateDetailView(space, protocol));
        var finalize = window.Action<SimpleAction>("FinalizeHandoverProtocolAction");

        // Each refusal is a UserFriendlyException whose message is matched: first the count
        // "18/19", then, with every photo present but only one signature, the signatures message.
        Assert.Contains("18/19", Assert.Throws<UserFriendlyException>(() => finalize.DoExecute()).Message);
        protocol.Photos[18].File = File(space, photo);
        protocol.ReleasingDriverSignature = photo;
        Assert.Contains("Oba potpisa", Assert.Throws<UserFriendlyException>(() => finalize.DoExecute()).Message);
        protocol.ReceivingDriverSignature = photo;
        finalize.DoExecute();

        // After a successful finalize the action is disabled; the saved state is read through a
        // separate object space so the asserts see what was committed, not the in-memory protocol.
        Assert.False(finalize.Enabled.ResultValue);
        using var stored = app.CreateObjectSpace(typeof(VehicleHandoverProtocol));
        var signed = stored.GetObject(protocol);
        Assert.Equal(HandoverStatus.Submitted, signed.Status);
        // The hash must be exactly 64 upper-case hexadecimal characters.
        Assert.Matches("^[0-9A-F]{64}$", signed.VerificationHash);
        Assert.NotNull(signed.SignedOn);
        Assert.Equal(19, signed.Photos.Count(p => p.IsUploaded));
    }

    /// <summary>
    /// Each protocol gets a new vehicle; registration and protocol number come from Portal.Unique
    /// with the prefixes shown.
    /// </summary>
    static VehicleHandoverProtocol NewProtocol(IObjectSpace space)
    {
        var vehicle = space.CreateObject<Vehicle>();
        vehicle.Registration = Portal.Unique("ZG");
        var protocol = space.CreateObject<VehicleHandoverProtocol>();
        protocol.ProtocolNumber = Portal.Unique("ZAP");
        protocol.Vehicle = vehicle;
        protocol.OdometerReading = 12500;
        return protocol;
    }

    static FileData File(IObjectSpace space, byte[] content)
    {
        var file = space.CreateObject<FileData>();
        file.FileName = "slika.jpg";
        file.Content = content;
        return file;
    }

    static byte[] Jpeg(int width, int height)
    {
        using var bitmap = new SKBitmap(width, height);
        bitmap.Erase(SKColors.SteelBlue);
        using var image = SKImage.FromBitmap(bitmap);
        using var data = image.Encode(SKEncodedImageFormat.Jpeg, 80);
        return data.ToArray();
    }

    /// <summary>The JPEG with an EXIF block (APP1 right after SOI) whose only entry is the orientation tag.</summary>
    static byte[] WithOrientation(byte[] jpeg, byte orientation)
    {
        byte[] app1 = [0xFF, 0xE1, 0x00, 0x22, (byte)'E', (byte)'x', (byte)'i', (byte)'f', 0, 0, (byte)'M', (byte)'M', 0x00, 0x2A, 0, 0, 0, 8,
            0x00, 0x01, 0x01, 0x12, 0x00, 0x03, 0, 0, 0, 1, 0x00, orientation, 0, 0, 0, 0, 0, 0];
        // The segment goes right after the first two bytes, the start-of-image marker; the rest of
        // the JPEG follows unchanged.
        return jpeg.Take(2).Concat(app1).Concat(jpeg.Skip(2)).ToArray();
    }

    /// <summary>
    /// Returns (width, height) of the decoded bitmap; SKBitmap.Decode returns null for bytes it
    /// cannot read, and the property access then fails.
    /// </summary>
    static (int, int) Size(byte[] jpeg)
    {
        using var bitmap = SKBitmap.Decode(jpeg);
        return (bitmap.Width, bitmap.Height);
    }
}
