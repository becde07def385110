namespace ApplicationData.Implementation {
  using System.Diagnostics;
  using System.CodeDom.Compiler;
  
  /// <summary>
  /// The stored form of a <see cref="global::LightSwitchApplication.PhoneCall"/>, holding its seven properties.
  /// </summary>
  [DebuggerNonUserCode()]
  [GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "11.0.0.0")]
  public sealed class PhoneCall : global::LightSwitchApplication.PhoneCall.DetailsClass.IImplementation {
    
    public int Id { get; set; }
    
    public string Description { get; set; }
    
    public string PersonCalling { get; set; }
    
    public string PhoneNumber { get; set; }
    
    public string CallType { get; set; }
    
    public string MessageTakenBy { get; set; }
    
    public byte[] RowVersion { get; set; }
  }
}
