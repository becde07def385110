namespace LightSwitchApplication.Implementation {
  using Microsoft.LightSwitch;
  using Microsoft.LightSwitch.Model;
  using Microsoft.LightSwitch.Framework.Base;
  using System.ComponentModel;
  using System.ComponentModel.Composition;
  using System.Diagnostics;
  using System.CodeDom.Compiler;
  
  /// <summary>
  /// Application specific implementation of the <see cref="Microsoft.LightSwitch.Framework.Base.ModuleFactory"/> class.
  /// </summary>
  [ModuleFactory("LightSwitchServiceApplication")]
  [Export(typeof(IModuleFactory))]
  [PartCreationPolicy(CreationPolicy.Shared)]
  [DebuggerNonUserCode()]
  [GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
  [EditorBrowsable(EditorBrowsableState.Never)]
  public sealed class ModuleFactory : Microsoft.LightSwitch.Framework.Base.ModuleFactory {
    
    /// <summary>
    /// Gets the application module instance.
    /// </summary>
    /// <param name="moduleDefinition">
    /// The module definition object that will be associated with the resulting module instance.
    /// </param>
    /// <returns>Returns the application module.</returns>
    public override IModule GetModule(IModuleDefinition moduleDefinition) {
      return Application.Current;
    }
  }
}
