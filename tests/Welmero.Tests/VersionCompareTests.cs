using Welmero.CoreFoundation;
using Xunit;

public class VersionCompareTests
{
    [Fact]
    public void NewerOfTwoVersionsWins()
    {
        Assert.Equal("1.2.10", VersionCompare.CompareVersion("1.2.9", "1.2.10"));
        Assert.Equal("2.0", VersionCompare.CompareVersion("2.0", "1.9.9"));
    }

    [Fact]
    public void LongerVersionWinsWhenTheCommonPartIsEqual()
    {
        Assert.Equal("1.0.1", VersionCompare.CompareVersion("1.0", "1.0.1"));
    }
}
