/*
 * Defines the persisted top-level discussion record, stored in the Discussion_Discussion table. It
 * holds a title, a long description, privacy and active flags, and the collection of its threads.
 * Every setter goes through XPO's SetPropertyValue, so each change raises a notification and marks
 * the object modified for the owning Session's commit.
 */
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.DC;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.BaseImpl;
using DevExpress.Persistent.Base.General;
using DevExpress.Xpo;
using System.ComponentModel;
namespace cydevex.Module.BusinessObjects.Discuss {
    [DevExpress.Xpo.PersistentAttribute("Discussion_Discussion")]
    [XafDisplayName("Rasprava")]
    public class Discussion : cydevex.Module.Code.Common.cydevexBaseObject {
        private string _Title;
        private string _Description;
        private bool _IsPrivate;
        /// <summary>
        /// Starts true, so a newly constructed discussion is active; for an object loaded from the
        /// database, XPO overwrites this with the stored value.
        /// </summary>
        private bool _IsActive = true;

        public Discussion(Session session)
            : base(session) {
        }

        [XafDisplayName("Naziv")]
        public string Title {
            get {
                return _Title;
            }
            set {
                SetPropertyValue(nameof(Title), ref _Title, value);
            }
        }

        /// <summary>
        /// Size(-1) lifts XPO's default string length limit, so the description maps to an
        /// unlimited-length text column.
        /// </summary>
        [Size(-1)]
        [XafDisplayName("Opis")]
        public string Description {
            get {
                return _Description;
            }
            set {
                SetPropertyValue(nameof(Description), ref _Description, value);
            }
        }

        [XafDisplayName("Samo za registrirane korisnike")]
        public bool IsPrivate {
            get {
                return _IsPrivate;
            }
            set {
                SetPropertyValue(nameof(IsPrivate), ref _IsPrivate, value);
            }
        }

        [XafDisplayName("Aktivna")]
        public bool IsActive {
            get {
                return _IsActive;
            }
            set {
                SetPropertyValue(nameof(IsActive), ref _IsActive, value);
            }
        }

        /// <summary>
        /// The association name must match the one on DiscussionThread.Discussion; XPO then keeps
        /// both ends in step, so setting a thread's Discussion adds the thread here.
        /// </summary>
        [Association("Discussion-Threads"), XafDisplayName("Teme")]
        public XPCollection<DiscussionThread> Threads {
            get {
                return GetCollection<DiscussionThread>(nameof(Threads));
            }
        }
    }
}
