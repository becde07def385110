namespace LightSwitchApplication {
  using Microsoft.LightSwitch.Model;
  using Microsoft.LightSwitch.Server;
  using Microsoft.LightSwitch.Threading;
  using System.Diagnostics;
  using System.CodeDom.Compiler;
  
  /// <summary>
  /// The running application: the server application, its module and its <see cref="Microsoft.LightSwitch.IApplication{DataWorkspace}"/>.
  /// </summary>
  [DebuggerNonUserCode()]
  [GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
  public sealed class Application : ServerApplication<DataWorkspace> {
    
    /// <summary>
    /// Creates the application instance.
    /// </summary>
    /// <param name="applicationDefinition">The application definition associated with this application instance.</param>
    /// <param name="logicDispatcher">The dispatcher to use to invoke server logic on and post results back to.</param>
    public Application(IServiceApplicationDefinition applicationDefinition, IDispatcher logicDispatcher)
      : base(applicationDefinition, logicDispatcher) {
    }
    
    /// <summary>
    /// Gets the running application.
    /// </summary>
    public static Application Current {
      get {
        return (Application)ServerHost.Application;
      }
    }
  }
}
