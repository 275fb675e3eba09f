// Stand-in for the vendor framework (DevExpress.Persistent.Validation): the validation rule attributes of business classes and members.
namespace DevExpress.Persistent.Validation;

/// <summary>
/// DefaultContexts holds Save and Delete as string constants in this stub. In DevExpress it is an
/// enum, and the rule attributes also have constructors that take that enum.
/// </summary>
public static class DefaultContexts {
    public const string Save = "Save";
    public const string Delete = "Delete";
}

public enum ValueComparisonType { Equals, NotEquals, GreaterThan, GreaterThanOrEqual, LessThan, LessThanOrEqual }

public enum ParametersMode { Value, Expression }

public enum ValidationResultType { Error, Warning, Information }

/// <summary>What every rule has: its id, the contexts it is checked in (';'-separated), the message and the objects it applies to.</summary>
public abstract class RuleBaseAttribute : Attribute {
    protected RuleBaseAttribute() : this(null, DefaultContexts.Save) { }
    protected RuleBaseAttribute(string id, string targetContextIDs) { Id = id; TargetContextIDs = targetContextIDs; }
    protected RuleBaseAttribute(string id, string targetContextIDs, string messageTemplate) : this(id, targetContextIDs) { CustomMessageTemplate = messageTemplate; }
    public string Id { get; }
    public string TargetContextIDs { get; }
    public string CustomMessageTemplate { get; set; }
    /// <summary>The rule is checked only for objects that fit this criteria.</summary>
    public string TargetCriteria { get; set; }
    public ValidationResultType ResultType { get; set; } = ValidationResultType.Error;
    public bool SkipNullOrEmptyValues { get; set; } = true;
}

[AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, AllowMultiple = true, Inherited = true)]
public sealed class RuleRequiredFieldAttribute : RuleBaseAttribute {
    public RuleRequiredFieldAttribute() { }
    public RuleRequiredFieldAttribute(string targetContextIDs) : base(null, targetContextIDs) { }
    public RuleRequiredFieldAttribute(string id, string targetContextIDs) : base(id, targetContextIDs) { }
    public RuleRequiredFieldAttribute(string id, string targetContextIDs, string messageTemplate) : base(id, targetContextIDs, messageTemplate) { }
}

[AttributeUsage(AttributeTargets.Class, AllowMultiple = true, Inherited = true)]
public sealed class RuleCriteriaAttribute : RuleBaseAttribute {
    public RuleCriteriaAttribute(string id, string targetContextIDs, string criteria, string messageTemplate) : base(id, targetContextIDs, messageTemplate) { Criteria = criteria; }
    public string Criteria { get; }
}

[AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, AllowMultiple = true, Inherited = true)]
public sealed class RuleRangeAttribute : RuleBaseAttribute {
    public RuleRangeAttribute(string targetContextIDs, object minimumValue, object maximumValue) : base(null, targetContextIDs) { MinimumValue = minimumValue; MaximumValue = maximumValue; }
    public RuleRangeAttribute(string id, string targetContextIDs, object minimumValue, object maximumValue, string messageTemplate) : base(id, targetContextIDs, messageTemplate) { MinimumValue = minimumValue; MaximumValue = maximumValue; }
    public object MinimumValue { get; }
    public object MaximumValue { get; }
}

[AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, AllowMultiple = true, Inherited = true)]
public sealed class RuleValueComparisonAttribute : RuleBaseAttribute {
    public RuleValueComparisonAttribute(string targetContextIDs, ValueComparisonType operatorType, object rightOperand) : base(null, targetContextIDs) { OperatorType = operatorType; RightOperand = rightOperand; }
    public RuleValueComparisonAttribute(string id, string targetContextIDs, ValueComparisonType operatorType, object rightOperand) : base(id, targetContextIDs) { OperatorType = operatorType; RightOperand = rightOperand; }
    public RuleValueComparisonAttribute(string id, string targetContextIDs, ValueComparisonType operatorType, object rightOperand, string messageTemplate) : base(id, targetContextIDs, messageTemplate) { OperatorType = operatorType; RightOperand = rightOperand; }
    public RuleValueComparisonAttribute(string id, string targetContextIDs, ValueComparisonType operatorType, string rightOperandExpression, ParametersMode mode) : base(id, targetContextIDs) { OperatorType = operatorType; RightOperand = rightOperandExpression; Mode = mode; }
    public ValueComparisonType OperatorType { get; }
    public object RightOperand { get; }
    public ParametersMode Mode { get; } = ParametersMode.Value;
}

/// <summary>The object is valid while the bool member it stands on is true.</summary>
[AttributeUsage(AttributeTargets.Property, AllowMultiple = true, Inherited = true)]
public sealed class RuleFromBoolPropertyAttribute : RuleBaseAttribute {
    public RuleFromBoolPropertyAttribute(string id, string targetContextIDs, string messageTemplate) : base(id, targetContextIDs, messageTemplate) { }
    /// <summary>The members the message is shown at (';'-separated).</summary>
    public string UsedProperties { get; set; }
}

[AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, AllowMultiple = true, Inherited = true)]
public sealed class RuleUniqueValueAttribute : RuleBaseAttribute {
    public RuleUniqueValueAttribute() { }
    public RuleUniqueValueAttribute(string targetContextIDs) : base(null, targetContextIDs) { }
    public RuleUniqueValueAttribute(string id, string targetContextIDs, string messageTemplate) : base(id, targetContextIDs, messageTemplate) { }
}

[AttributeUsage(AttributeTargets.Class, AllowMultiple = true, Inherited = true)]
public sealed class RuleCombinationOfPropertiesIsUniqueAttribute : RuleBaseAttribute {
    /// <param name="targetProperties">The members whose values together must be unique, separated by ',' or ';'.</param>
    public RuleCombinationOfPropertiesIsUniqueAttribute(string id, string targetContextIDs, string targetProperties) : base(id, targetContextIDs) { TargetProperties = targetProperties; }
    public string TargetProperties { get; }
}
