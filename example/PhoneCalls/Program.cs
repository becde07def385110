// The application's start: a console host that does the runtime's part. It starts the application, adds
// and saves the calls of the file named on its command line (one a line:
// CallType;PersonCalling;PhoneNumber;Description), opens the PhoneCallsListDetail screen and prints it.
using System;
using System.IO;
using LightSwitchApplication;
using Microsoft.LightSwitch.Client;
using Microsoft.LightSwitch.Server;

if (args.Length != 1)
{
    Console.Error.WriteLine("usage: PhoneCalls CALLS-FILE");
    return 2;
}

ServerHost.Start(typeof(Application).Assembly);
var workspace = new DataWorkspace();
foreach (string line in File.ReadAllLines(args[0]))
{
    if (line.Length == 0)
    {
        continue;
    }
    string[] fields = line.Split(';');
    PhoneCall call = workspace.ApplicationData.PhoneCalls.AddNew();
    call.CallType = fields[0];
    call.PersonCalling = fields[1];
    call.PhoneNumber = fields[2];
    call.Description = fields[3];
}
workspace.ApplicationData.SaveChanges();

PhoneCallsListDetail screen = ScreenHost.Open<PhoneCallsListDetail>();
Console.WriteLine("PhoneCalls");
foreach (PhoneCall call in screen.PhoneCalls)
{
    Console.WriteLine($"  {call.Id}: {call.CallType}; {call.PersonCalling}; {call.PhoneNumber}; {call.Description}; message taken by {call.MessageTakenBy}");
}
Console.WriteLine($"Sales calls:   {screen.CountOfSales} ({screen.PercentOfSalesCalls})");
Console.WriteLine($"Service calls: {screen.CountOfService} ({screen.PercentOfServiceCalls})");
Console.WriteLine($"Other calls:   {screen.CountOfOther} ({screen.PercentOfOtherCalls})");
return 0;
