namespace LightSwitchApplication.Implementation {
  using Microsoft.LightSwitch;
  using Microsoft.LightSwitch.Model;
  using Microsoft.LightSwitch.ServerGenerated;
  using System.ComponentModel;
  using System.ComponentModel.Composition;
  using System.Diagnostics;
  using System.CodeDom.Compiler;
  
  /// <summary>
  /// Application specific implementation of the <see cref="Microsoft.LightSwitch.ServerGenerated.IServerApplicationFactory"/> interface.
  /// </summary>
  [Export(typeof(IServerApplicationFactory))]
  [PartCreationPolicy(CreationPolicy.Shared)]
  [DebuggerNonUserCode()]
  [GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
  [EditorBrowsable(EditorBrowsableState.Never)]
  public sealed class ApplicationFactory : Microsoft.LightSwitch.ServerGenerated.Implementation.ServerApplicationFactory {
    
    /// <summary>
    /// Create the application instance.
    /// </summary>
    /// <param name="applicationDefinition">The application definition to use to create the associated application instance.</param>
    /// <param name="logicDispatcher">The dispatcher to use to invoke server logic on and post results back to.</param>
    protected override Microsoft.LightSwitch.Server.IServerApplication CreateApplication(IServiceApplicationDefinition applicationDefinition, Microsoft.LightSwitch.Threading.IDispatcher logicDispatcher) {
      return new Application(applicationDefinition, logicDispatcher);
    }
  }
}
