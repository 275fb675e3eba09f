/*
 * Stores a system alert with a title, a message, a resolved flag and a time, persisted in
 * Communication_SystemAlert and listed under the System navigation group.
 */
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.DC;
using DevExpress.Xpo;
using DevExpress.Persistent.Base;
using cydevex.Module.Code.Common;
using System;

namespace cydevex.Module.BusinessObjects.Communication
{
    [DefaultClassOptions]
    [NavigationItem("System")]
    [XafDisplayName("Sistemski Alarmi")]
    [Persistent("Communication_SystemAlert")]
    public class SystemAlert : cydevexBaseObject
    {
        public SystemAlert(Session session) : base(session) { }

        /// <summary>
        /// Title has no Size attribute, so its column uses the XPO default length of 100
        /// characters, while Message is unlimited.
        /// </summary>
        private string _title;
        [XafDisplayName("Naslov")]
        public string Title
        {
            get => _title;
            set => SetPropertyValue(nameof(Title), ref _title, value);
        }

        private string _message;
        [XafDisplayName("Poruka")]
        [Size(SizeAttribute.Unlimited)]
        public string Message
        {
            get => _message;
            set => SetPropertyValue(nameof(Message), ref _message, value);
        }

        private bool _isResolved;
        [XafDisplayName("Riješeno")]
        public bool IsResolved
        {
            get => _isResolved;
            set => SetPropertyValue(nameof(IsResolved), ref _isResolved, value);
        }

        /// <summary>
        /// Not set on creation, so an alert saved without a time keeps DateTime.MinValue.
        /// IsResolved likewise starts as false.
        /// </summary>
        private DateTime _timestamp;
        [XafDisplayName("Vrijeme")]
        public DateTime Timestamp
        {
            get => _timestamp;
            set => SetPropertyValue(nameof(Timestamp), ref _timestamp, value);
        }
    }
}
