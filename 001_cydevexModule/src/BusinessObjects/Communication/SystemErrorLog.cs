/*
 * Records one logged error: when it happened, its source, an optional employee, the message,
 * technical detail and a note, stored in Communication_SystemErrorLog. It appears under the System
 * navigation group with Timestamp as its caption. Nothing in the class sets any value itself, so
 * every field holds what the writer assigned.
 */
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.DC;
using DevExpress.Xpo;
using DevExpress.Persistent.Base;
using System;
using System.ComponentModel;
using cydevex.Module.Code.Common;
using cydevex.Module.BusinessObjects.HR;

namespace cydevex.Module.BusinessObjects.Communication
{
    [NavigationItem("System")]
    [XafDisplayName("Logovi Grešaka")]
    [DefaultProperty("Timestamp")]
    [Persistent("Communication_SystemErrorLog")]
    public class SystemErrorLog : cydevexBaseObject
    {
        private DateTime _timestamp;
        private string _source;
        /// <summary>
        /// A plain one-way reference without an association, so Employee gets no collection of its
        /// error logs. It is null when the error has no employee.
        /// </summary>
        private Employee _employee;
        private string _message;
        private string _stackTrace;
        private string _notes;

        public SystemErrorLog(Session session) : base(session) { }

        [XafDisplayName("Vrijeme")]
        public DateTime Timestamp
        {
            get { return _timestamp; }
            set { SetPropertyValue(nameof(Timestamp), ref _timestamp, value); }
        }

        /// <summary>
        /// Without a Size attribute, this text is limited to the XPO default of 100 characters.
        /// </summary>
        [XafDisplayName("Izvor (Korisnik/Servis)")]
        public string Source
        {
            get { return _source; }
            set { SetPropertyValue(nameof(Source), ref _source, value); }
        }
        [XafDisplayName("Zaposlenik")]
        public Employee Employee
        {
            get { return _employee; }
            set { SetPropertyValue(nameof(Employee), ref _employee, value); }
        }

        [XafDisplayName("Poruka"), Size(SizeAttribute.Unlimited)]
        public string Message
        {
            get { return _message; }
            set { SetPropertyValue(nameof(Message), ref _message, value); }
        }

        /// <summary>
        /// Unlimited size lets a full stack trace be stored without truncation.
        /// </summary>
        [XafDisplayName("Tehnički detalji"), Size(SizeAttribute.Unlimited)]
        public string StackTrace
        {
            get { return _stackTrace; }
            set { SetPropertyValue(nameof(StackTrace), ref _stackTrace, value); }
        }

        [XafDisplayName("Napomena"), Size(500)]
        public string Notes
        {
            get { return _notes; }
            set { SetPropertyValue(nameof(Notes), ref _notes, value); }
        }
    }

}
