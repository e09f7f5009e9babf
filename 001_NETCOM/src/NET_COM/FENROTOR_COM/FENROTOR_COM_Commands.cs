/*
 * Defines a session-wide AutoCAD command that sets up md_Main if needed and then runs the COM
 * component.
 */
using Autodesk.AutoCAD.Runtime;
using System.Runtime.CompilerServices;

namespace NET_COM.FENROTOR_COM
{
	public class FENROTOR_COM_Commands
	{
		[CommandMethod("@FENROTOR_COM_RUN", CommandFlags.Session | CommandFlags.NoUndoMarker)]
		public void FENROTOR_COM_RUN()
		{
			md_Main.Begin();
			md_Main.ActiveXCOM.Run();
		}
	}
}
