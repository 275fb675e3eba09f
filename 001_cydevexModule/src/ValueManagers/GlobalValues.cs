/*
 * Exposes the mail service switch through the XAF ValueManager under a single key.
 */
using DevExpress.ExpressApp;
using DevExpress.Persistent.Base;

namespace cydevex.Module.ValueManagers {
    public class GlobalValues {
        public static bool ActivatedMailService {
            get {
                var valueManager = ValueManager.GetValueManager<bool>("activatedMailService");
                // Reads return false when the manager cannot hold a value, and writes are then
                // ignored without any error.
                return valueManager.CanManageValue && valueManager.Value;
            }
            set {
                var valueManager = ValueManager.GetValueManager<bool>("activatedMailService");
                if(valueManager.CanManageValue) {
                    valueManager.Value = value;
                }
            }
        }
    }
}
