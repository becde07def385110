namespace LightSwitchApplication {
  using System.Diagnostics;
  using System.CodeDom.Compiler;
  
  /// <summary>
  /// The server side of the ApplicationData data source.
  /// </summary>
  [DebuggerNonUserCode()]
  [GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
  public sealed partial class ApplicationDataService : ApplicationData {
  }
}
