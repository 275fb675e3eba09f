using DevExpress.ExpressApp;
using DevExpress.ExpressApp.ConditionalAppearance;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;

using cydevex.Module.Code.HumanResources;
using cydevex.Module.Code.HumanResources.Contracts;
using cydevex.Module.BusinessObjects.HR.HSE;
using cydevex.Module.BusinessObjects.Assets;

namespace cydevex.Module.BusinessObjects.HR {
}
