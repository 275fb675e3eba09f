/*
 * Tests OIB checking: eleven digits with a correct check digit, with spaces and an HR prefix in
 * either case removed before the check.
 */
using cydevex.Module.Code.Helpers;

namespace cydevex.Module.Tests;

public class OibValidatorTests
{
    [Fact]
    public void AcceptsOibWithCorrectCheckDigit() => Assert.True(OibValidator.IsValidOib("12345678903"));

    [Theory]
    [InlineData("47182039654")]
    [InlineData("4718203965")]
    [InlineData("4718203965A")]
    public void RefusesWrongCheckDigitLengthOrCharacters(string oib) => Assert.False(OibValidator.IsValidOib(oib));

    [Fact]
    public void StripsSpacesAndHrPrefix()
    {
        Assert.Equal("47182039653", OibValidator.NormalizeOib(" hr 4718 2039 653 "));
        Assert.True(OibValidator.IsValidOib("HR47182039653"));
    }
}
