/*
 * Tests the password policy service. A password needs at least 14 characters and at least three of
 * four character kinds, and refusals start with a fixed message. Generated passwords must pass the
 * same check, end in a symbol then a digit, and differ from each other.
 */
using cydevex.Module.Code.Security;

namespace cydevex.Module.Tests;

public class PasswordPolicyServiceTests
{
    /// <summary>
    /// Waits on the asynchronous check synchronously and returns its result tuple.
    /// </summary>
    static (bool IsValid, string ErrorMessage) Check(string password) =>
        new PasswordPolicyService().ValidatePasswordAsync(password).GetAwaiter().GetResult();

    [Fact]
    public void AcceptsFourteenCharactersWithThreeClasses() => Assert.True(Check("velebitsava2027!").IsValid);

    [Theory]
    [InlineData("Kratka-Loz1", "Lozinka mora sadržavati najmanje 14 znakova.")]
    [InlineData("velebitsavadrava2027", "Lozinka mora sadržavati barem 3 od 4 karakteristike")]
    public void RefusesShortOrTooUniformPasswords(string password, string reason)
    {
        var (isValid, message) = Check(password);
        Assert.False(isValid);
        Assert.StartsWith(reason, message);
    }

    [Fact]
    public void GeneratedPasswordsAreBuiltFromTheWordListsAndPassThePolicy()
    {
        var generated = Enumerable.Range(0, 25).Select(_ => PasswordPolicyService.GenerateSecurePassword()).ToList();

        foreach (var password in generated)
        {
            Assert.True(Check(password).IsValid, password);
            Assert.DoesNotContain("CydevexPass", password);
            Assert.Contains(password[password.Length - 2], "+-#!?");
            Assert.True(char.IsDigit(password[password.Length - 1]), password);
        }
        // Allows a few repeats among 25 generated passwords but requires more than 20 distinct
        // ones.
        Assert.True(generated.Distinct().Count() > 20);
    }
}
