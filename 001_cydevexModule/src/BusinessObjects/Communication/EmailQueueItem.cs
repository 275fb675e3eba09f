/*
 * Represents one outgoing email held in a queue, stored in Communication_EmailQueueItem, with its
 * content, recipient lists, delivery status, retry count, last error and send time. A new item
 * starts as pending HTML mail with no retries. Its attachments are aggregated, so they are edited
 * and deleted together with it. Nothing in this class changes Status, RetryCount or DateSent after
 * construction.
 */
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Actions;
using DevExpress.ExpressApp.Editors;
using DevExpress.Persistent.Base;
using DevExpress.Xpo;
using System;
using cydevex.Module.Code.Common;
using cydevex.Module.Code.Communication;

namespace cydevex.Module.BusinessObjects.Communication
{
    [DefaultClassOptions]
    [NavigationItem("Communication")]
    [Persistent("Communication_EmailQueueItem")]
    public class EmailQueueItem : cydevexBaseObject
    {
        private string _subject;
        private string _body;
        private bool _isHtml;
        private string _toRecipients;
        private string _ccRecipients;
        private string _bccRecipients;
        private Enums _status;
        private int _retryCount;
        private string _errorMessage;
        private DateTime? _dateSent;


        public EmailQueueItem(Session session) : base(session) { }

        [Size(255)]
        public string Subject
        {
            get { return _subject; }
            set { SetPropertyValue(nameof(Subject), ref _subject, value); }
        }

        [Size(SizeAttribute.Unlimited)]
        public string Body
        {
            get { return _body; }
            set { SetPropertyValue(nameof(Body), ref _body, value); }
        }

        public bool IsHtml
        {
            get { return _isHtml; }
            set { SetPropertyValue(nameof(IsHtml), ref _isHtml, value); }
        }

        /// <summary>
        /// Each recipient list is a single string of comma-separated addresses with no size limit;
        /// this class does not split or check them.
        /// </summary>
        [Size(SizeAttribute.Unlimited), ToolTip("Comma-separated email addresses.")]
        public string ToRecipients
        {
            get { return _toRecipients; }
            set { SetPropertyValue(nameof(ToRecipients), ref _toRecipients, value); }
        }

        [Size(SizeAttribute.Unlimited), ToolTip("Comma-separated email addresses.")]
        public string CcRecipients
        {
            get { return _ccRecipients; }
            set { SetPropertyValue(nameof(CcRecipients), ref _ccRecipients, value); }
        }

        [Size(SizeAttribute.Unlimited), ToolTip("Comma-separated email addresses.")]
        public string BccRecipients
        {
            get { return _bccRecipients; }
            set { SetPropertyValue(nameof(BccRecipients), ref _bccRecipients, value); }
        }

        public Enums Status
        {
            get { return _status; }
            set { SetPropertyValue(nameof(Status), ref _status, value); }
        }

        public int RetryCount
        {
            get { return _retryCount; }
            set { SetPropertyValue(nameof(RetryCount), ref _retryCount, value); }
        }

        [Size(SizeAttribute.Unlimited)]
        public string ErrorMessage
        {
            get { return _errorMessage; }
            set { SetPropertyValue(nameof(ErrorMessage), ref _errorMessage, value); }
        }

        /// <summary>
        /// Nullable, so an item that was never sent has no send time rather than a default date.
        /// </summary>
        public DateTime? DateSent
        {
            get { return _dateSent; }
            set { SetPropertyValue(nameof(DateSent), ref _dateSent, value); }
        }

        /// <summary>
        /// Aggregated makes the attachments part of this item: they are edited inside its views and
        /// deleted with it.
        /// </summary>
        [Association("Email-Attachments"), Aggregated]
        public XPCollection<EmailQueueAttachment> Attachments => GetCollection<EmailQueueAttachment>(nameof(Attachments));

        /// <summary>
        /// Runs only for newly created items, so loaded items keep their stored status and counts.
        /// IsHtml defaults to true, so plain-text mail must clear it explicitly.
        /// </summary>
        public override void AfterConstruction()
        {
            base.AfterConstruction();
            Status = Enums.Pending;
            IsHtml = true;
            RetryCount = 0;
        }
    }
}
