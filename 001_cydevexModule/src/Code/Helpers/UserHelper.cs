using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Security;
using DevExpress.ExpressApp.Xpo;
using DevExpress.Xpo;
using Microsoft.Extensions.Logging;
using System;
using cydevex.Module.BusinessObjects;

namespace cydevex.Module.Code.Helpers
{
    internal static class UserHelper
    {
        /// <summary>
        /// Returns null for object spaces that are not XPO-based.
        /// </summary>
        public static ApplicationUser? GetCurrentUser(IObjectSpace space)
        {
            if (space is XPObjectSpace xpSpace)
            {
                return GetCurrentUser(xpSpace.Session);
            }
            return null;
        }

        /// <summary>
        /// Sigurno dohvaća trenutnog autenticiranog ApplicationUser objekta u asinhronim kontekstima i pozadinskim Timerima.
        /// Izbjegava javljanje XPO iznimaka u slučaju da je CurrentUserId sistemskog sigurnosnog konteksta null.
        /// </summary>
        public static ApplicationUser? GetCurrentUser(Session session)
        {
            try
            {
                // Any failure, including no security system, is reported as "no user" rather than
                // an exception, so audit fields may end up null.
                if (SecuritySystem.Instance == null) return null;

                var currentUserId = SecuritySystem.CurrentUserId;
                if (currentUserId == null) return null;

                // Only Guid keys are looked up. A key of any other type also yields null.
                if (currentUserId is Guid guid)
                {
                    if (guid == Guid.Empty) return null;
                    return session.GetObjectByKey<ApplicationUser>(guid);
                }
            }
            catch
            {
                // Ignoriraj za anonimne sesije
            }

            return null;
        }
    }
}
