/*
 * Tests document signatures. A signature is the SHA-256 of the document type's salt, a pipe and
 * the data, written as uppercase hex, and the same data signed under another document type gives
 * another signature. A vehicle handover protocol, created unsaved in an object space, is turned
 * into a payload and signed. Changing status, signing and creation times, or only the milliseconds
 * of the handover date, leaves the hash as it was, while changing the odometer reading changes it.
 */
using System.Security.Cryptography;
using System.Text;
using cydevex.Module.BusinessObjects.CarPark;
using cydevex.Module.Code.CarPark;
using cydevex.Module.Code.Helpers;
using cydevex.Module.Tests.Database;

namespace cydevex.Module.Tests;

[Collection(DatabaseCollection.Name)]
public class DocumentSignatureTests
{
    /// <summary>
    /// Builds the payload from the protocol's properties and signs it under the vehicle handover
    /// document type, as the second test needs after each change.
    /// </summary>
    static string Sign(VehicleHandoverProtocol protocol) =>
        DocumentSigner.CreateSignatureFromObject(DocumentSigner.DocumentType.VehicleHandover, SignaturePayloadBuilder.BuildPayload(protocol));

    [Fact]
    public void SignatureIsUpperCaseSha256OfSaltAndData()
    {
        using var sha = SHA256.Create();
        // Each byte of the SHA-256 hash of the UTF-8 text is written as two uppercase hex digits,
        // giving a 64-character string.
        var expected = string.Concat(sha.ComputeHash(Encoding.UTF8.GetBytes("<GENERIC_DOCUMENT_SALT>|abc")).Select(b => b.ToString("X2")));

        Assert.Equal(expected, DocumentSigner.CreateSignature(DocumentSigner.DocumentType.GenericDocument, "abc"));
        Assert.NotEqual(expected, DocumentSigner.CreateSignature(DocumentSigner.DocumentType.AbsenceRequest, "abc"));
    }

    [Fact]
    public void IgnoredPropertiesDoNotChangeTheHashButSignedOnesDo()
    {
        using var space = new PortalDatabase().NewSpace();
        var protocol = space.CreateObject<VehicleHandoverProtocol>();
        protocol.ProtocolNumber = "PP-01/2027";
        protocol.OdometerReading = 120500m;
        protocol.HandoverDate = new DateTime(2027, 3, 1, 9, 30, 15, 512);
        var hash = Sign(protocol);

        protocol.Status = HandoverStatus.Submitted;
        protocol.SignedOn = DateTime.Now;
        protocol.CreatedOn = DateTime.Now.AddDays(-3);
        // Only the milliseconds change, from 512 to 7, so the equal hash shows the sub-second part
        // of the handover date does not reach the payload.
        protocol.HandoverDate = new DateTime(2027, 3, 1, 9, 30, 15, 7);
        Assert.Equal(hash, Sign(protocol));

        protocol.OdometerReading = 120501m;
        Assert.NotEqual(hash, Sign(protocol));
    }
}
