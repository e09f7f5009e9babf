#pragma warning disable 465 // Dispose calls this Finalize by name; it is not the runtime's finalizer.

namespace ElnoLix
{
    internal sealed partial class __ZActiveX_EventProvider
    {
        /// <summary>
        /// Unadvises every sink still in the list and releases the connection point, under the same
        /// lock as the add and remove methods. It never throws.
        /// </summary>
        public void Finalize()
        {
            // Enter is outside the try, so if it fails, the finally never exits a lock that was
            // not taken.
            global::System.Threading.Monitor.Enter(this);
            try
            {
                // Without a connection point there is nothing to unadvise or release.
                if (m_ConnectionPoint != null)
                {
                    foreach (__ZActiveX_SinkHelper helper in m_aEventSinkHelpers)
                    {
                        // The cookie is the one Advise returned for this helper; unadvising it
                        // drops that sink from the point's list.
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                    }
                    global::System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                }
            }
            catch (global::System.Exception)
            {
            }
            finally
            {
                // The lock is released even when an Unadvise or the release threw.
                global::System.Threading.Monitor.Exit(this);
            }
        }

        event __ZActiveX_ObjectModifiedEventHandler __ZActiveX_Event.ObjectModified { add { add_ObjectModified(value); } remove { remove_ObjectModified(value); } }
        event __ZActiveX_ObjectBeginCloseEventHandler __ZActiveX_Event.ObjectBeginClose { add { add_ObjectBeginClose(value); } remove { remove_ObjectBeginClose(value); } }
        event __ZActiveX_ThisDrawingActivateEventHandler __ZActiveX_Event.ThisDrawingActivate { add { add_ThisDrawingActivate(value); } remove { remove_ThisDrawingActivate(value); } }
        event __ZActiveX_ThisDrawingSelectionChangedEventHandler __ZActiveX_Event.ThisDrawingSelectionChanged { add { add_ThisDrawingSelectionChanged(value); } remove { remove_ThisDrawingSelectionChanged(value); } }
        event __ZActiveX_ThisDrawingBeginCloseEventHandler __ZActiveX_Event.ThisDrawingBeginClose { add { add_ThisDrawingBeginClose(value); } remove { remove_ThisDrawingBeginClose(value); } }
        event __ZActiveX_BeginCloseEventHandler __ZActiveX_Event.BeginClose { add { add_BeginClose(value); } remove { remove_BeginClose(value); } }
        event __ZActiveX_EnterModalEventHandler __ZActiveX_Event.EnterModal { add { add_EnterModal(value); } remove { remove_EnterModal(value); } }
        event __ZActiveX_LeaveModalEventHandler __ZActiveX_Event.LeaveModal { add { add_LeaveModal(value); } remove { remove_LeaveModal(value); } }
        event __ZActiveX_TerminateEventHandler __ZActiveX_Event.Terminate { add { add_Terminate(value); } remove { remove_Terminate(value); } }
        event __ZActiveX_AcadWindowChangedEventHandler __ZActiveX_Event.AcadWindowChanged { add { add_AcadWindowChanged(value); } remove { remove_AcadWindowChanged(value); } }
    }
}
