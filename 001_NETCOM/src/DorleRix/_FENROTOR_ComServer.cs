/*
 * Declares a COM dispatch interface through which callers pass in the AutoCAD application object
 * with SetAcad, start or close the component, and read the ZActiveX dispatch object.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace DorleRix
{
	[ComImport]
	[Guid("DB423681-4514-4536-84BF-7F11C6A59DEB")]
	[TypeIdentifier]
	public interface _FENROTOR_ComServer
	{
		[DispId(1610809346)]
		void SetAcad([In][Out][MarshalAs(UnmanagedType.IDispatch)] ref object AcadApp, [In][Out][Optional] ref short LoadingType);

		[DispId(1610809347)]
		void Close7();

		[DispId(1610809348)]
		void Run();

		[DispId(1745027072)]
		object ZActiveX
		{
			[DispId(1745027072)]
			[return: MarshalAs(UnmanagedType.IDispatch)]
			get;
		}
	}
}
