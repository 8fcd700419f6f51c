// Adds a handler to the contact list's events, lets the stand-in control raise CustomEvent and
// DoubleClick, and prints what the handlers got. On Windows with COM the runtime creates the event
// provider over the real control; here the program does that part itself, over the stand-in.
using System;
using System.Runtime.InteropServices;
using SKYPECONTACTSLib;
using SkypeContactsStandIn;

internal class Program
{
    private class Contact : SKYPE4COMLib.User
    {
        public override string ToString() => "a contact";
    }

    private static void Main()
    {
        var control = new SkypeContactsControl(typeof(_DSkypeContactListEvents).GUID);
        var attribute = (ComEventInterfaceAttribute)Attribute.GetCustomAttribute(typeof(_DSkypeContactListEvents_Event), typeof(ComEventInterfaceAttribute));
        var events = (_DSkypeContactListEvents_Event)Activator.CreateInstance(attribute.EventProvider, control);

        events.CustomEvent += (id, users) => Console.WriteLine("CustomEvent received: Id = " + id);
        events.DoubleClick += user => Console.WriteLine("DoubleClick received on " + user);

        Console.WriteLine("Control raises CustomEvent(\"send-file\") and DoubleClick");
        control.Raise(5, "send-file", null);
        control.Raise(7, new Contact());
        ((IDisposable)events).Dispose();
    }
}
