/*
 * Holds the COM component and AutoCAD state shared by the whole process, and relays AutoCAD events
 * to the ZActiveX object. The static constructor creates the component from its CLSID. Begin must
 * run before any handler fires, because it passes the AutoCAD application to the component,
 * fetches ZActiveX and subscribes the handlers. When AutoCAD begins to quit, both COM objects are
 * closed and every field is cleared.
 */
using DorleRix;
using ElnoLix;
using Autodesk.AutoCAD.ApplicationServices;
using System;
using System.Runtime.CompilerServices;

namespace NET_COM
{
    internal sealed partial class md_Main
    {
        public static DorleRix.FENROTOR_ComServer ActiveXCOM;
        public static ElnoLix.ZActiveX ZActiveX;
        public static object ACAD;
        public static Document ThisDrawing;

        static md_Main()
        {
            // GetTypeFromCLSID looks up the COM class. If CreateInstance then fails, the failure
            // surfaces as a TypeInitializationException the first time md_Main is used.
            System.Type comType = System.Type.GetTypeFromCLSID(new Guid("E0825009-08FB-469E-A0B1-CEFC5AD15E71"));
            ActiveXCOM = (DorleRix.FENROTOR_ComServer)System.Activator.CreateInstance(comType);
        }

        public static void Begin()
        {
            // ACAD also serves as the set-up flag, so later runs of the command skip setup and
            // never subscribe the handlers twice.
            if (ACAD == null)
            {
                ACAD = Application.AcadApplication;
                short loadingType = 2;
                ActiveXCOM.SetAcad(ref ACAD, ref loadingType);
                // This must come after SetAcad, and the cast needs the property to return an
                // object that implements ElnoLix.ZActiveX.
                ZActiveX = (ElnoLix.ZActiveX)ActiveXCOM.ZActiveX;
                ThisDrawing = Application.DocumentManager.MdiActiveDocument;

                // Set event triggers
                Autodesk.AutoCAD.ApplicationServices.Core.Application.BeginQuit += appBeginQuit;
                Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.DocumentActivated += docColDocAct;
                Autodesk.AutoCAD.ApplicationServices.Core.Application.EnterModal += appEnterModal;
                Autodesk.AutoCAD.ApplicationServices.Core.Application.LeaveModal += appLeaveModal;

                // Set ThisDrawing Events
                // Drawings activated later are subscribed in docColDocAct; with no drawing open,
                // the first one activated is.
                if (ThisDrawing != null)
                    ThisDrawing.BeginDocumentClose += docBeginDocClose;
            }
        }

        private static void appEnterModal(object sender, System.EventArgs e)
        {
            ZActiveX.RaiseEventEnterModal();
        }

        private static void appLeaveModal(object sender, System.EventArgs e)
        {
            ZActiveX.RaiseEventLeaveModal();
        }

        private static void docColDocAct(object senderObj, DocumentCollectionEventArgs docColDocActEvtArgs)
        {
            ThisDrawing = Application.DocumentManager.MdiActiveDocument;
            // Removed first, so a drawing activated again keeps a single close handler.
            ThisDrawing.BeginDocumentClose -= docBeginDocClose;
            ThisDrawing.BeginDocumentClose += docBeginDocClose;
            ZActiveX.RaiseEventThisDrawingActivate();
        }

        private static void docBeginDocClose(object senderObj, DocumentBeginCloseEventArgs docBegClsEvtArgs)
        {
            ZActiveX.RaiseEventThisDrawingBeginClose();
        }

        private static void appBeginQuit(object senderObj, System.EventArgs appBQEvtArgs)
        {
            // Each Close7 call has its own try, so a failure in the first still lets the second
            // run and the fields be cleared.
            try { ActiveXCOM.Close7(); } catch { }
            try { ZActiveX.Close7(); } catch { }
            ZActiveX = null;
            ActiveXCOM = null;
            ACAD = null;
            ThisDrawing = null;
        }
    }
}
