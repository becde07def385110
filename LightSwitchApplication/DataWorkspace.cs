namespace LightSwitchApplication
{
    using System.Diagnostics;
    using Microsoft.LightSwitch.Framework.Base;

    /// <summary>
    /// The DataWorkspace class gives access to the data sources of the application.
    /// </summary>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
    public sealed class DataWorkspace : DataWorkspaceBase
    {
        /// <summary>
        /// Gets the ApplicationData data source.
        /// </summary>
        [DebuggerNonUserCode]
        [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
        public ApplicationData ApplicationData
        {
            get
            {
                return this.GetDataService<ApplicationData>();
            }
        }
    }
}
