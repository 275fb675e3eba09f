using System;
using System.Reflection;
using System.Text.RegularExpressions;

// net48 has no regex source generator: the attribute is declared here and the partial method body
// builds the regex from the pattern the attribute carries.
namespace System.Text.RegularExpressions
{
    [AttributeUsage(AttributeTargets.Method, AllowMultiple = false, Inherited = false)]
    internal sealed class GeneratedRegexAttribute : Attribute
    {
        public GeneratedRegexAttribute(string pattern) { Pattern = pattern; }
        public string Pattern { get; }
    }
}

namespace cydevex.Module.BusinessObjects.CarPark
{
    public partial class Vehicle
    {
        private static readonly Regex carRegistrationRegex = new Regex(
            typeof(Vehicle).GetMethod(nameof(CarRegistrationRegEx), BindingFlags.NonPublic | BindingFlags.Static)!
                .GetCustomAttribute<GeneratedRegexAttribute>()!.Pattern, RegexOptions.Compiled);

        private static partial Regex CarRegistrationRegEx() => carRegistrationRegex;
    }
}
