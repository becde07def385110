/*
 * Checks that phone calls saved from one data workspace are read back by a new one with the same
 * values and ids, that ids count up from 1, that the type mapping covers only the entity, and that
 * a new call records the signed-in user. xUnit builds a new instance for each test, so the
 * constructor restarts the host before every test. Each restart brings an empty in-memory store,
 * which is why every test can expect its first call to get id 1.
 */
using System;
using System.Linq;
using LightSwitchApplication;
using LightSwitchApplication.Implementation;
using Microsoft.LightSwitch.Internal;
using Microsoft.LightSwitch.Server;
using Xunit;

public class PhoneCallTests
{
    public PhoneCallTests()
    {
        ServerHost.Start(typeof(Application).Assembly);
    }

    [Fact]
    public void SavedCallsAreReadBackWithTheirValuesAndIdByAnotherWorkspace()
    {
        var workspace = new DataWorkspace();
        PhoneCall call = workspace.ApplicationData.PhoneCalls.AddNew();
        call.CallType = "Sales";
        call.PersonCalling = "Ann Lee";
        call.PhoneNumber = "555-0100";
        call.Description = "Wants a quote";
        // The entity must be backed by the generated server implementation class and not by a
        // plain object.
        Assert.IsType<global::ApplicationData.Implementation.PhoneCall>(call.Details.ImplementationEntity);

        workspace.ApplicationData.SaveChanges();

        // A second workspace has none of the first one's entities, so this reads only what the
        // save put in the shared store.
        PhoneCall read = Assert.Single(new DataWorkspace().ApplicationData.PhoneCalls);
        Assert.Equal((1, "Sales", "Ann Lee", "555-0100", "Wants a quote"), (read.Id, read.CallType, read.PersonCalling, read.PhoneNumber, read.Description));
        // The store writes the new id back into the saved row: an empty table gives id 1, and the
        // first workspace's entity sees it too.
        Assert.Equal(1, call.Id);
    }

    [Fact]
    public void SavingAgainUpdatesTheStoredCallAndANewCallTakesTheNextId()
    {
        var workspace = new DataWorkspace();
        PhoneCall first = workspace.ApplicationData.PhoneCalls.AddNew();
        workspace.ApplicationData.SaveChanges();
        first.CallType = "Other";
        workspace.ApplicationData.PhoneCalls.AddNew().CallType = "Service";
        // The first call now has id 1, so this save overwrites row 1, and the new call gets the
        // last key plus one, 1 + 1 = 2.
        workspace.ApplicationData.SaveChanges();

        var read = new DataWorkspace().ApplicationData.PhoneCalls.ToList();

        Assert.Equal(new[] { (1, "Other"), (2, "Service") }, read.Select(c => (c.Id, c.CallType)));
    }

    [Fact]
    public void TheTypeMappingMapsPhoneCallAndNothingElse()
    {
        ITypeMappingProvider mapping = new __TypeMapping();

        Assert.Equal(typeof(global::ApplicationData.Implementation.PhoneCall), mapping.GetImplementationType(typeof(PhoneCall)));
        // Types without a mapping give null, so the host can go on to other mapping providers.
        Assert.Null(mapping.GetImplementationType(typeof(DataWorkspace)));
    }

    [Fact]
    public void ANewCallRecordsTheSignedInUserAsTakingTheMessage()
    {
        PhoneCall call = new DataWorkspace().ApplicationData.PhoneCalls.AddNew();

        // The host reports the operating-system user as the signed-in user.
        Assert.Equal(Environment.UserName, call.MessageTakenBy);
    }

    [Fact]
    public void ACallReadBackKeepsTheUserItWasSavedWith()
    {
        var workspace = new DataWorkspace();
        // A value set before saving replaces the default and survives the round trip.
        workspace.ApplicationData.PhoneCalls.AddNew().MessageTakenBy = "Reception";
        workspace.ApplicationData.SaveChanges();

        Assert.Equal("Reception", new DataWorkspace().ApplicationData.PhoneCalls.Single().MessageTakenBy);
    }
}
