/*
 * Holds process-wide state shared by commands: the AutoCAD application object, the active drawing
 * and a FENROTOR_ActiveX_Com instance whose ZActiveX member receives forwarded events. Begin does
 * its setup only while ACAD is null, so later calls do nothing. It passes the application to
 * ActiveXCOM and then subscribes to AutoCAD application and document events. Each handler forwards
 * its event to ZActiveX through a RaiseEvent call, and on quit both COM objects are closed and all
 * four fields are cleared.
 */
using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.Windows.Forms;
using Autodesk.AutoCAD.Runtime;
using Autodesk.AutoCAD.ApplicationServices;
using Autodesk.AutoCAD.DatabaseServices;
using Autodesk.AutoCAD.EditorInput;
using Autodesk.AutoCAD.Geometry;

namespace NET_COM
{
    [StandardModule]
    internal sealed partial class md_Main
    {
        /// <summary>
        /// Copied from ActiveXCOM inside Begin, so it stays null until Begin has run.
        /// </summary>
        public static ElnoLix.ZActiveX ZActiveX;

        public static object ACAD;
        public static Autodesk.AutoCAD.ApplicationServices.Document ThisDrawing;

        /// <summary>
        /// Created when the class is first used, before Begin runs; Begin then hands it the
        /// application object.
        /// </summary>
        public static GalsaRa.FENROTOR_ActiveX_Com ActiveXCOM = new GalsaRa.FENROTOR_ActiveX_Com();

        // 초기 시작
        public static void Begin()
        {
            if (ACAD == null)
            {
                ACAD = Autodesk.AutoCAD.ApplicationServices.Application.AcadApplication;

                short loadingType = 1;
                // Both arguments are passed by reference, so SetAcad may change ACAD or
                // loadingType.
                ActiveXCOM.SetAcad(ref ACAD, ref loadingType);
                // Read only after SetAcad returns, so it reflects whatever SetAcad set up.
                ZActiveX = ActiveXCOM.ZActiveX;

                // Null when no drawing is open; docColDocAct replaces it on each activation.
                ThisDrawing = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument;

                Autodesk.AutoCAD.ApplicationServices.Core.Application.BeginQuit += new Autodesk.AutoCAD.ApplicationServices.BeginQuitEventHandler(appBeginQuit);
                Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.DocumentActivated += new Autodesk.AutoCAD.ApplicationServices.DocumentCollectionEventHandler(docColDocAct);
                Autodesk.AutoCAD.ApplicationServices.Core.Application.EnterModal += new EventHandler(appEnterModal);
                Autodesk.AutoCAD.ApplicationServices.Core.Application.LeaveModal += new EventHandler(appLeaveModal);
                // Drawings activated later are subscribed in docColDocAct; with no drawing open,
                // the first one activated is.
                if (ThisDrawing != null)
                    ThisDrawing.BeginDocumentClose += new Autodesk.AutoCAD.ApplicationServices.DocumentBeginCloseEventHandler(docBeginDocClose);
            }
        }

        private static void appEnterModal(object sender, EventArgs e)
        {
            ZActiveX.RaiseEventEnterModal();
        }

        private static void appLeaveModal(object sender, EventArgs e)
        {
            ZActiveX.RaiseEventLeaveModal();
        }

        private static void docColDocAct(object senderObj, Autodesk.AutoCAD.ApplicationServices.DocumentCollectionEventArgs docColDocActEvtArgs)
        {
            // Tracks the newly active drawing so that the close handler and later code refer to
            // it.
            ThisDrawing = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument;
            // Removed first, so a drawing activated again keeps a single close handler.
            ThisDrawing.BeginDocumentClose -= docBeginDocClose;
            ThisDrawing.BeginDocumentClose += docBeginDocClose;
            ZActiveX.RaiseEventThisDrawingActivate();
        }

        private static void docBeginDocClose(object senderObj, Autodesk.AutoCAD.ApplicationServices.DocumentBeginCloseEventArgs docBegClsEvtArgs)
        {
            ZActiveX.RaiseEventThisDrawingBeginClose();
        }

        private static void appBeginQuit(object senderObj, EventArgs appBQEvtArgs)
        {
            // Each close call has its own try block, so a failure in one still lets the other run
            // and the fields be cleared; exceptions are discarded.
            try { ActiveXCOM.Close7(); } catch { }
            try { ZActiveX.Close7(); } catch { }
            // Clearing ACAD means a later Begin call would attempt setup again.
            ZActiveX = null;
            ActiveXCOM = null;
            ACAD = null;
            ThisDrawing = null;
        }
    }
}
