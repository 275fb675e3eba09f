using System;

namespace cydevex.Module.Code.Attributes
{
    /// <summary>
    /// Atribut koji se postavlja na pojedina svojstva poslovnih objekata.
    /// Ne smije biti uključen u izračun hash vrijednosti potpisa dokumenta.
    /// </summary>
    [AttributeUsage(AttributeTargets.Property, Inherited = true, AllowMultiple = false)]
    public class DocumentSignatureIgnorePropertyAttribute : Attribute
    {
        public DocumentSignatureIgnorePropertyAttribute() : base() { }
    }

    /// <summary>
    /// Atribut koji se postavlja na klasu ili na refencu (Role) unutar poslovnog objekta (npr. DocumentSignatureDirector, DocumentSignatureSpecialist).
    /// </summary>
    [AttributeUsage(AttributeTargets.Class | AttributeTargets.Property, Inherited = true, AllowMultiple = false)]
    public class DocumentSignaturePropertyAttribute : Attribute
    {
        public DocumentSignaturePropertyAttribute() : base() { }
    }
}
