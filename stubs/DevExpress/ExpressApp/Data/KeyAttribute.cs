// Stand-in for the vendor framework (DevExpress XAF): the key of a non-persistent class.
namespace DevExpress.ExpressApp.Data;

/// <summary>Marks the member that identifies an object of a non-persistent class.</summary>
[AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, Inherited = true)]
public sealed class KeyAttribute : Attribute { }
