namespace LightSwitchApplication.Implementation {
  using System;
  using System.ComponentModel.Composition;
  using System.Diagnostics;
  using System.CodeDom.Compiler;
  using Microsoft.LightSwitch;
  using Microsoft.LightSwitch.Threading;
  using Microsoft.LightSwitch.Runtime;
  using Microsoft.LightSwitch.Model;
  using Microsoft.LightSwitch.Internal;
  using Microsoft.LightSwitch.Server;
  
  /// <summary>
  /// Application specific data service implementation of the <see cref="DataServiceFactoryBase"/> class.
  /// Generated for use by the <see cref="IDataService"/> instances.
  /// </summary>
  [PartCreationPolicy(CreationPolicy.Shared)]
  [Export(typeof(IDataServiceFactory))]
  [DebuggerNonUserCode()]
  [GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
  public class DataServiceFactory : Microsoft.LightSwitch.ServerGenerated.Implementation.DataServiceFactory {
    
    /// <summary>
    /// Creates the specified <see cref="IDataService"/> implementation instance based on its <paramref name="dataServiceType"/>.
    /// </summary>
    /// <param name="dataServiceType">The type of the data service to create.</param>
    /// <returns>The created <see cref="IDataService"/> instance.</returns>
    protected override IDataService CreateDataService(Type dataServiceType) {
      {
        if (dataServiceType == typeof(ApplicationData)) {
          return new ApplicationDataService();
        }
      }
      return base.CreateDataService(dataServiceType);
    }
    
    /// <summary>
    /// Creates the specified <see cref="IDataServiceImplementation"/> implementation instance based on the type of the <see cref="IDataService"/> it references.
    /// </summary>
    /// <param name="dataService">The <see cref="IDataService"/> to create the <see cref="IDataServiceImplementation"/> instance for.</param>
    /// <typeparam name="TDataService">The specific type of the <see cref="IDataService"/> implementation.</typeparam>
    /// <returns>The created <see cref="IDataServiceImplementation"/> instance.</returns>
    protected override IDataServiceImplementation CreateDataServiceImplementation<TDataService>(TDataService dataService) {
      {
        if (typeof(TDataService) == typeof(ApplicationData)) {
          return new ApplicationDataServiceImplementation(dataService);
        }
      }
      return base.CreateDataServiceImplementation<TDataService>(dataService);
    }
  }
}
