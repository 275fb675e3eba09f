/*
 * Holds one email attachment's file name, raw bytes and MIME type, which defaults to
 * application/octet-stream.
 */
namespace cydevex.Module.Services.Models;

public class EmailAttachment
{
    public string FileName { get; set; }

    public string ContentType { get; set; } = "application/octet-stream";

    public byte[] FileBytes { get; set; }
}
