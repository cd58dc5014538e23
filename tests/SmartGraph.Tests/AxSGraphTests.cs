/*
 * Calls the multicaster's callback methods directly, as the control would, and checks which
 * wrapper events fire, with what sender, and how a property bag passes back through the ref
 * parameter. It also checks what the wrapper's members do when no control was ever created.
 */
using System.Collections.Generic;
using System.Windows.Forms;
using AxSmartGraph;
using VBRUN;
using Xunit;

/// <summary>
/// The wrapper without the ActiveX control, which Mono can't host: what reaches its events, and
/// what its members do with no control behind them.
/// </summary>
public class AxSGraphTests
{
    [Fact]
    public void ControlCallbacksRaiseTheWrappersEventsWithItAsSender()
    {
        var graph = new AxSGraph();
        var raised = new List<string>();
        // Each entry records the event's name and whether the sender is the wrapper itself. Click
        // and Resize surface on the wrapper as ClickEvent and ResizeEvent.
        graph.DblClick += (sender, e) => raised.Add("DblClick " + (sender == graph));
        graph.ClickEvent += (sender, e) => raised.Add("ClickEvent " + (sender == graph));
        graph.ResizeEvent += (sender, e) => raised.Add("ResizeEvent " + (sender == graph));
        graph.InitProperties += (sender, e) => raised.Add("InitProperties " + (sender == graph));
        var control = new AxSGraphEventMulticaster(graph);

        control.DblClick();
        control.Click();
        control.Resize();
        control.InitProperties();

        // The expected order matches the call order above. So if any callback raised a second
        // event or the wrong one, the list would differ.
        Assert.Equal(new[] { "DblClick True", "ClickEvent True", "ResizeEvent True", "InitProperties True" }, raised);
    }

    [Fact]
    public void PropertyBagHandlersHandTheirBagBackThroughTheRefParameter()
    {
        var graph = new AxSGraph();
        PropertyBag bag = new PropertyBag(), seen = null, replacement = new PropertyBag();
        // The read handler records the bag it was given and assigns a different one; the write
        // handler sets the bag to null.
        graph.ReadProperties += (sender, e) => { seen = e.propBag; e.propBag = replacement; };
        graph.WriteProperties += (sender, e) => e.propBag = null;
        var control = new AxSGraphEventMulticaster(graph);
        var original = bag;

        control.ReadProperties(ref bag);
        Assert.Same(original, seen);
        // Finding the replacement in the local variable shows that the handler's assignment comes
        // back out through the multicaster's ref parameter.
        Assert.Same(replacement, bag);

        control.WriteProperties(ref bag);
        Assert.Null(bag);
    }

    [Fact]
    public void MembersWithoutAControlThrowInvalidActiveXState()
    {
        var graph = new AxSGraph();

        Assert.Throws<AxHost.InvalidActiveXStateException>(() => graph.ANALYZE());
        // Both a method call and a property setter are expected to throw, because the wrapper has
        // no control instance behind it.
        Assert.Throws<AxHost.InvalidActiveXStateException>(() => graph.Value = 50);
    }
}
