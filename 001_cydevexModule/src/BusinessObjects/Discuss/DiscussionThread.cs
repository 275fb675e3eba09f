/*
 * Defines a persisted discussion thread, stored in Discussion_DiscussionThread, which sits between
 * a Discussion and its DiscussionPost records. It belongs to one Discussion through the
 * Discussion-Threads association and owns its posts through DiscussionThread-Posts. XPO keeps both
 * ends of each pair consistent when either side changes. The thread also carries an author, an
 * intro text, a last-activity timestamp, and locked, pinned and private flags, which this class
 * only stores and never evaluates.
 */
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.DC;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.BaseImpl;
using DevExpress.Persistent.Base.General;
using DevExpress.Xpo;
using System;
using System.ComponentModel;
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.Code.Common;
using cydevex.Module.BusinessObjects.SysEnv;
namespace cydevex.Module.BusinessObjects.Discuss {
    [DevExpress.Xpo.PersistentAttribute("Discussion_DiscussionThread")]
    [XafDisplayName("Tema rasprave")]
    public class DiscussionThread : cydevex.Module.Code.Common.cydevexBaseObject {
        /// <summary>
        /// The owning discussion; while it is null, the thread appears in no Discussion.Threads
        /// collection.
        /// </summary>
        private Discussion _Discussion;
        private string _Title;
        private string _Description;
        private Employee _StartedBy;
        /// <summary>
        /// Nullable, and not updated by this class when posts are added, so it stays null until it
        /// is assigned.
        /// </summary>
        private DateTime? _LastActivityOn;
        private bool _IsLocked;
        private bool _IsPinned;
        private bool _IsPrivate;

        public DiscussionThread(Session session)
            : base(session) {
        }

        [Association("Discussion-Threads"), XafDisplayName("Rasprava")]
        public Discussion Discussion {
            get {
                return _Discussion;
            }
            set {
                // Going through SetPropertyValue instead of assigning the field is what lets XPO
                // move the thread from the old discussion's Threads collection to the new one's.
                SetPropertyValue<Discussion>(nameof(Discussion), ref _Discussion, value);
            }
        }

        [XafDisplayName("Naslov")]
        public string Title {
            get {
                return _Title;
            }
            set {
                SetPropertyValue(nameof(Title), ref _Title, value);
            }
        }

        /// <summary>
        /// Unlimited length, unlike Title, which keeps XPO's default string size.
        /// </summary>
        [Size(-1)]
        [XafDisplayName("Uvodni tekst")]
        public string Description {
            get {
                return _Description;
            }
            set {
                SetPropertyValue(nameof(Description), ref _Description, value);
            }
        }

        [XafDisplayName("Autor")]
        [Association("DiscussionThread-CreatedBy")]
        public Employee StartedBy {
            get {
                return _StartedBy;
            }
            set {
                SetPropertyValue<Employee>(nameof(StartedBy), ref _StartedBy, value);
            }
        }

        [XafDisplayName("Zadnja aktivnost")]
        public DateTime? LastActivityOn {
            get {
                return _LastActivityOn;
            }
            set {
                SetPropertyValue(nameof(LastActivityOn), ref _LastActivityOn, value);
            }
        }

        [XafDisplayName("Zaključana")]
        public bool IsLocked {
            get {
                return _IsLocked;
            }
            set {
                SetPropertyValue(nameof(IsLocked), ref _IsLocked, value);
            }
        }

        [XafDisplayName("Prikvačena")]
        public bool IsPinned {
            get {
                return _IsPinned;
            }
            set {
                SetPropertyValue(nameof(IsPinned), ref _IsPinned, value);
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

        /// <summary>
        /// GetCollection loads the posts lazily through the association and returns the same
        /// collection on later reads, so adding or removing an item here updates that post's Thread
        /// reference.
        /// </summary>
        [Association("DiscussionThread-Posts"), XafDisplayName("Objave")]
        public XPCollection<DiscussionPost> Posts {
            get {
                return GetCollection<DiscussionPost>(nameof(Posts));
            }
        }
    }
}
