namespace LightSwitchApplication.Implementation {
  using Microsoft.LightSwitch;
  using System.Diagnostics;
  using System.CodeDom.Compiler;
  
  /// <summary>
  /// The storage behind the <see cref="ApplicationData"/> data service: the intrinsic database.
  /// </summary>
  [DebuggerNonUserCode()]
  [GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
  public sealed class ApplicationDataServiceImplementation : Microsoft.LightSwitch.ServerGenerated.Implementation.DataServiceImplementation {
    
    public ApplicationDataServiceImplementation(IDataService dataService)
      : base(dataService) {
    }
  }
}
