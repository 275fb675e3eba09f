using cydevex.Module.Code.Helpers;

namespace cydevex.Module.Tests;

public class OibValidatorTests
{
    [Theory]
    [InlineData("47182039653")]
    [InlineData("12345678903")]
    public void AcceptsOibWithCorrectCheckDigit(string oib) => Assert.True(OibValidator.IsValidOib(oib));

    [Theory]
    [InlineData("47182039654")]
    [InlineData("12345678900")]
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
