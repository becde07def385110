namespace LightSwitchApplication.Implementation {
  using System;
  using System.ComponentModel.Composition;
  using System.Diagnostics;
  using Microsoft.LightSwitch.Runtime;
  using Microsoft.LightSwitch.Internal;
  using System.CodeDom.Compiler;
  
  /// <summary>
  /// Provides consumable access to a merged dictionary containing all of the implementation type mappings
  /// for all modules.
  /// </summary>
  [Export(typeof(ITypeMappingProvider))]
  [DebuggerNonUserCode()]
  [PartCreationPolicy(CreationPolicy.Shared)]
  [GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
  public class __TypeMapping : ITypeMappingProvider {
    Type ITypeMappingProvider.GetImplementationType(Type definitionType) {
      if (typeof(PhoneCall) == definitionType) {
        return typeof(global::ApplicationData.Implementation.PhoneCall);
      }
      return null;
    }
  }
}
