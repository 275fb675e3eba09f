using DevExpress.ExpressApp.DC;
using DevExpress.Persistent.Base;
using DevExpress.Xpo;  
using cydevex.Module.Code.Security;   

namespace cydevex.Module.BusinessObjects.HR {
}
