/*
 * Exposes the control's COM Draw callback as a .NET event: the explicit Draw accessors forward to
 * add_Draw and remove_Draw, and the finalizer, under the same lock, unadvises the listed sinks and
 * releases the connection point.
 */
using System;
using System.Runtime.InteropServices;
using System.Threading;

namespace vbalProgBarLib6
{
	[ComVisible(false), ComEventInterface(typeof(__vbalProgressBar), typeof(__vbalProgressBar_EventProvider)), TypeLibType(TypeLibTypeFlags.FHidden)]
	public interface __vbalProgressBar_Event
	{
		event __vbalProgressBar_DrawEventHandler Draw;
	}
	[ComImport, Guid("EE871DA8-0D7F-4DB3-862F-C9259D87E682"), CoClass(typeof(vbalProgressBarClass))]
	public interface vbalProgressBar : _vbalProgressBar, __vbalProgressBar_Event
	{
	}
	internal sealed partial class __vbalProgressBar_EventProvider
	{
		event __vbalProgressBar_DrawEventHandler __vbalProgressBar_Event.Draw
		{
			add { add_Draw(value); }
			remove { remove_Draw(value); }
		}

		~__vbalProgressBar_EventProvider()
		{
			Monitor.Enter(this);
			try
			{
				// Null before the first add and after the last remove, when nothing is left to
				// unadvise.
				if (m_ConnectionPoint == null)
				{
					return;
				}
				foreach (__vbalProgressBar_SinkHelper sinkHelper in m_aEventSinkHelpers)
				{
					m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
				}
				Marshal.ReleaseComObject(m_ConnectionPoint);
			}
			catch (Exception)
			{
			}
			finally
			{
				Monitor.Exit(this);
			}
		}
	}
}
