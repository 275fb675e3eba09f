/*
 * Defines a single persisted post inside a discussion thread, stored in Discussion_DiscussionPost.
 * A post has an author, unlimited-length content, an optional edit timestamp, and privacy and
 * moderation flags. The Thread reference is the many side of the thread-to-posts association, so
 * XPO keeps DiscussionThread.Posts consistent with it. The flags are only stored here, and nothing
 * in this class reacts to them.
 */
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.DC;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.BaseImpl;
using DevExpress.Persistent.Base.General;
using DevExpress.Xpo;
using System;
using cydevex.Module.BusinessObjects.Office;
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.Code.Common;
using cydevex.Module.BusinessObjects.SysEnv;
namespace cydevex.Module.BusinessObjects.Discuss {
    [DevExpress.Xpo.PersistentAttribute("Discussion_DiscussionPost")]
    [XafDisplayName("Objava")]
    public class DiscussionPost : cydevex.Module.Code.Common.cydevexBaseObject {
        private DiscussionThread _Thread;
        private Employee _StartedBy;
        private string _Content;
        /// <summary>
        /// Nullable so that a post that has never been edited can be told apart from an edited one;
        /// nothing in this class sets it when Content changes.
        /// </summary>
        private DateTime? _EditedOn;
        private bool _IsPrivate;
        private bool _IsHidden;

        public DiscussionPost(Session session)
            : base(session) {
        }

        /// <summary>
        /// Paired by name with DiscussionThread.Posts; assigning null removes the post from its
        /// former thread's collection.
        /// </summary>
        [Association("DiscussionThread-Posts"), XafDisplayName("Tema")]
        public DiscussionThread Thread {
            get {
                return _Thread;
            }
            set {
                SetPropertyValue<DiscussionThread>(nameof(Thread), ref _Thread, value);
            }
        }

        /// <summary>
        /// Links to Employee through a named association; the Employee side has to declare the same
        /// name for XPO to pair the two ends.
        /// </summary>
        [Association("DiscussionPost-CreatedBy"), XafDisplayName("Autor")]
        public Employee StartedBy {
            get {
                return _StartedBy;
            }
            set {
                SetPropertyValue<Employee>(nameof(StartedBy), ref _StartedBy, value);
            }
        }

        /// <summary>
        /// Unlimited column length, because a post body can exceed XPO's default string size.
        /// </summary>
        [Size(-1)]
        [XafDisplayName("Sadržaj")]
        public string Content {
            get {
                return _Content;
            }
            set {
                SetPropertyValue(nameof(Content), ref _Content, value);
            }
        }

        [XafDisplayName("Datum uređivanja")]
        public DateTime? EditedOn {
            get {
                return _EditedOn;
            }
            set {
                SetPropertyValue(nameof(EditedOn), ref _EditedOn, value);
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

        [XafDisplayName("Skrivena (moderacija)")]
        public bool IsHidden {
            get {
                return _IsHidden;
            }
            set {
                SetPropertyValue(nameof(IsHidden), ref _IsHidden, value);
            }
        }
    }
}
