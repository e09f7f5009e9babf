/*
 * Registers an AutoCAD command that sets up the shared md_Main state on first use and then runs
 * the FENROTOR ActiveX COM object.
 */
using Autodesk.AutoCAD.Runtime;
using Autodesk.AutoCAD.ApplicationServices;
using Autodesk.AutoCAD.DatabaseServices;
using Autodesk.AutoCAD.EditorInput;
using Autodesk.AutoCAD.Geometry;
using NET_COM;

namespace NET_COM.FENROTOR_COM
{
    public class FENROTOR_COM_Commands
    {
        // 명령어 호출
        [CommandMethod("@FENROTOR_COM_RUN", CommandFlags.Session | CommandFlags.NoUndoMarker)]
        public void FENROTOR_COM_RUN()
        {
            // Begin must come first, because it hands the AutoCAD application to ActiveXCOM before
            // Run is called.
            md_Main.Begin();
            md_Main.ActiveXCOM.Run();
        }
    }
}
