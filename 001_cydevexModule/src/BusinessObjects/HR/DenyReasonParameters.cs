using DevExpress.ExpressApp.Data;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model;
using System;
using System.ComponentModel;

namespace cydevex.Module.BusinessObjects.HR;


/// <summary>
/// Simple parameter holder for deny reason when denying absence requests.
/// </summary>
[DomainComponent]
public class DenyReasonParameters {
    /// <summary>
    /// Non-persistent form object for the refusal reason. A fresh Guid per instance gives XAF a
    /// key.
    /// </summary>
    public DenyReasonParameters() {
    }

    [Key]
    [Browsable(false)]
    public Guid Id { get; set; } = Guid.NewGuid();

    /// <summary>
    /// RowCount 4 shows the reason in a multi-line editor.
    /// </summary>
    [ModelDefault("RowCount", "4")]
    [XafDisplayName("Razlog odbijanja")]
    public string Komentar { get; set; }
}
