using cydevex.Module.Code.Security;

namespace cydevex.Module.Tests;

public class PasswordPolicyServiceTests
{
    static (bool IsValid, string ErrorMessage) Check(string password) =>
        new PasswordPolicyService().ValidatePasswordAsync(password).GetAwaiter().GetResult();

    [Theory]
    [InlineData("Velebit-Sava2027")]
    [InlineData("velebitsava2027!")]
    [InlineData("VELEBITSAVA2027!")]
    public void AcceptsFourteenCharactersWithThreeClasses(string password) => Assert.True(Check(password).IsValid);

    [Theory]
    [InlineData("Kratka-Loz1")]
    [InlineData("")]
    [InlineData("velebitsavadrava2027")]
    [InlineData("VELEBIT-SAVA-DRAVA")]
    public void RefusesShortOrTooUniformPasswords(string password)
    {
        var (isValid, message) = Check(password);
        Assert.False(isValid);
        Assert.False(string.IsNullOrEmpty(message));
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
        Assert.True(generated.Distinct().Count() > 20);
    }
}
