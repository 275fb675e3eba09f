/*
 * Stores one direct message between two employees: who sent it to whom, a subject, content of
 * unlimited length, and when it was sent, read and shown as a notification. Deletion is recorded
 * per party as a timestamp instead of removing the row, so each side's state is kept in its own
 * field.
 */
using System;
using cydevex.Module.Code.Common;
using cydevex.Module.BusinessObjects.HR;
using DevExpress.ExpressApp.DC;
using DevExpress.Xpo;

namespace cydevex.Module.BusinessObjects.Discuss {

    [XafDisplayName("Privatna poruka")]
    [Persistent("Discussion_PrivateMessage")]
    public class PrivateMessage : cydevexBaseObject {

        public PrivateMessage(Session session)
            : base(session) {
        }

        #region Properties

        /// <summary>
        /// Each association name must match a collection with the same name on Employee, which
        /// gives an employee separate lists of sent and received messages.
        /// </summary>
        private Employee _Sender;
        [Association("PrivateMessage-Sender")]
        [XafDisplayName("Pošiljatelj")]
        public Employee Sender {
            get { return _Sender; }
            set { SetPropertyValue(nameof(Sender), ref _Sender, value); }
        }

        private Employee _Recipient;
        [Association("PrivateMessage-Recipient")]
        [XafDisplayName("Primatelj")]
        public Employee Recipient {
            get { return _Recipient; }
            set { SetPropertyValue(nameof(Recipient), ref _Recipient, value); }
        }

        /// <summary>
        /// No Size attribute, so XPO's default string length of 100 applies to the subject.
        /// </summary>
        private string _Subject;
        [XafDisplayName("Predmet")]
        public string Subject {
            get { return _Subject; }
            set { SetPropertyValue(nameof(Subject), ref _Subject, value); }
        }

        private string _Content;
        /// <summary>
        /// Size(-1) maps the column to unlimited-length text.
        /// </summary>
        [Size(-1)]
        [XafDisplayName("Sadržaj")]
        public string Content {
            get { return _Content; }
            set { SetPropertyValue(nameof(Content), ref _Content, value); }
        }

        /// <summary>
        /// Non-nullable, with no default set in this class, so a new message holds
        /// DateTime.MinValue until a send time is assigned.
        /// </summary>
        private DateTime _SentOn;
        [XafDisplayName("Poslano")]
        public DateTime SentOn {
            get { return _SentOn; }
            set { SetPropertyValue(nameof(SentOn), ref _SentOn, value); }
        }

        /// <summary>
        /// Stays null until a read time is written; NotificationDisplayedOn below follows the same
        /// rule.
        /// </summary>
        private DateTime? _ReadOn;
        [XafDisplayName("Pročitano")]
        public DateTime? ReadOn {
            get { return _ReadOn; }
            set { SetPropertyValue(nameof(ReadOn), ref _ReadOn, value); }
        }

        private DateTime? _NotificationDisplayedOn;
        [XafDisplayName("Obavijest prikazana")]
        public DateTime? NotificationDisplayedOn {
            get { return _NotificationDisplayedOn; }
            set { SetPropertyValue(nameof(NotificationDisplayedOn), ref _NotificationDisplayedOn, value); }
        }

        /// <summary>
        /// Datum brisanja od strane pošiljatelja. Null znači da pošiljatelj nije obrisao poruku.
        /// </summary>
        private DateTime? _DeletedBySenderOn;
        /// <summary>
        /// Setting this stamp leaves DeletedByRecipientOn untouched, so one side's deletion changes
        /// nothing in the other side's field.
        /// </summary>
        [XafDisplayName("Obrisano kod pošiljatelja")]
        public DateTime? DeletedBySenderOn {
            get { return _DeletedBySenderOn; }
            set { SetPropertyValue(nameof(DeletedBySenderOn), ref _DeletedBySenderOn, value); }
        }

        /// <summary>
        /// Datum brisanja od strane primatelja. Null znači da primatelj nije obrisao poruku.
        /// </summary>
        private DateTime? _DeletedByRecipientOn;
        [XafDisplayName("Obrisano kod primatelja")]
        public DateTime? DeletedByRecipientOn {
            get { return _DeletedByRecipientOn; }
            set { SetPropertyValue(nameof(DeletedByRecipientOn), ref _DeletedByRecipientOn, value); }
        }

        #endregion
    }

}
