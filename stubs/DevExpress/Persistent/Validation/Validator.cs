// Stand-in for the vendor framework (DevExpress.Persistent.Validation): checks the rule attributes of objects in a context and refuses with the rules' own messages.
using System.Collections;
using System.Collections.Concurrent;
using System.ComponentModel;
using System.Globalization;
using System.Reflection;
using DevExpress.Data.Filtering;
using DevExpress.Data.Filtering.Helpers;
using DevExpress.ExpressApp;

namespace DevExpress.Persistent.Validation;

public enum ValidationState { Valid, Invalid, Skipped }

/// <summary>The outcome of one rule for one object.</summary>
public sealed class RuleSetValidationResultItem {
    internal RuleSetValidationResultItem(object target, RuleBaseAttribute rule, string propertyName, ValidationState state, string errorMessage) {
        Target = target; Rule = rule; PropertyName = propertyName; State = state; ErrorMessage = errorMessage;
    }
    public object Target { get; }
    public RuleBaseAttribute Rule { get; }
    public string RuleId => Rule.Id;
    /// <summary>The member the rule stands on (null for a rule of the class).</summary>
    public string PropertyName { get; }
    public ValidationState State { get; }
    public ValidationResultType ResultType => Rule.ResultType;
    public string ErrorMessage { get; }
}

public sealed class RuleSetValidationResult {
    internal RuleSetValidationResult(string contextId, List<RuleSetValidationResultItem> results) { ContextId = contextId; Results = results; }
    public string ContextId { get; }
    public IReadOnlyList<RuleSetValidationResultItem> Results { get; }
    /// <summary>Invalid when a rule of result type Error is broken; warnings and information do not refuse.</summary>
    public ValidationState State => Results.Any(IsError) ? ValidationState.Invalid : ValidationState.Valid;
    static bool IsError(RuleSetValidationResultItem r) => r.State == ValidationState.Invalid && r.ResultType == ValidationResultType.Error;

    /// <summary>The messages of the broken rules that refuse, one per line.</summary>
    public string GetFormattedErrorMessage() => string.Join(Environment.NewLine, Results.Where(IsError).Select(r => r.ErrorMessage).Distinct());
}

/// <summary>Thrown when objects break rules in a context (a commit in the Save context): its message holds the rules' messages.</summary>
public class ValidationException : Exception {
    public ValidationException(RuleSetValidationResult result) : base(result.GetFormattedErrorMessage()) { Result = result; }
    public RuleSetValidationResult Result { get; }
}

/// <summary>The rules of the business classes: the rule attributes on classes and their members.</summary>
public class RuleSet {
    readonly ConcurrentDictionary<Type, List<(RuleBaseAttribute rule, PropertyInfo property)>> rulesByType = new();

    static IEnumerable<string> Split(string list) => (list ?? "").Split([';', ','], StringSplitOptions.RemoveEmptyEntries).Select(s => s.Trim()).Where(s => s.Length > 0);

    List<(RuleBaseAttribute rule, PropertyInfo property)> RulesOf(Type type) => rulesByType.GetOrAdd(type, t => {
        var rules = t.GetCustomAttributes<RuleBaseAttribute>(true).Select(r => (r, (PropertyInfo)null)).ToList();
        var seen = new HashSet<string>();
        for (var c = t; c != null && c != typeof(object); c = c.BaseType)
            foreach (var p in c.GetProperties(BindingFlags.Public | BindingFlags.Instance | BindingFlags.DeclaredOnly)) {
                if (p.GetIndexParameters().Length > 0 || !seen.Add(p.Name)) continue;   // the most derived declaration of a name wins
                rules.AddRange(p.GetCustomAttributes<RuleBaseAttribute>(true).Select(r => (r, p)));
            }
        return rules;
    });

    /// <summary>Checks every rule of the context on each target.</summary>
    public RuleSetValidationResult ValidateAllTargets(IObjectSpace objectSpace, IEnumerable targets, string contextId) {
        var results = new List<RuleSetValidationResultItem>();
        foreach (var target in targets.Cast<object>().Where(t => t != null).ToList())
            foreach (var (rule, property) in RulesOf(target.GetType())) {
                if (!Split(rule.TargetContextIDs).Contains(contextId, StringComparer.Ordinal)) continue;
                if (!string.IsNullOrEmpty(rule.TargetCriteria) && !CriteriaEvaluator.Fit(CriteriaOperator.Parse(rule.TargetCriteria), target)) {
                    results.Add(new RuleSetValidationResultItem(target, rule, property?.Name, ValidationState.Skipped, null));
                    continue;
                }
                var broken = Check(objectSpace, target, rule, property);
                // The rule's custom message template is used word for word as the error message
                // here, with none of its placeholders filled in. XAF instead formats the template,
                // inserting values such as the target member's name.
                results.Add(new RuleSetValidationResultItem(target, rule, property?.Name,
                    broken is null ? ValidationState.Valid : ValidationState.Invalid, broken is null ? null : rule.CustomMessageTemplate ?? broken));
            }
        return new RuleSetValidationResult(contextId, results);
    }

    public RuleSetValidationResult ValidateTarget(IObjectSpace objectSpace, object target, string contextId) =>
        ValidateAllTargets(objectSpace, new[] { target }, contextId);

    /// <summary>Checks the targets and throws <see cref="ValidationException"/> when a rule that refuses is broken.</summary>
    public void ValidateAll(IObjectSpace objectSpace, IEnumerable targets, string contextId) {
        var result = ValidateAllTargets(objectSpace, targets, contextId);
        if (result.State == ValidationState.Invalid) throw new ValidationException(result);
    }

    static string Caption(PropertyInfo p) => p.GetCustomAttribute<DisplayNameAttribute>(true)?.DisplayName ?? p.Name;

    static bool IsEmpty(object value) => value switch {
        null => true,
        string s => string.IsNullOrWhiteSpace(s),
        DateTime d => d == DateTime.MinValue,
        Guid g => g == Guid.Empty,
        ICollection c => c.Count == 0,
        _ => false,
    };

    /// <summary>Null when the rule holds, else the rule's default message.</summary>
    static string Check(IObjectSpace objectSpace, object target, RuleBaseAttribute rule, PropertyInfo property) {
        object value = property?.GetValue(target);
        string caption = property is null ? null : Caption(property);
        switch (rule) {
            case RuleRequiredFieldAttribute:
                return IsEmpty(value) ? $"\"{caption}\" must not be empty." : null;
            case RuleFromBoolPropertyAttribute:
                return value is true ? null : $"\"{caption}\" must be true.";
            case RuleCriteriaAttribute criteria:
                return CriteriaEvaluator.Fit(CriteriaOperator.Parse(criteria.Criteria), target) ? null : $"The object must fit \"{criteria.Criteria}\".";
            case RuleRangeAttribute range:
                if (rule.SkipNullOrEmptyValues && IsEmpty(value)) return null;
                return Compare(value, range.MinimumValue) >= 0 && Compare(value, range.MaximumValue) <= 0 ? null
                    : $"\"{caption}\" must be from {range.MinimumValue} to {range.MaximumValue}.";
            case RuleValueComparisonAttribute comparison: {
                if (rule.SkipNullOrEmptyValues && IsEmpty(value)) return null;
                var right = comparison.Mode == ParametersMode.Expression
                    ? CriteriaEvaluator.Evaluate(CriteriaOperator.Parse(Convert.ToString(comparison.RightOperand, CultureInfo.InvariantCulture)), target)
                    : comparison.RightOperand;
                if (right is null || value is null) return null;
                int c = Compare(value, right);
                bool holds = comparison.OperatorType switch {
                    ValueComparisonType.Equals => c == 0, ValueComparisonType.NotEquals => c != 0,
                    ValueComparisonType.GreaterThan => c > 0, ValueComparisonType.GreaterThanOrEqual => c >= 0,
                    ValueComparisonType.LessThan => c < 0, _ => c <= 0,
                };
                return holds ? null : $"\"{caption}\" must be {comparison.OperatorType} {comparison.RightOperand}.";
            }
            case RuleUniqueValueAttribute:
                if (rule.SkipNullOrEmptyValues && IsEmpty(value)) return null;
                return HasTwin(objectSpace, target, target.GetType(), [property.Name]) ? $"\"{caption}\" must be unique." : null;
            case RuleCombinationOfPropertiesIsUniqueAttribute combination: {
                var names = Split(combination.TargetProperties).ToArray();
                return HasTwin(objectSpace, target, target.GetType(), names) ? $"The combination of {string.Join(", ", names)} must be unique." : null;
            }
        }
        return null;
    }

    /// <summary>True when another object of the type (stored or new in the object space, not deleted) has the same values of the members.</summary>
    static bool HasTwin(IObjectSpace objectSpace, object target, Type type, string[] memberNames) {
        if (objectSpace is null) return false;
        var criteria = CriteriaOperator.And(memberNames.Select(name => {
            var value = CriteriaEvaluator.Evaluate(new OperandProperty(name), target);
            return value is null ? new NullOperator(new OperandProperty(name)) : (CriteriaOperator)new BinaryOperator(new OperandProperty(name), new OperandValue(value), BinaryOperatorType.Equal);
        }));
        return objectSpace.GetObjects(type, criteria, inTransaction: true).Cast<object>()
            .Any(o => !ReferenceEquals(o, target) && !objectSpace.IsDeletedObject(o));
    }

    static int Compare(object a, object b) {
        if (a is Enum) a = Convert.ToInt64(a, CultureInfo.InvariantCulture);
        if (b is Enum) b = Convert.ToInt64(b, CultureInfo.InvariantCulture);
        if (a is DateTime da) return da.CompareTo(b is DateTime db ? db : DateTime.Parse(Convert.ToString(b, CultureInfo.InvariantCulture), CultureInfo.InvariantCulture));
        if (a is IConvertible && b is IConvertible && a is not string && b is not string)
            return Convert.ToDecimal(a, CultureInfo.InvariantCulture).CompareTo(Convert.ToDecimal(b, CultureInfo.InvariantCulture));
        if (a is IComparable ca && a.GetType() == b.GetType()) return ca.CompareTo(b);
        return string.CompareOrdinal(Convert.ToString(a, CultureInfo.InvariantCulture), Convert.ToString(b, CultureInfo.InvariantCulture));
    }
}

/// <summary>The rule set of the application.</summary>
public static class Validator {
    public static RuleSet RuleSet { get; } = new();
}
