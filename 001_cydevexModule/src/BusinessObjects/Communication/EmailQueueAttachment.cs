/*
 * Stores one file attached to a queued email, in the Communication_EmailQueueAttachment table,
 * linked to its message through the Email-Attachments association.
 */
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Actions;
using DevExpress.ExpressApp.Editors;
using DevExpress.Persistent.Base;
using DevExpress.Xpo;
using cydevex.Module.Code.Common;

namespace cydevex.Module.BusinessObjects.Communication
{
    [Persistent("Communication_EmailQueueAttachment")]
    public class EmailQueueAttachment : cydevexBaseObject
    {
        private EmailQueueItem _emailMessage;
        private string _fileName;
        private string _contentType;

        public EmailQueueAttachment(Session session) : base(session) { }

        /// <summary>
        /// Owning end of the association whose collection side on EmailQueueItem is aggregated, so
        /// attachments are deleted along with their message.
        /// </summary>
        [Association("Email-Attachments")]
        public EmailQueueItem EmailMessage
        {
            get { return _emailMessage; }
            set { SetPropertyValue(nameof(EmailMessage), ref _emailMessage, value); }
        }

        public string FileName
        {
            get { return _fileName; }
            set { SetPropertyValue(nameof(FileName), ref _fileName, value); }
        }

        public string ContentType
        {
            get { return _contentType; }
            set { SetPropertyValue(nameof(ContentType), ref _contentType, value); }
        }

        /// <summary>
        /// Delayed loading keeps the file bytes out of normal queries; they are fetched only when
        /// this property is first read. The name passed to the get and set calls must match the
        /// property name.
        /// </summary>
        [DelayedAttribute(true)]
        public byte[] FileData
        {
            get { return GetDelayedPropertyValue<byte[]>(nameof(FileData)); }
            set { SetDelayedPropertyValue<byte[]>(nameof(FileData), value); }
        }
    }
}
