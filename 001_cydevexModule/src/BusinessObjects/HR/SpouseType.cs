/*
 * Persists a lookup row in HR_SpouseType with one optional Name, built on the shared base object
 * and adding no behaviour of its own.
 */
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Xpo;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using cydevex.Module.Code;
using cydevex.Module.Code.Attributes;
using cydevex.Module.Code.Common;
using LlamachantFramework.Module.Attributes;
using cydevex.Module.Code.Helpers;

namespace cydevex.Module.BusinessObjects.HR {
    [Persistent("HR_SpouseType")]
    [XafDisplayName("Tip bračnog statusa")]

    public class SpouseType : cydevexBaseObject {
        #region CONSTRUCTORS
        public SpouseType(Session session) : base(session) { }

        /// <summary>
        /// This adds nothing to base construction, so a new row starts with a null Name.
        /// </summary>
        public override void AfterConstruction() {
            base.AfterConstruction();
        }
        #endregion
        #region PROPERTIES
        /// <summary>
        /// No required-field rule or Size attribute applies, so an empty name passes save
        /// validation and uses the default string length.
        /// </summary>
        string _Name;
        [XafDisplayName("Naziv")]
        [ToolTip("Unesite naziv tipa bračnog statusa")]
        public string Name { get { return _Name; } set { SetPropertyValue(nameof(Name), ref _Name, value); } }



        #endregion
    }
}
