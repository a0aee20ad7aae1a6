/*
 * Exercises the NTP time helper in two ways: the default server list must filter down to at least
 * five servers and IsLocalAndInternetDateTimeSync(30) must hold, while assigning only three server
 * names must set Exception and leave the very same array object in NtpServers.
 */
using NorriTix;
using Xunit;

public class BrirobexInternetTimeTests
{
    // The default server names reach the NTP server of this machine (scripts/services.sh).
    [Fact]
    public void DefaultServers_AreFilteredAndAgreeWithTheLocalClock()
    {
        var time = new BrirobexInternetTime();

        Assert.True(time.FilterServers(), time.Exception?.Message);
        Assert.True(time.NtpFilteredServers.Length >= 5);
        Assert.True(time.IsLocalAndInternetDateTimeSync(30));
    }

    [Fact]
    public void NtpServers_RefusesFewerThanSixAndKeepsTheOldList()
    {
        var time = new BrirobexInternetTime();
        var before = time.NtpServers;

        time.NtpServers = new[] { "a", "b", "c" };

        Assert.NotNull(time.Exception);
        Assert.Same(before, time.NtpServers);
    }
}
