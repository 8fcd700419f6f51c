/*
 * Runs the event providers over SkypeContactsControl in place of a real ActiveX control. Events<T>
 * does what the runtime would: it reads ComEventInterface from the events interface and creates
 * the named provider with the control as its only argument. Handlers append a tag and their
 * arguments to the received list, and the control raises events by DispId. Each test then compares
 * that flat list with the expected sequence. Besides delivery, the tests cover removal, Dispose,
 * and whether the classes carry the DispIds of their dispatch interfaces.
 */
using System;
using System.Collections.Generic;
using System.Reflection;
using System.Runtime.InteropServices;
using SKYPE4COMLib;
using SKYPECONTACTSLib;
using SkypeContactsStandIn;
using Xunit;

public class EventProviderTests
{
    /// <summary>
    /// These are empty implementations of the stub interfaces, so each instance is a distinct
    /// reference that Assert.Equal matches only against itself.
    /// </summary>
    private class Contact : User
    {
    }

    private class Contacts : UserCollection
    {
    }

    private class PhoneCall : Call
    {
    }

    /// <summary>
    /// These are instance fields, and xUnit builds a fresh test class for each test, so received
    /// starts empty every time.
    /// </summary>
    private readonly Contact user = new Contact();
    private readonly Contacts users = new Contacts();
    private readonly PhoneCall call = new PhoneCall();
    private readonly List<object> received = new List<object>();

    // The runtime's part: the provider that the events interface names, created over the control.
    private static T Events<T>(SkypeContactsControl control)
    {
        // If T carries no ComEventInterfaceAttribute, this returns null and the next line throws
        // NullReferenceException.
        var attribute = (ComEventInterfaceAttribute)Attribute.GetCustomAttribute(typeof(T), typeof(ComEventInterfaceAttribute));
        return (T)Activator.CreateInstance(attribute.EventProvider, control);
    }

    [Fact]
    public void ListEvents_ReachTheirHandlers_WithTheirArguments()
    {
        // The control is built with the sink interface's IID, the only one its FindConnectionPoint
        // accepts; any other IID gets CONNECT_E_NOCONNECTION.
        var control = new SkypeContactsControl(typeof(_DSkypeContactListEvents).GUID);
        var events = Events<_DSkypeContactListEvents_Event>(control);
        events.SelectionChange += selected => received.AddRange(new object[] { "SelectionChange", selected });
        events.OnlineStatusChange += (who, status) => received.AddRange(new object[] { "OnlineStatusChange", who, status });
        events.CallStatusChange += (which, status) => received.AddRange(new object[] { "CallStatusChange", which, status });
        events.ConnectionStatus += connected => received.AddRange(new object[] { "ConnectionStatus", connected });
        events.CustomEvent += (id, selected) => received.AddRange(new object[] { "CustomEvent", id, selected });
        events.LoadingFinished += () => received.Add("LoadingFinished");
        events.DoubleClick += who => received.AddRange(new object[] { "DoubleClick", who });
        events.ReturnClick += who => received.AddRange(new object[] { "ReturnClick", who });
        events.EscClick += () => received.Add("EscClick");

        // DispIds 1 to 9 follow the order of the handlers above. For example, Raise(2, user,
        // (TOnlineStatus)2) calls the sink's OnlineStatusChange, whose handler appends
        // "OnlineStatusChange", user and the status 2.
        control.Raise(1, users);
        control.Raise(2, user, (TOnlineStatus)2);
        control.Raise(3, call, (TCallStatus)7);
        // The int 1 is boxed into received and compared by value, so it matches the expected boxed
        // 1.
        control.Raise(4, 1);
        control.Raise(5, "invite", users);
        control.Raise(6);
        control.Raise(7, user);
        control.Raise(8, user);
        control.Raise(9);

        Assert.Equal(new object[]
        {
            "SelectionChange", users, "OnlineStatusChange", user, (TOnlineStatus)2, "CallStatusChange", call, (TCallStatus)7,
            "ConnectionStatus", 1, "CustomEvent", "invite", users, "LoadingFinished", "DoubleClick", user, "ReturnClick", user, "EscClick"
        }, received);
    }

    [Fact]
    public void ComboEvents_ReachTheirHandlers_WithTheirArguments()
    {
        var control = new SkypeContactsControl(typeof(_DSkypeContactComboEvents).GUID);
        var events = Events<_DSkypeContactComboEvents_Event>(control);
        events.SelectionChange += who => received.AddRange(new object[] { "SelectionChange", who });
        events.OnlineStatusChange += (who, status) => received.AddRange(new object[] { "OnlineStatusChange", who, status });
        events.CallStatusChange += (which, status) => received.AddRange(new object[] { "CallStatusChange", which, status });
        events.ConnectionStatus += connected => received.AddRange(new object[] { "ConnectionStatus", connected });
        events.LoadingFinished += () => received.Add("LoadingFinished");

        // The combo's SelectionChange takes one user, so DispId 1 is raised with user rather than
        // users.
        control.Raise(1, user);
        control.Raise(2, user, (TOnlineStatus)1);
        control.Raise(3, call, (TCallStatus)3);
        control.Raise(4, 0);
        control.Raise(5);

        Assert.Equal(new object[]
        {
            "SelectionChange", user, "OnlineStatusChange", user, (TOnlineStatus)1, "CallStatusChange", call, (TCallStatus)3,
            "ConnectionStatus", 0, "LoadingFinished"
        }, received);
    }

    [Fact]
    public void Remove_DetachesOnlyThatHandler_IgnoresOneNeverAdded_AndTheLastOneHitsReleaseComObject()
    {
        var list = new SkypeContactsControl(typeof(_DSkypeContactListEvents).GUID);
        var listEvents = Events<_DSkypeContactListEvents_Event>(list);
        _DSkypeContactListEvents_DoubleClickEventHandler first = who => received.Add("first");
        _DSkypeContactListEvents_DoubleClickEventHandler second = who => received.Add("second");
        listEvents.DoubleClick += first;
        listEvents.DoubleClick += second;
        // After this only second is attached. Removing a fresh lambda that was never added changes
        // nothing and throws nothing, so Raise(7) appends just "second".
        listEvents.DoubleClick -= first;
        listEvents.DoubleClick -= who => received.Add("never added");
        list.Raise(7, user);

        var combo = new SkypeContactsControl(typeof(_DSkypeContactComboEvents).GUID);
        var comboEvents = Events<_DSkypeContactComboEvents_Event>(combo);
        _DSkypeContactComboEvents_LoadingFinishedEventHandler third = () => received.Add("third");
        _DSkypeContactComboEvents_LoadingFinishedEventHandler fourth = () => received.Add("fourth");
        comboEvents.LoadingFinished += third;
        comboEvents.LoadingFinished += fourth;
        // Here the later handler is removed, leaving third, so Raise(5) appends "third".
        comboEvents.LoadingFinished -= fourth;
        comboEvents.LoadingFinished -= () => received.Add("never added");
        combo.Raise(5);

        Assert.Equal(new object[] { "second", "third" }, received);

        // Removing the last handler unadvises its sink, then releases the connection point with
        // Marshal.ReleaseComObject, which throws here: the stand-in's connection point is no COM object.
        Assert.Throws<ArgumentException>(() => listEvents.DoubleClick -= second);
        Assert.Throws<ArgumentException>(() => comboEvents.LoadingFinished -= third);
        // Neither raise finds a sink, so received keeps exactly its two entries.
        list.Raise(7, user);
        combo.Raise(5);
        Assert.Equal(2, received.Count);
    }

    [Fact]
    public void Dispose_DetachesEveryHandlerStillAttached()
    {
        var list = new SkypeContactsControl(typeof(_DSkypeContactListEvents).GUID);
        var listEvents = Events<_DSkypeContactListEvents_Event>(list);
        listEvents.EscClick += () => received.Add("EscClick");
        listEvents.ConnectionStatus += connected => received.Add("ConnectionStatus");
        var combo = new SkypeContactsControl(typeof(_DSkypeContactComboEvents).GUID);
        var comboEvents = Events<_DSkypeContactComboEvents_Event>(combo);
        comboEvents.SelectionChange += who => received.Add("SelectionChange");

        ((IDisposable)listEvents).Dispose();
        ((IDisposable)comboEvents).Dispose();
        // With no sinks left, Raise loops over an empty list on each call, so none of the three
        // events reaches a handler.
        list.Raise(9);
        list.Raise(4, 1);
        combo.Raise(1, user);

        Assert.Empty(received);
    }

    [Theory]
    [InlineData(typeof(SkypeContactList), typeof(_DSkypeContactList), typeof(SkypeContactListClass))]
    [InlineData(typeof(SkypeContactCombo), typeof(_DSkypeContactCombo), typeof(SkypeContactComboClass))]
    public void ControlMethods_AreJoinedToTheirClass_UnderTheDispIdsOfTheDispatchInterface(Type control, Type dispatch, Type coClass)
    {
        // The CoClass attribute must name the class, and the class must implement the control
        // interface that names it.
        Assert.Equal(coClass, ((CoClassAttribute)Attribute.GetCustomAttribute(control, typeof(CoClassAttribute))).CoClass);
        Assert.True(control.IsAssignableFrom(coClass));
        foreach (MethodInfo method in dispatch.GetMethods())
        {
            // Each dispatch method must exist by name on the class with the same DispId. A missing
            // method or DispId makes this throw NullReferenceException, and an overloaded name
            // throws AmbiguousMatchException.
            Assert.Equal(method.GetCustomAttribute<DispIdAttribute>().Value, coClass.GetMethod(method.Name).GetCustomAttribute<DispIdAttribute>().Value);
        }
    }
}
