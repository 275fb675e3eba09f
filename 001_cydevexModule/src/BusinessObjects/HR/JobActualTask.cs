using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using cydevex.Module.BusinessObjects.Org;  
using cydevex.Module.Code.HumanResources;
using cydevex.Module.Code.Common;    

namespace cydevex.Module.BusinessObjects.HR {
}
