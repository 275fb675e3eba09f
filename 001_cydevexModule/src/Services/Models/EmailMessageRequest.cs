/*
 * Describes an outgoing email: the To, Cc and Bcc lists, subject, body and attachments. All lists
 * start empty rather than null, and IsHtml defaults to true, so the body counts as HTML unless it
 * is set to false.
 */
using System.Collections.Generic;

namespace cydevex.Module.Services.Models;

public class EmailMessageRequest
{
    public List<string> ToRecipients { get; set; } = new List<string>();

    public List<string> CcRecipients { get; set; } = new List<string>();

    public List<string> BccRecipients { get; set; } = new List<string>();

    public string? Subject { get; set; }

    public string? Body { get; set; }

    public bool IsHtml { get; set; } = true;

    public List<EmailAttachment> Attachments { get; set; } = new List<EmailAttachment>();
}
