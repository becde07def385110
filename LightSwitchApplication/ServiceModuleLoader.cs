namespace LightSwitchApplication {
  using System;
  using System.Collections.Generic;
  using System.Diagnostics;
  using System.Resources;
  using System.Reflection;
  using System.ComponentModel;
  using System.ComponentModel.Composition;
  using System.IO;
  using Microsoft.LightSwitch.Runtime;
  using Microsoft.LightSwitch.Model;
  using System.CodeDom.Compiler;
  
  /// <summary>
  /// Provides module loader capable of loading the model fragments for this module.
  /// </summary>
  [System.ComponentModel.Composition.ExportAttribute(typeof(IModuleDefinitionLoader))]
   [GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0"), DebuggerNonUserCode()]
   [ModuleDefinitionLoader("LightSwitchServiceApplication")]
   [EditorBrowsable(EditorBrowsableState.Never)]
   public class ServiceModuleLoader: IModuleDefinitionLoader {
    
    /// <summary>
    /// Gets the resources associated with the model assembly; this module provides none.
    /// </summary>
    public System.Resources.ResourceManager GetModelResourceManager() {
      return null;
    }
    
    /// <summary>
    /// Gets the model fragments embedded in the assembly.
    /// </summary>
    /// <returns>A list of fragment streams.</returns>
    public IEnumerable<Stream> LoadModelFragments() { 
        Assembly executing = Assembly.GetExecutingAssembly();
        List<Stream> streams = new List<Stream>();
        foreach(string resourceName in executing.GetManifestResourceNames())
        {
            if(resourceName.EndsWith(".lsml", StringComparison.OrdinalIgnoreCase))
            {
                streams.Add(executing.GetManifestResourceStream(resourceName));
            }
        }
        return streams;
    }
  }
}
