using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using DevExpress.Xpo;
using DevExpress.Xpo.Helpers;
using cydevex.Module.Code.Attributes;

namespace cydevex.Module.Code.Helpers
{
    /// <summary>
    /// Builds the dictionary that is hashed when a document is signed. Property names are sorted,
    /// null values are left out, and dates lose their milliseconds, so the same data always yields
    /// the same payload.
    /// </summary>
    public static class SignaturePayloadBuilder
    {
        // Lista sistemskih svojstava koja se nikada ne smiju uključiti u payload potpisa
        private static readonly string[] XpoSystemProperties = new[]
        {
            "Session", "ClassInfo", "Oid", "IsDeleted", "IsLoading", "This", "Loading"
        };

        /// <summary>
        /// Rekurzivno sastavlja sterilni rječnik podataka za hashiranje iz bilo kojeg XPO objekta.
        /// Podržava pravila filtriranja na razini svojstava i čitavih klasa.
        /// </summary>
        public static Dictionary<string, object> BuildPayload(object source)
        {
            var payload = new Dictionary<string, object>();
            // A null source or a null collection item becomes an empty dictionary, never null, so
            // a null list item still keeps its place.
            if (source == null) return payload;

            // The runtime type is used, so properties declared on a subclass are included even
            // when the caller holds a base-class reference.
            var type = source.GetType();
            
            // Provjerava je li sama klasa objekta označena whitelist atributom (npr. [DocumentSignatureProperty])
            bool isClassOptIn = Attribute.IsDefined(type, typeof(DocumentSignaturePropertyAttribute), inherit: true);

            // Dohvaćamo sva javna instance svojstva, izbacujemo sistemska i primjenjujemo filter pravila
            var properties = type.GetProperties(BindingFlags.Public | BindingFlags.Instance)
                .Where(prop => 
                    !XpoSystemProperties.Contains(prop.Name) && 
                    !Attribute.IsDefined(prop, typeof(DocumentSignatureIgnorePropertyAttribute), inherit: true) &&
                    (isClassOptIn || Attribute.IsDefined(prop, typeof(DocumentSignaturePropertyAttribute), inherit: true)))
                .OrderBy(p => p.Name); // Determinističko poredanje za 100% podudaranje hasha

            foreach (var prop in properties)
            {
                // Getters run here. A lazy XPO reference or collection is loaded from the session
                // at this point.
                var value = prop.GetValue(source);

                // A null value leaves the key out entirely, so a null property and one that was
                // never in the payload hash the same.
                if (value == null) continue;

                // 1. Slučaj: Kolekcija (One-to-Many odnos, nizovi, IList)
                if (value is IEnumerable enumerable && !(value is string))
                {
                    // Collections are included only when the property itself carries the
                    // attribute. Class-level opt-in alone never pulls in a child list.
                    if (Attribute.IsDefined(prop, typeof(DocumentSignaturePropertyAttribute), inherit: true))
                    {
                        var list = new List<Dictionary<string, object>>();
                        foreach (var item in enumerable)
                        {
                            // Items are recursed in enumeration order, so the hash depends on the
                            // order the collection returns them in.
                            list.Add(BuildPayload(item)); // Rekurzivno renderiranje stavki
                        }
                        payload[prop.Name] = list;
                    }
                    continue;
                }

                // 2. Slučaj: Asocijacija na drugi perzistentni XPO objekt (One-to-One, reference)
                if (value is IXPObject xpObj)
                {
                    // Ako je svojstvo eksplicitno označeno kao potpisna struktura podržana atributom, čitaj joj puna polja
                    if (Attribute.IsDefined(prop, typeof(DocumentSignaturePropertyAttribute), inherit: true))
                    {
                        // Full recursion has no cycle check. Two marked references pointing at
                        // each other would recurse without end.
                        payload[prop.Name] = BuildPayload(value);
                    }
                    else
                    {
                        // Inače uključi samo strani ključ (Oid)
                        payload[prop.Name] = xpObj.Session.GetKeyValue(xpObj);
                    }
                    continue;
                }

                // 3. Slučaj: Formatiranje DateTime parametara u fiksni milisekund-nepovezani XML ISO-8601 string 'yyyy-MM-ddTHH:mm:ss'
                if (value is DateTime dt)
                {
                    // Dropping milliseconds and the time zone lets a value reloaded from a
                    // database column of lower precision hash equal. For example, 2024-03-05
                    // 14:07:09.512 becomes "2024-03-05T14:07:09".
                    payload[prop.Name] = dt.ToString("yyyy-MM-ddTHH:mm:ss");
                    continue;
                }

                // 4. Slučaj: Čisti primitivi i stringovi
                payload[prop.Name] = value;
            }

            return payload;
        }
    }
}
