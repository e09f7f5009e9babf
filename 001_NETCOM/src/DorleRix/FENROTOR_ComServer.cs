using System.Runtime.InteropServices;

namespace DorleRix
{
	/// <summary>
	/// The FENROTOR server's coclass interface, embedded like _FENROTOR_ComServer, whose members it
	/// carries.
	/// </summary>
	[ComImport]
	[Guid("DB423681-4514-4536-84BF-7F11C6A59DEB")]
	[TypeIdentifier]
	public interface FENROTOR_ComServer : _FENROTOR_ComServer
	{
	}
}
