/*
 * Checks the event provider against hand-written connection-point fakes: Container hands out one
 * Point, Point keeps advised sinks by cookie, and Fire calls Draw on every sink as the control
 * would. The tests cover advising on the source interface GUID, removing one of two handlers, and
 * Dispose unadvising the rest.
 */
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices.ComTypes;
using vbalProgBarLib6;
using Xunit;

// A connection-point container and point written for the test: there is no COM here.
// The last remove releases the connection point as a COM object, which only a real COM
// object allows, so it is not tested.
public class EventProviderTests
{
	private sealed class Point : IConnectionPoint
	{
		public readonly Dictionary<int, object> Sinks = new Dictionary<int, object>();
		/// <summary>
		/// Cookies start at 101 and rise by one per Advise, so two adds give 101 and 102.
		/// </summary>
		private int next = 100;
		public void Advise(object pUnkSink, out int pdwCookie) { pdwCookie = ++next; Sinks.Add(pdwCookie, pUnkSink); }
		public void Unadvise(int dwCookie) { Sinks.Remove(dwCookie); }
		public void GetConnectionInterface(out Guid pIID) { throw new NotSupportedException(); }
		public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC) { throw new NotSupportedException(); }
		public void EnumConnections(out IEnumConnections ppEnum) { throw new NotSupportedException(); }
	}

	private sealed class Container : IConnectionPointContainer
	{
		public readonly Point Point = new Point();
		public Guid Asked;
		/// <summary>
		/// Records the requested GUID so a test can check which interface Init asked for.
		/// </summary>
		public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP) { Asked = riid; ppCP = Point; }
		public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum) { throw new NotSupportedException(); }
	}

	private static void Fire(Point point, int hdc)
	{
		// Iterates a copy so a handler that changes the sinks cannot break the enumeration.
		foreach (object sink in new List<object>(point.Sinks.Values))
			((__vbalProgressBar)sink).Draw(hdc, 1, 2, 3, 4, true);
	}

	[Fact]
	public void DrawHandlerIsAdvisedOnTheSourceInterfaceAndReceivesTheCall()
	{
		var container = new Container();
		__vbalProgressBar_Event events = new __vbalProgressBar_EventProvider(container);
		var calls = new List<string>();
		__vbalProgressBar_DrawEventHandler handler = (hdc, l, t, w, h, d) => calls.Add($"{hdc} {l} {t} {w} {h} {d}");

		events.Draw += handler;

		Assert.Equal(typeof(__vbalProgressBar).GUID, container.Asked);
		Assert.Single(container.Point.Sinks);
		Fire(container.Point, 7);
		// The bool argument formats as True, giving the expected string.
		Assert.Equal(new[] { "7 1 2 3 4 True" }, calls);
	}

	[Fact]
	public void RemovingOneHandlerUnadvisesOnlyItsCookie()
	{
		var container = new Container();
		__vbalProgressBar_Event events = new __vbalProgressBar_EventProvider(container);
		var calls = new List<string>();
		__vbalProgressBar_DrawEventHandler first = (hdc, l, t, w, h, d) => calls.Add("first");
		__vbalProgressBar_DrawEventHandler second = (hdc, l, t, w, h, d) => calls.Add("second");
		events.Draw += first;
		events.Draw += second;

		// Only one of two sinks goes, so remove_Draw keeps the connection point and never reaches
		// the release.
		events.Draw -= first;

		Assert.Single(container.Point.Sinks);
		Fire(container.Point, 1);
		Assert.Equal(new[] { "second" }, calls);
	}

	[Fact]
	public void DisposeUnadvisesEverySinkStillAdvised()
	{
		var container = new Container();
		var provider = new __vbalProgressBar_EventProvider(container);
		__vbalProgressBar_Event events = provider;
		events.Draw += (hdc, l, t, w, h, d) => { };
		events.Draw += (hdc, l, t, w, h, d) => { };

		// Unadvise runs for both sinks before the release; releasing this managed point throws,
		// and the finalizer body's empty catch absorbs it, so Dispose returns normally.
		provider.Dispose();

		Assert.Empty(container.Point.Sinks);
	}
}
