/*
 * Declares the COM-facing types of a progress bar control and connects its Draw callback to .NET
 * handlers. _vbalProgressBar and vbalProgressBarClass map property accessors onto a COM object
 * whose member bodies the runtime supplies, while __vbalProgressBar is the dispatch interface the
 * control calls back on. For each handler added, __vbalProgressBar_EventProvider creates a
 * __vbalProgressBar_SinkHelper, advises it on a connection point it looks up lazily through the
 * container, and keeps it with its cookie in a list. Removing a handler unadvises the first
 * matching sink, and removing the last one releases the connection point so the next add looks it
 * up again.
 */
using System;
using System.Collections;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Threading;
using stdole;

namespace vbalProgBarLib6
{
	/// <summary>
	/// Sink object handed to the connection point; with no class interface, COM sees only
	/// __vbalProgressBar, so the control's Draw calls land in Draw below.
	/// </summary>
	[TypeLibType(TypeLibTypeFlags.FHidden)]
	[ClassInterface(ClassInterfaceType.None)]
	public sealed class __vbalProgressBar_SinkHelper : __vbalProgressBar
	{
		/// <summary>
		/// Set by add_Draw after Advise, and matched by delegate equality in remove_Draw.
		/// </summary>
		public __vbalProgressBar_DrawEventHandler m_DrawDelegate;

		/// <summary>
		/// Cookie written by Advise through its out parameter; Unadvise needs it to detach this
		/// exact sink.
		/// </summary>
		public int m_dwCookie;

		/// <summary>
		/// A call arriving between Advise and the delegate assignment finds the delegate null and
		/// is dropped without error.
		/// </summary>
		public void Draw(int hdc, int lLeft, int lTop, int lWidth, int lHeight, bool bDoDefault)
		{
			if (m_DrawDelegate != null)
			{
				m_DrawDelegate(hdc, lLeft, lTop, lWidth, lHeight, bDoDefault);
			}
		}

		internal __vbalProgressBar_SinkHelper()
		{
		}
	}
	internal sealed partial class __vbalProgressBar_EventProvider : __vbalProgressBar_Event, IDisposable
	{
		/// <summary>
		/// Set once by the constructor from the wrapped control; Init asks it for the connection
		/// point.
		/// </summary>
		private IConnectionPointContainer m_ConnectionPointContainer;

		/// <summary>
		/// One sink per added handler, in add order; null until the first add and again after the
		/// last remove.
		/// </summary>
		private ArrayList m_aEventSinkHelpers;

		/// <summary>
		/// Set together with m_aEventSinkHelpers by Init and cleared together with it by the last
		/// remove_Draw; add_Draw tests it to decide whether Init must run.
		/// </summary>
		private IConnectionPoint m_ConnectionPoint;

		/// <summary>
		/// Looks up the connection point by the GUID of the __vbalProgressBar source interface,
		/// then starts an empty sink list; if FindConnectionPoint throws, the list is not created
		/// and the exception leaves add_Draw after its lock is released.
		/// </summary>
		private void Init()
		{
			Guid riid = typeof(__vbalProgressBar).GUID;
			m_ConnectionPointContainer.FindConnectionPoint(ref riid, out m_ConnectionPoint);
			m_aEventSinkHelpers = new ArrayList();
		}

		/// <summary>
		/// Each call advises a new sink, even for a delegate already added, so adding the same
		/// handler twice makes two sinks and the handler runs twice per Draw.
		/// </summary>
		public void add_Draw(__vbalProgressBar_DrawEventHandler handler)
		{
			// Locks the provider itself, the same lock remove_Draw and the finalizer take, so the
			// list and the connection point change together.
			Monitor.Enter(this);
			try
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				__vbalProgressBar_SinkHelper sink = new __vbalProgressBar_SinkHelper();
				// Advise runs before the sink is listed: if it throws, nothing is added and the
				// list still matches what the connection point holds.
				m_ConnectionPoint.Advise(sink, out sink.m_dwCookie);
				sink.m_DrawDelegate = handler;
				m_aEventSinkHelpers.Add(sink);
			}
			finally
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Removes at most one sink, the first whose delegate equals handler; a handler that was
		/// never added, or a call before any add, changes nothing.
		/// </summary>
		public void remove_Draw(__vbalProgressBar_DrawEventHandler handler)
		{
			Monitor.Enter(this);
			try
			{
				if (m_aEventSinkHelpers != null)
				{
					// count is taken before RemoveAt, so count <= 1 below means the sink just
					// removed was the last one. Example: with two sinks, removing one leaves the
					// point advised; removing the other then sees count 1 and releases it.
					int count = m_aEventSinkHelpers.Count;
					for (int num = 0; num < count; num++)
					{
						__vbalProgressBar_SinkHelper sinkHelper = (__vbalProgressBar_SinkHelper)m_aEventSinkHelpers[num];
						if (sinkHelper.m_DrawDelegate != null && sinkHelper.m_DrawDelegate.Equals(handler))
						{
							m_aEventSinkHelpers.RemoveAt(num);
							m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
							if (count <= 1)
							{
								// Dropping both fields sends the next add_Draw back through Init,
								// which looks up the connection point again.
								Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							// The loop must stop here, because its bound is the count taken before
							// the list shrank.
							break;
						}
					}
				}
			}
			finally
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// The cast throws InvalidCastException unless RCWObj implements IConnectionPointContainer;
		/// no connection point is requested until the first add_Draw.
		/// </summary>
		public __vbalProgressBar_EventProvider(object RCWObj)
		{
			m_ConnectionPointContainer = (IConnectionPointContainer)RCWObj;
		}

		/// <summary>
		/// Runs the finalizer body through reflection, which unadvises the listed sinks and
		/// releases the connection point, then suppresses finalization so that body does not run a
		/// second time on collection.
		/// </summary>
		public void Dispose()
		{
			GetType().GetMethod("Finalize", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(this, null);
			GC.SuppressFinalize(this);
		}
	}
	/// <summary>
	/// Enum members carry no explicit values, so each enum numbers from zero in declaration order;
	/// for example epbaFlat is 0 and epba3D is 2.
	/// </summary>
	[Guid("DB54A154-FC79-43C3-9164-E1F5D2664E13")]
	public enum EVPRGAppearanceConstants
	{
		epbaFlat,
		epba3DThin,
		epba3D
	}
	[Guid("AF5750CE-C627-4A69-B0BE-08BD1D920A02")]
	public enum EVPRGBorderStyleConstants
	{
		epbsNone,
		epbsInset,
		epbsRaised
	}
	[Guid("67A951D5-3371-4471-AE61-9DCEEFADF1B2")]
	public enum EVPRGHorizontalTextAlignConstants
	{
		epbthLeft,
		epbthCenter,
		epbthRight
	}
	[Guid("99E132F7-450C-4381-987F-CEF79733E2CC")]
	public enum EVPRGPictureModeConstants
	{
		epbpStretch,
		epbpTile
	}
	[Guid("9A57EF0F-B47A-4394-B9EF-BFF642F98EB0")]
	public enum EVPRGVerticalTextAlignConstants
	{
		epbtvTop,
		epbtvVCenter,
		epbtvBottom
	}
	/// <summary>
	/// Dispatch-only callback interface the control raises Draw on; its GUID is what Init passes to
	/// FindConnectionPoint, and __vbalProgressBar_SinkHelper implements it.
	/// </summary>
	[ComImport, Guid("21752BBB-B694-41B7-B7B9-7AB33875CC76"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
	public interface __vbalProgressBar
	{
		[DispId(1), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), PreserveSig]
		void Draw([In] int hdc, [In] int lLeft, [In] int lTop, [In] int lWidth, [In] int lHeight, [In] bool bDoDefault);
	}
	/// <summary>
	/// Matches the parameters of __vbalProgressBar.Draw one for one, so the sink passes its
	/// arguments straight through.
	/// </summary>
	[ComVisible(false)]
	public delegate void __vbalProgressBar_DrawEventHandler([In] int hdc, [In] int lLeft, [In] int lTop, [In] int lWidth, [In] int lHeight, [In] bool bDoDefault);
	/// <summary>
	/// Dual interface of the control; it shares its GUID with vbalProgressBar, which adds the Draw
	/// event on top of it.
	/// </summary>
	[ComImport, Guid("EE871DA8-0D7F-4DB3-862F-C9259D87E682"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
	public interface _vbalProgressBar
	{
		[SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(1745027080)]
		[return: ComAliasName("stdole.OLE_COLOR")]
		uint get_BackColor();

		/// <summary>
		/// The value goes in by reference, so the COM setter receives a pointer to the caller's
		/// variable.
		/// </summary>
		[SpecialName, DispId(1745027080), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void set_BackColor([In][Out][ComAliasName("stdole.OLE_COLOR")] ref uint p0);

		[SpecialName, DispId(1745027079), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: ComAliasName("stdole.OLE_COLOR")]
		uint get_ForeColor();

		[DispId(1745027079), SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void set_ForeColor([In][Out][ComAliasName("stdole.OLE_COLOR")] ref uint p0);

		[SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(1745027078)]
		[return: MarshalAs(UnmanagedType.Interface)]
		IFont get_Font();

		[DispId(1745027078), SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void set_Font([In][Out][MarshalAs(UnmanagedType.Interface)] ref IFont p0);

		/// <summary>
		/// set_Font and let_Font share get_Font's dispatch id; they are the by-reference and
		/// by-value puts of the one Font property.
		/// </summary>
		[SpecialName, DispId(1745027078), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void let_Font([In][Out][MarshalAs(UnmanagedType.Interface)] ref IFont p0);

		[SpecialName, DispId(1745027077), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: ComAliasName("stdole.OLE_COLOR")]
		uint get_BarColor();

		[SpecialName, DispId(1745027077), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void set_BarColor([In][Out][ComAliasName("stdole.OLE_COLOR")] ref uint p0);

		[SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(1745027076)]
		[return: ComAliasName("stdole.OLE_COLOR")]
		uint get_BarForeColor();

		[DispId(1745027076), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), SpecialName]
		void set_BarForeColor([In][Out][ComAliasName("stdole.OLE_COLOR")] ref uint p0);

		/// <summary>
		/// Returns a VARIANT, seen here as object; both arguments default to 1.0 when a caller
		/// omits them.
		/// </summary>
		[DispId(1610809369), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object ModifyBarPicture([In] double fLuminance = 1.0, [In] double fSaturation = 1.0);

		[DispId(1610809370), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object ModifyPicture([In] double fLuminance = 1.0, [In] double fSaturation = 1.0);

		[SpecialName, DispId(1745027075), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Interface)]
		IPicture get_BarPicture();

		[DispId(1745027075), SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void let_BarPicture([In][Out][MarshalAs(UnmanagedType.Interface)] ref IPicture p0);

		[SpecialName, DispId(1745027075), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void set_BarPicture([In][Out][MarshalAs(UnmanagedType.Interface)] ref IPicture p0);

		[DispId(1745027072), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), SpecialName]
		[return: MarshalAs(UnmanagedType.Interface)]
		IPicture get_Picture();

		[SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(1745027072)]
		void let_Picture([In][Out][MarshalAs(UnmanagedType.Interface)] ref IPicture p0);

		[SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(1745027072)]
		void set_Picture([In][Out][MarshalAs(UnmanagedType.Interface)] ref IPicture p0);
	}
	/// <summary>
	/// Runtime-bound COM class: each extern member is forwarded by the runtime to the created COM
	/// object, and ComSourceInterfaces names __vbalProgressBar as the interface it raises events
	/// on.
	/// </summary>
	[ComImport, Guid("3F548AAD-127C-42FC-943C-BA497AAC4AE2"), TypeLibType(TypeLibTypeFlags.FControl), ClassInterface(ClassInterfaceType.None), ComSourceInterfaces("vbalProgBarLib6.__vbalProgressBar\0\0")]
	public class vbalProgressBarClass : _vbalProgressBar, vbalProgressBar, __vbalProgressBar_Event
	{
		/// <summary>
		/// Adding a handler here goes, through the ComEventInterface attribute on
		/// __vbalProgressBar_Event, to an __vbalProgressBar_EventProvider built around this object.
		/// </summary>
		public virtual extern event __vbalProgressBar_DrawEventHandler Draw;

		[SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(1745027080)]
		[return: ComAliasName("stdole.OLE_COLOR")]
		public virtual extern uint get_BackColor();

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), SpecialName, DispId(1745027080)]
		public virtual extern void set_BackColor([In][Out][ComAliasName("stdole.OLE_COLOR")] ref uint p0);

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), SpecialName, DispId(1745027079)]
		[return: ComAliasName("stdole.OLE_COLOR")]
		public virtual extern uint get_ForeColor();

		[DispId(1745027079), SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void set_ForeColor([In][Out][ComAliasName("stdole.OLE_COLOR")] ref uint p0);

		[DispId(1745027078), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), SpecialName]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern IFont get_Font();

		[DispId(1745027078), SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void set_Font([In][Out][MarshalAs(UnmanagedType.Interface)] ref IFont p0);

		[DispId(1745027078), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), SpecialName]
		public virtual extern void let_Font([In][Out][MarshalAs(UnmanagedType.Interface)] ref IFont p0);

		[DispId(1745027077), SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: ComAliasName("stdole.OLE_COLOR")]
		public virtual extern uint get_BarColor();

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(1745027077), SpecialName]
		public virtual extern void set_BarColor([In][Out][ComAliasName("stdole.OLE_COLOR")] ref uint p0);

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), SpecialName, DispId(1745027076)]
		[return: ComAliasName("stdole.OLE_COLOR")]
		public virtual extern uint get_BarForeColor();

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(1745027076), SpecialName]
		public virtual extern void set_BarForeColor([In][Out][ComAliasName("stdole.OLE_COLOR")] ref uint p0);

		/// <summary>
		/// Same dispatch ids as on _vbalProgressBar, so calls through the class and through the
		/// interface reach the same COM member.
		/// </summary>
		[DispId(1610809369), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Struct)]
		public virtual extern object ModifyBarPicture([In] double fLuminance = 1.0, [In] double fSaturation = 1.0);

		[DispId(1610809370), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Struct)]
		public virtual extern object ModifyPicture([In] double fLuminance = 1.0, [In] double fSaturation = 1.0);

		[SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(1745027075)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern IPicture get_BarPicture();

		[DispId(1745027075), SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void let_BarPicture([In][Out][MarshalAs(UnmanagedType.Interface)] ref IPicture p0);

		[DispId(1745027075), SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void set_BarPicture([In][Out][MarshalAs(UnmanagedType.Interface)] ref IPicture p0);

		[DispId(1745027072), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), SpecialName]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern IPicture get_Picture();

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(1745027072), SpecialName]
		public virtual extern void let_Picture([In][Out][MarshalAs(UnmanagedType.Interface)] ref IPicture p0);

		[SpecialName, DispId(1745027072), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void set_Picture([In][Out][MarshalAs(UnmanagedType.Interface)] ref IPicture p0);
	}
}
