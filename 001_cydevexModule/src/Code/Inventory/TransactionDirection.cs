/*
 * Values are +1 and -1, so casting gives a sign: 5 * (int)Out is -5.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.Inventory;

public enum TransactionDirection
{
    [XafDisplayName("Ulaz (+)")]
    In = 1,

    [XafDisplayName("Izlaz (-)")]
    Out = -1
}
