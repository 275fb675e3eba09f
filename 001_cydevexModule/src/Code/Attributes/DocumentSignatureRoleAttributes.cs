using System;

namespace cydevex.Module.Code.Attributes
{
    /// <summary>
    /// Atribut koji se postavlja na svojstva kompozitnih strukturnih objekata (npr. cydevexApplInvestigatorSignature) koja predstavljaju 
    /// pravnu/ovlaštenu osobu (Direktor, Specijalist) kako bi se u izlaznoj ispravi mogle prikazati logičke vrijednosti za verifikaciju.
    /// </summary>
    [AttributeUsage(AttributeTargets.Property, Inherited = true, AllowMultiple = false)]
    public class DocumentSignatureDirectorPropertyAttribute : Attribute
    {
        public DocumentSignatureDirectorPropertyAttribute() : base() { }
    }

    /// <summary>
    /// Atribut koji se postavlja na svojstva kompozitnih strukturnih objekata koja predstavljaju 
    /// Specijalistu (izrađivača) u CYDEVEX IIT Instrukciji.
    /// </summary>
    [AttributeUsage(AttributeTargets.Property, Inherited = true, AllowMultiple = false)]
    public class DocumentSignatureSpecialistPropertyAttribute : Attribute
    {
        public DocumentSignatureSpecialistPropertyAttribute() : base() { }
    }

    /// <summary>
    /// Atribut koji se postavlja na svojstva kompozitnih strukturnih objekata koja predstavljaju 
    /// Voditelja odjela za prijenosne sustave u CYDEVEX IIT Instrukciji.
    /// </summary>
    [AttributeUsage(AttributeTargets.Property, Inherited = true, AllowMultiple = false)]
    public class DocumentSignatureDepartmentHeadPropertyAttribute : Attribute
    {
        public DocumentSignatureDepartmentHeadPropertyAttribute() : base() { }
    }
}
