/*
 * Abstract base that adds a verification hash and a signing time on top of the audit stamps and
 * Minimax sync tracking inherited from cydevexBaseObject.
 */
using System;
using System.ComponentModel;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model;
using DevExpress.Persistent.Base;
using DevExpress.Xpo;
using cydevex.Module.BusinessObjects;
using cydevex.Module.Code.Attributes;
using cydevex.Module.Code.Converter;
using cydevex.Module.Code.Helpers;
using DevExpress.ExpressApp.Xpo;
using DevExpress.ExpressApp.Security;

namespace cydevex.Module.Code.Generic {
    [NonPersistent]
    public abstract class cydevexSecureBaseObject : cydevexBaseObject {


        private string verificationHash;
        private DateTime? signedOn;
        public cydevexSecureBaseObject(Session session) : base(session) { }

        /// <summary>
        /// Both signature fields are hidden, not editable and marked
        /// DocumentSignatureIgnoreProperty like the audit stamps. Setting either one still goes
        /// through OnChanged, which excludes only the Minimax and lock fields, so it resets a
        /// synced or exported object to NotSynced.
        /// </summary>
        [Browsable(false),
            DocumentSignatureIgnoreProperty,
            ModelDefault("AllowEdit", "False")]
        public string VerificationHash
        {
            get => verificationHash;
            set => SetPropertyValue(nameof(VerificationHash), ref verificationHash, value);
        }

        [Browsable(false),
            DocumentSignatureIgnoreProperty,
            ModelDefault("AllowEdit", "False")]
        public DateTime? SignedOn
        {
            get => signedOn;
            set => SetPropertyValue(nameof(SignedOn), ref signedOn, value);
        }
    }
}
