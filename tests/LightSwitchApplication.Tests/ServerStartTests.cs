/*
 * Checks what ServerHost.Start builds. It creates the application through the exported factory and
 * reads the single model fragment into the one module. The module name maps to the application
 * itself. The data service and its implementation come from the exported factory. The host keeps
 * static state that each Start replaces. Test parallelization is therefore turned off for the
 * assembly, so tests in different classes cannot restart it under one another.
 */
using System;
using System.ComponentModel.Composition.Hosting;
using System.Linq;
using System.Xml.Linq;
using LightSwitchApplication;
using LightSwitchApplication.Implementation;
using Microsoft.LightSwitch.Model;
using Microsoft.LightSwitch.Runtime;
using Microsoft.LightSwitch.Server;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

public class ServerStartTests
{
    [Fact]
    public void StartCreatesTheApplicationThroughItsExportedFactory()
    {
        IServerApplication started = ServerHost.Start(typeof(Application).Assembly);

        Assert.IsType<Application>(started);
        Assert.Same(started, Application.Current);
    }

    [Fact]
    public void StartReadsTheModelIntoItsModuleAndGetsTheModuleFromItsFactory()
    {
        ServerHost.Start(typeof(Application).Assembly);

        IModuleDefinition module = Assert.Single(Application.Current.ApplicationDefinition.Modules);
        Assert.Equal("LightSwitchServiceApplication", module.Name);
        XElement model = Assert.Single(module.Fragments);
        XElement entitySet = model.Element("DataService").Element("EntitySet");
        // The entity set's parent element is the data service, so its name gives the first value.
        Assert.Equal(("ApplicationData", "PhoneCalls", "PhoneCall"), ((string)entitySet.Parent.Attribute("Name"), (string)entitySet.Attribute("Name"), (string)entitySet.Attribute("EntityType")));
        Assert.Equal(
            new[] { "Id", "Description", "PersonCalling", "PhoneNumber", "CallType", "MessageTakenBy", "RowVersion" },
            model.Element("EntityType").Elements("Property").Select(p => (string)p.Attribute("Name")));
        Assert.Equal("PhoneCallsListDetail", (string)model.Element("Screen").Attribute("Name"));
        // The module factory hands back the application itself, which also acts as the module.
        Assert.Same(Application.Current, ServerHost.Modules["LightSwitchServiceApplication"]);
    }

    [Fact]
    public void TheWorkspaceDataServiceAndItsImplementationComeFromTheExportedFactory()
    {
        ServerHost.Start(typeof(Application).Assembly);
        // A container of its own resolves the exported data service factory apart from the host's
        // container.
        var factory = new CompositionContainer(new AssemblyCatalog(typeof(Application).Assembly)).GetExportedValue<IDataServiceFactory>();

        var data = new DataWorkspace().ApplicationData;

        Assert.IsType<ApplicationDataService>(data);
        Assert.IsType<ApplicationDataServiceImplementation>(factory.CreateDataServiceImplementation(data));
        // DataWorkspace is not a data service, so the factory's base refuses it with an
        // ArgumentException.
        Assert.Throws<ArgumentException>(() => factory.CreateDataService(typeof(DataWorkspace)));
    }
}
