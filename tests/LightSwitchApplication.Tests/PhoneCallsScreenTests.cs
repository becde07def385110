/*
 * Checks the call totals on the list screen. Each test restarts the host with an empty store,
 * saves calls of the given types, and then opens the screen. It compares the three counts and
 * their percentage strings against the expected values. For example, 3 Sales calls out of 8 give
 * "3" and 3 / 8 = "37.50 %".
 */
using System.Globalization;
using System.Linq;
using LightSwitchApplication;
using Microsoft.LightSwitch.Client;
using Microsoft.LightSwitch.Details.Client;
using Microsoft.LightSwitch.Server;
using Xunit;

public class PhoneCallsScreenTests
{
    private static PhoneCallsListDetail OpenWith(params string[] callTypes)
    {
        // Percentages are formatted with the current culture, so the invariant culture keeps the
        // "." decimal point on every machine.
        CultureInfo.CurrentCulture = CultureInfo.InvariantCulture;
        ServerHost.Start(typeof(Application).Assembly);
        var workspace = new DataWorkspace();
        foreach (string callType in callTypes)
        {
            workspace.ApplicationData.PhoneCalls.AddNew().CallType = callType;
        }
        workspace.ApplicationData.SaveChanges();
        return ScreenHost.Open<PhoneCallsListDetail>();
    }

    private static string[] Totals(PhoneCallsListDetail screen)
    {
        return new[] { screen.CountOfSales, screen.PercentOfSalesCalls, screen.CountOfService, screen.PercentOfServiceCalls, screen.CountOfOther, screen.PercentOfOtherCalls };
    }

    [Fact]
    public void OpeningTheScreenCountsTheCallsOfItsOwnWorkspaceByType()
    {
        PhoneCallsListDetail screen = OpenWith("Sales", "Service", "Sales", "Other", "Service", "Service", "Sales", "Service");

        Assert.Equal(new[] { "3", "37.50 %", "4", "50.00 %", "1", "12.50 %" }, Totals(screen));
        Assert.Equal(8, screen.PhoneCalls.Count());
        // The listed calls belong to the screen's own workspace, not to the one that saved them.
        Assert.Same(((IScreenDetails)screen.Details).DataWorkspace, screen.PhoneCalls.First().Details.EntitySet.Details.DataService.Details.DataWorkspace);
    }

    [Fact]
    public void NoCallsGiveZeroCountsAndShares()
    {
        // With no calls, every share comes out as 0.00 % rather than failing on a zero total.
        Assert.Equal(new[] { "0", "0.00 %", "0", "0.00 %", "0", "0.00 %" }, Totals(OpenWith()));
    }

    [Fact]
    public void OnlyExactCallTypesCountButEveryCallLowersTheShares()
    {
        // Only the exact "Sales" counts, but all 5 calls make up the total, so the share is 1 / 5
        // = 20.00 %.
        PhoneCallsListDetail screen = OpenWith("Sales", "sales", "", null, "Misc");

        Assert.Equal(new[] { "1", "20.00 %", "0", "0.00 %", "0", "0.00 %" }, Totals(screen));
    }
}
