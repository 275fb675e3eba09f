/*
 * Keeps one stored inventory settings record with a fixed key. Its only setting is how many recent
 * receipts the moving-average price looks back over. GetInstance looks the record up by that key
 * in the given session. If none exists yet, it builds a new one in that session, and
 * AfterConstruction seeds it with 10. The new object is stored only when that session is
 * committed.
 */
using System;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Xpo;
using DevExpress.Persistent.Base;
using DevExpress.Xpo;
using LlamachantFramework.Module.Attributes;

namespace cydevex.Module.BusinessObjects.Inventory
{
    [SingletonBO]
    [NavigationItem("Skladište")]
    [XafDisplayName("Postavke skladišta")]
    public class InventorySettings : XPCustomObject
    {
        /// <summary>
        /// Every instance shares this key, so a lookup by it can match at most one row.
        /// </summary>
        private static readonly Guid oid = Guid.Parse("7a4b9c1d-8e2f-45a1-b3d6-9c8f7a6b5c4d");

        [Key]
        [VisibleInListView(false)]
        [VisibleInDetailView(false)]
        [VisibleInLookupListView(false)]
        public Guid Oid
        {
            get { return oid; }
            // Assignments are discarded so the key can never drift from the shared constant, even
            // when XPO or the UI writes to it.
            set { }
        }

        private int _MovingAverageReceiptCount;

        public InventorySettings(Session session) : base(session) { }

        public override void AfterConstruction()
        {
            base.AfterConstruction();
            MovingAverageReceiptCount = 10;
        }

        public static InventorySettings GetInstance(IObjectSpace space)
        {
            return GetInstance((space as XPObjectSpace).Session);
        }

        public static InventorySettings GetInstance(Session session)
        {
            var settings = session.GetObjectByKey<InventorySettings>(oid);
            if (settings == null)
            {
                settings = new InventorySettings(session);
            }
            return settings;
        }

        [XafDisplayName("Broj primki za prosjek cijene")]
        [ToolTip("Koliko zadnjih ulaznih računa/primki sustav gleda kada računa prosječnu cijenu artikla (npr. 10).")]
        public int MovingAverageReceiptCount
        {
            get => _MovingAverageReceiptCount;
            set => SetPropertyValue(nameof(MovingAverageReceiptCount), ref _MovingAverageReceiptCount, value);
        }
    }
}
