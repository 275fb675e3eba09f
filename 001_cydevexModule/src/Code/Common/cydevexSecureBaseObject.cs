/*
 * Abstract base for records that store a verification hash and a signing time on top of the audit
 * and Minimax fields. Both properties are marked DocumentSignatureIgnoreProperty, so the signature
 * payload built from the object leaves out the hash and its timestamp. Without that, writing the
 * hash would change the very input it was computed from.
 */
using System;
using System.ComponentModel;
using DevExpress.ExpressApp.Model;
using DevExpress.Xpo;
using cydevex.Module.Code.Attributes;

namespace cydevex.Module.Code.Common
{
    /// <summary>
    /// Baza za dokumente koji zahtijevaju kriptografsku provjeru autentičnosti.
    /// </summary>
    [global::DevExpress.Xpo.NonPersistent]
    public abstract class cydevexSecureBaseObject : cydevexBaseObject
    {
        public cydevexSecureBaseObject(Session session) : base(session)
        {
        }

        [Browsable(false)]
        [ModelDefault("AllowEdit", "False")]
        [DocumentSignatureIgnoreProperty]
        public string VerificationHash
        {
            get { return verificationHash; }
            set { SetPropertyValue(nameof(VerificationHash), ref verificationHash, value); }
        }
        private string verificationHash;

        [Browsable(false)]
        [ModelDefault("AllowEdit", "False")]
        [DocumentSignatureIgnoreProperty]
        public DateTime? SignedOn
        {
            get { return signedOn; }
            set { SetPropertyValue(nameof(SignedOn), ref signedOn, value); }
        }
        private DateTime? signedOn;
    }
}
