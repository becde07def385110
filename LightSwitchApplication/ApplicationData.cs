namespace LightSwitchApplication
{
    using System.Diagnostics;
    using Microsoft.LightSwitch.Framework;
    using Microsoft.LightSwitch.Framework.Base;

    /// <summary>
    /// LightSwitch data service type for the ApplicationData Data Source.
    /// </summary>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
    public class ApplicationData : DataService<ApplicationData>
    {
        /// <summary>
        /// Gets the PhoneCalls entity set.
        /// </summary>
        [DebuggerNonUserCode]
        [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
        public EntitySet<PhoneCall> PhoneCalls
        {
            get
            {
                return this.GetEntitySet<PhoneCall>();
            }
        }
    }
}
