/*
 * Lets managed code subscribe to and unsubscribe from the __ZActiveX control's COM events through
 * one connection point, which is found on the container object passed to the constructor. Each
 * add_ method locks the instance and, on first use, calls Init to find the connection point and
 * create the helper list. It then advises a new __ZActiveX_SinkHelper that carries only that one
 * handler and stores the returned cookie. Each remove_ method looks in the shared list for the
 * first helper whose field for that event equals the handler and unadvises it by cookie. When that
 * helper was the last entry of any kind, it also releases the connection point and nulls both
 * fields, so a later add starts over.
 */
#pragma warning disable 1591

namespace ElnoLix
{
    internal sealed partial class __ZActiveX_EventProvider : __ZActiveX_Event, global::System.IDisposable
    {
        /// <summary>
        /// Cast from the constructor argument and kept for the object's whole lifetime. Init
        /// queries it again each time the connection point has to be found after a full teardown.
        /// </summary>
        private global::System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Holds one entry per successful add call, across all event kinds. Init creates it, and it
        /// is set to null when the last entry is removed, so null means there are no live
        /// subscriptions. Remove methods test this field and add methods test m_ConnectionPoint;
        /// Init assigns both and the last remove clears both.
        /// </summary>
        private global::System.Collections.ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Null before the first add and after the last remove. While it is set, it holds the
        /// advisory connection for every helper listed in m_aEventSinkHelpers.
        /// </summary>
        private global::System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
        
        /// <summary>
        /// Called only from add methods, with the lock held and only while m_ConnectionPoint is
        /// null. It always starts the helper list empty.
        /// </summary>
        private void Init()
        {
            global::System.Runtime.InteropServices.ComTypes.IConnectionPoint connectionPoint = null;
            // The connection point is looked up by the IID of the control's outgoing event
            // interface.
            global::System.Guid iid = typeof(__ZActiveX).GUID;
            // If this call throws, neither field is assigned and the exception leaves the add
            // method through its finally block. The next add then tries Init again.
            m_ConnectionPointContainer.FindConnectionPoint(ref iid, out connectionPoint);
            this.m_ConnectionPoint = connectionPoint;
            m_aEventSinkHelpers = new global::System.Collections.ArrayList();
        }
        
        /// <summary>对象已修改</summary>
        public void add_ObjectModified(__ZActiveX_ObjectModifiedEventHandler handler)
        {
            // Every add and remove method locks on this same instance, so changes to the list and
            // to the connection point from different threads do not interleave.
            global::System.Threading.Monitor.Enter(this);
            try
            {
                // Lazy setup: the first subscription of any event kind, or the first one after a
                // full teardown, finds the connection point.
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                // Each call gets its own sink and its own advisory connection, even for a handler
                // that is already subscribed. Adding the same handler twice creates two helpers,
                // and it takes two removes to drop both.
                __ZActiveX_SinkHelper helper = new __ZActiveX_SinkHelper();
                int cookie = 0;
                // The cookie identifies this one connection and is the only value remove later
                // passes to Unadvise. If Advise throws, the helper is never added to the list, and
                // finally still releases the lock.
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Only this event's delegate field is assigned here. remove_ObjectModified finds
                // the helper again by comparing this field with its argument.
                helper.m_ObjectModifiedDelegate = handler;
                // The list keeps the helper reachable so its cookie can be recovered when the
                // handler is removed.
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                global::System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>对象已修改</summary>
        public void remove_ObjectModified(__ZActiveX_ObjectModifiedEventHandler handler)
        {
            // Takes the same lock as the add methods, so a remove cannot run in the middle of an
            // add's Init or Advise.
            global::System.Threading.Monitor.Enter(this);
            try
            {
                // The list is null when nothing was ever added or after the last helper was
                // removed, and removing in that state does nothing. Passing a handler that matches
                // no helper also leaves everything unchanged.
                if (m_aEventSinkHelpers != null)
                {
                    // Count is taken before RemoveAt, so below it still includes the helper being
                    // removed. With 3 helpers, count is 3 and 2 remain afterwards.
                    int count = m_aEventSinkHelpers.Count;
                    for (int index = 0; index < count; index++)
                    {
                        // The list mixes helpers for every event kind. Helpers whose
                        // ObjectModified field is null fail the test below and are passed over.
                        __ZActiveX_SinkHelper helper = (__ZActiveX_SinkHelper)m_aEventSinkHelpers[index];
                        // Delegate Equals compares target and method, so a new delegate built from
                        // the same method and object still matches. Only the first match is
                        // removed.
                        if (helper.m_ObjectModifiedDelegate != null && helper.m_ObjectModifiedDelegate.Equals(handler))
                        {
                            // The loop ends right after RemoveAt, because later indices shift down
                            // and count no longer equals the list's Count.
                            m_aEventSinkHelpers.RemoveAt(index);
                            // Unadvise runs after RemoveAt. If it throws, the helper is already
                            // gone from the list and the exception leaves through finally with the
                            // connection point still held.
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Example: the list holds one ObjectModified helper and one
                            // ThisDrawingActivate helper, so count is 2. Removing the
                            // ObjectModified handler takes this branch and leaves the connection
                            // point open for the other helper.
                            if (count > 1)
                            {
                                break;
                            }
                            else
                            {
                                // Here count was 1, so the list is now empty. The connection point
                                // is released and both fields are nulled, so the next add runs
                                // Init.
                                global::System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            // Both branches leave the loop here, so one call removes at most one
                            // helper.
                            break;
                        }
                    }
                }
            }
            finally
            {
                global::System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>对象即将关闭</summary>
        public void add_ObjectBeginClose(__ZActiveX_ObjectBeginCloseEventHandler handler)
        {
            global::System.Threading.Monitor.Enter(this);
            try
            {
                // Same lazy setup as the other add methods. Whichever event is subscribed first
                // creates the shared connection point for all of them.
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                // A fresh helper per call, so an ObjectBeginClose handler never shares a sink with
                // handlers for other events.
                __ZActiveX_SinkHelper helper = new __ZActiveX_SinkHelper();
                int cookie = 0;
                // The sink is advised on the one shared connection point, so every event kind uses
                // the same outgoing interface.
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // The field set here is the one remove_ObjectBeginClose compares, so a handler
                // added here can only be removed there.
                helper.m_ObjectBeginCloseDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                global::System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>对象即将关闭</summary>
        public void remove_ObjectBeginClose(__ZActiveX_ObjectBeginCloseEventHandler handler)
        {
            global::System.Threading.Monitor.Enter(this);
            try
            {
                // Removing before any add, or after a full teardown, returns with no COM call.
                if (m_aEventSinkHelpers != null)
                {
                    // Count is read once. With five helpers of mixed kinds, the loop checks
                    // indices 0 to 4 until it finds an ObjectBeginClose match.
                    int count = m_aEventSinkHelpers.Count;
                    for (int index = 0; index < count; index++)
                    {
                        __ZActiveX_SinkHelper helper = (__ZActiveX_SinkHelper)m_aEventSinkHelpers[index];
                        // The null check skips helpers that were advised for other events.
                        if (helper.m_ObjectBeginCloseDelegate != null && helper.m_ObjectBeginCloseDelegate.Equals(handler))
                        {
                            // RemoveAt shifts later entries down by one, which is safe because the
                            // loop ends right after this match.
                            m_aEventSinkHelpers.RemoveAt(index);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Counts every helper in the list, not just ObjectBeginClose ones. The
                            // connection point survives while any subscription of any kind
                            // remains.
                            if (count > 1)
                            {
                                break;
                            }
                            else
                            {
                                // Reached only when this helper was the list's sole entry, so no
                                // other cookie is still advised on this connection point.
                                global::System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                global::System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>激活图形文档</summary>
        public void add_ThisDrawingActivate(__ZActiveX_ThisDrawingActivateEventHandler handler)
        {
            global::System.Threading.Monitor.Enter(this);
            try
            {
                // The first ThisDrawingActivate subscription may find the connection point already
                // set up by another event's add, in which case Init is skipped.
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                __ZActiveX_SinkHelper helper = new __ZActiveX_SinkHelper();
                int cookie = 0;
                // Advise hands the helper to the control as an event sink and returns the cookie
                // for this connection.
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Only the ThisDrawingActivate field is assigned on this helper.
                helper.m_ThisDrawingActivateDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                global::System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>激活图形文档</summary>
        public void remove_ThisDrawingActivate(__ZActiveX_ThisDrawingActivateEventHandler handler)
        {
            global::System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int index = 0; index < count; index++)
                    {
                        __ZActiveX_SinkHelper helper = (__ZActiveX_SinkHelper)m_aEventSinkHelpers[index];
                        // Matches the first helper whose ThisDrawingActivate delegate equals the
                        // argument. Any later duplicates stay subscribed.
                        if (helper.m_ThisDrawingActivateDelegate != null && helper.m_ThisDrawingActivateDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(index);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count > 1)
                            {
                                break;
                            }
                            else
                            {
                                // Here the list held only this helper, so the shared connection
                                // point is released along with it.
                                global::System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                global::System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>选择集已更改</summary>
        public void add_ThisDrawingSelectionChanged(__ZActiveX_ThisDrawingSelectionChangedEventHandler handler)
        {
            global::System.Threading.Monitor.Enter(this);
            try
            {
                // Lazy Init, as in every add method, under the lock taken just above.
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                __ZActiveX_SinkHelper helper = new __ZActiveX_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // This helper carries only the ThisDrawingSelectionChanged delegate.
                helper.m_ThisDrawingSelectionChangedDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                global::System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>选择集已更改</summary>
        public void remove_ThisDrawingSelectionChanged(__ZActiveX_ThisDrawingSelectionChangedEventHandler handler)
        {
            global::System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    // Example: the list holds [ObjectModified, SelectionChanged,
                    // SelectionChanged], with both SelectionChanged entries built from one
                    // handler. Count is 3; the first match at index 1 is removed and the entry at
                    // index 2 stays.
                    int count = m_aEventSinkHelpers.Count;
                    for (int index = 0; index < count; index++)
                    {
                        __ZActiveX_SinkHelper helper = (__ZActiveX_SinkHelper)m_aEventSinkHelpers[index];
                        // Helpers for other events fail the null test and are skipped.
                        if (helper.m_ThisDrawingSelectionChangedDelegate != null && helper.m_ThisDrawingSelectionChangedDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(index);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // With count above 1, other helpers still depend on the connection
                            // point, so it is kept.
                            if (count > 1)
                            {
                                break;
                            }
                            else
                            {
                                global::System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                global::System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>图形文档即将关闭</summary>
        public void add_ThisDrawingBeginClose(__ZActiveX_ThisDrawingBeginCloseEventHandler handler)
        {
            global::System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                // Each ThisDrawingBeginClose subscription gets its own sink object and cookie.
                __ZActiveX_SinkHelper helper = new __ZActiveX_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // The delegate is assigned after Advise returns, while the lock is still held.
                helper.m_ThisDrawingBeginCloseDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                global::System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>图形文档即将关闭</summary>
        public void remove_ThisDrawingBeginClose(__ZActiveX_ThisDrawingBeginCloseEventHandler handler)
        {
            global::System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int index = 0; index < count; index++)
                    {
                        __ZActiveX_SinkHelper helper = (__ZActiveX_SinkHelper)m_aEventSinkHelpers[index];
                        // Compared by delegate equality, so the caller must pass an equal delegate
                        // to undo an earlier add.
                        if (helper.m_ThisDrawingBeginCloseDelegate != null && helper.m_ThisDrawingBeginCloseDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(index);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // The count taken before RemoveAt decides here whether this was the
                            // last subscription overall.
                            if (count > 1)
                            {
                                break;
                            }
                            else
                            {
                                // Releasing the connection point here means the next add of any
                                // event calls Init and looks it up again.
                                global::System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                global::System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>应用程序即将关闭</summary>
        public void add_BeginClose(__ZActiveX_BeginCloseEventHandler handler)
        {
            global::System.Threading.Monitor.Enter(this);
            try
            {
                // Lazy Init for BeginClose, just as for the other events.
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                __ZActiveX_SinkHelper helper = new __ZActiveX_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Only the BeginClose field is filled on this helper.
                helper.m_BeginCloseDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                global::System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>应用程序即将关闭</summary>
        public void remove_BeginClose(__ZActiveX_BeginCloseEventHandler handler)
        {
            global::System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int index = 0; index < count; index++)
                    {
                        __ZActiveX_SinkHelper helper = (__ZActiveX_SinkHelper)m_aEventSinkHelpers[index];
                        // Looks for the first helper whose BeginClose delegate equals the
                        // argument.
                        if (helper.m_BeginCloseDelegate != null && helper.m_BeginCloseDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(index);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count > 1)
                            {
                                break;
                            }
                            else
                            {
                                global::System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                // Both shared fields become null here, which turns later removes
                                // into no-ops until the next add.
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                global::System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>进入模式</summary>
        public void add_EnterModal(__ZActiveX_EnterModalEventHandler handler)
        {
            global::System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    // If another event's add already ran Init, the existing connection point is
                    // reused.
                    Init();
                }
                __ZActiveX_SinkHelper helper = new __ZActiveX_SinkHelper();
                int cookie = 0;
                // Every successful add adds one advisory connection on the control, matched by one
                // Unadvise when its helper is removed.
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_EnterModalDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                global::System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>进入模式</summary>
        public void remove_EnterModal(__ZActiveX_EnterModalEventHandler handler)
        {
            global::System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int index = 0; index < count; index++)
                    {
                        __ZActiveX_SinkHelper helper = (__ZActiveX_SinkHelper)m_aEventSinkHelpers[index];
                        // The test only matches helpers created by add_EnterModal, since no other
                        // add sets this field.
                        if (helper.m_EnterModalDelegate != null && helper.m_EnterModalDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(index);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count > 1)
                            {
                                break;
                            }
                            else
                            {
                                global::System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                // After this teardown, m_aEventSinkHelpers is null and the check
                                // at the top of every remove method returns at once.
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                global::System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>离开模式</summary>
        public void add_LeaveModal(__ZActiveX_LeaveModalEventHandler handler)
        {
            global::System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                // A new helper per LeaveModal subscription, advised separately from any others.
                __ZActiveX_SinkHelper helper = new __ZActiveX_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Only the LeaveModal field is assigned on this helper.
                helper.m_LeaveModalDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                global::System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>离开模式</summary>
        public void remove_LeaveModal(__ZActiveX_LeaveModalEventHandler handler)
        {
            global::System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int index = 0; index < count; index++)
                    {
                        __ZActiveX_SinkHelper helper = (__ZActiveX_SinkHelper)m_aEventSinkHelpers[index];
                        // First match wins, so with two equal LeaveModal handlers subscribed, one
                        // remove leaves one of them active.
                        if (helper.m_LeaveModalDelegate != null && helper.m_LeaveModalDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(index);
                            // The cookie recorded by add_LeaveModal identifies which connection to
                            // drop.
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count > 1)
                            {
                                break;
                            }
                            else
                            {
                                global::System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                global::System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>正在中止当前应用程序实例</summary>
        public void add_Terminate(__ZActiveX_TerminateEventHandler handler)
        {
            global::System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    // Lazy Init runs here when Terminate is the first event subscribed.
                    Init();
                }
                __ZActiveX_SinkHelper helper = new __ZActiveX_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Only the Terminate field is assigned on this helper.
                helper.m_TerminateDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                global::System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>正在中止当前应用程序实例</summary>
        public void remove_Terminate(__ZActiveX_TerminateEventHandler handler)
        {
            global::System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int index = 0; index < count; index++)
                    {
                        __ZActiveX_SinkHelper helper = (__ZActiveX_SinkHelper)m_aEventSinkHelpers[index];
                        // Helpers for other events fail this test through their null Terminate
                        // field.
                        if (helper.m_TerminateDelegate != null && helper.m_TerminateDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(index);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count > 1)
                            {
                                break;
                            }
                            else
                            {
                                // The list held only this Terminate helper, so the shared
                                // connection point is released.
                                global::System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                global::System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>应用程序窗口已更改</summary>
        public void add_AcadWindowChanged(__ZActiveX_AcadWindowChangedEventHandler handler)
        {
            global::System.Threading.Monitor.Enter(this);
            try
            {
                // The last add method, following the same lazy setup under the lock as the others.
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                __ZActiveX_SinkHelper helper = new __ZActiveX_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Only the AcadWindowChanged field is assigned on this helper.
                helper.m_AcadWindowChangedDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                global::System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>应用程序窗口已更改</summary>
        public void remove_AcadWindowChanged(__ZActiveX_AcadWindowChangedEventHandler handler)
        {
            global::System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int index = 0; index < count; index++)
                    {
                        __ZActiveX_SinkHelper helper = (__ZActiveX_SinkHelper)m_aEventSinkHelpers[index];
                        // Removes the first helper whose AcadWindowChanged delegate equals the
                        // argument.
                        if (helper.m_AcadWindowChangedDelegate != null && helper.m_AcadWindowChangedDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(index);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count > 1)
                            {
                                break;
                            }
                            else
                            {
                                global::System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                // Nulling the list as well as the connection point returns the
                                // object to its state before the first add.
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                global::System.Threading.Monitor.Exit(this);
            }
        }

        public __ZActiveX_EventProvider(object connectionPointContainerObject)
        {
            // The cast queries the object for IConnectionPointContainer and throws
            // InvalidCastException when it is not supported. No connection is made here; that
            // waits for the first add.
            this.m_ConnectionPointContainer = (global::System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)connectionPointContainerObject;
        }
        
        public void Dispose()
        {
            // Calls Finalize directly, then GC.SuppressFinalize, so the runtime does not run the
            // finalizer again for this object.
            Finalize();
            global::System.GC.SuppressFinalize(this);
        }
    }
}
#pragma warning restore 1591
