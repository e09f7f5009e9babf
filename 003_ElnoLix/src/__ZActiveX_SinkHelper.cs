/*
 * Receives calls on the __ZActiveX event interface and forwards each one to the public delegate
 * field for that event, one field per event. A call whose delegate is null does nothing, so only
 * events with an assigned handler reach managed code. By-reference arguments are handed on by
 * reference, so anything a handler writes flows back to whoever called the sink method. Instances
 * can only be constructed inside this assembly. They start with every delegate null and m_dwCookie
 * at 0.
 */
namespace ElnoLix {
    /// <summary>
    /// Helper class to facilitate event sinks used when connecting to the RCW's event interfaces
    /// </summary>
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public sealed class __ZActiveX_SinkHelper : __ZActiveX {
        /// <summary>
        /// Each delegate field holds the handler for one event. A combined delegate assigned here
        /// runs every handler it contains, in order, on a single call.
        /// </summary>
        public __ZActiveX_ObjectModifiedEventHandler m_ObjectModifiedDelegate;
        
        public __ZActiveX_ObjectBeginCloseEventHandler m_ObjectBeginCloseDelegate;
        
        public __ZActiveX_ThisDrawingActivateEventHandler m_ThisDrawingActivateDelegate;
        
        public __ZActiveX_ThisDrawingSelectionChangedEventHandler m_ThisDrawingSelectionChangedDelegate;
        
        public __ZActiveX_ThisDrawingBeginCloseEventHandler m_ThisDrawingBeginCloseDelegate;
        
        public __ZActiveX_BeginCloseEventHandler m_BeginCloseDelegate;
        
        public __ZActiveX_EnterModalEventHandler m_EnterModalDelegate;
        
        public __ZActiveX_LeaveModalEventHandler m_LeaveModalDelegate;
        
        public __ZActiveX_TerminateEventHandler m_TerminateDelegate;
        
        public __ZActiveX_AcadWindowChangedEventHandler m_AcadWindowChangedDelegate;
        
        /// <summary>
        /// An integer kept beside the delegates. In this class only the constructor writes it,
        /// setting it to 0. Because it is public, outside code can store and read a value in it.
        /// </summary>
        public int m_dwCookie;
        
        /// <summary>
        /// PropertyName arrives as object, whatever the COM side sent, so handlers must cast it.
        /// Both arguments are forwarded by ref, so replacements made by the handler are returned to
        /// the caller.
        /// </summary>
        public void ObjectModified(ref object AnyObject, ref object PropertyName) {
            if ((this.m_ObjectModifiedDelegate != null)) {
                this.m_ObjectModifiedDelegate(ref AnyObject, ref PropertyName);
            }
        }
        
        /// <summary>
        /// Desc is forwarded as a string by reference; with no handler assigned the call returns
        /// with AnyObject and Desc untouched.
        /// </summary>
        public void ObjectBeginClose(ref object AnyObject, ref string Desc) {
            if ((this.m_ObjectBeginCloseDelegate != null)) {
                this.m_ObjectBeginCloseDelegate(ref AnyObject, ref Desc);
            }
        }
        
        public void ThisDrawingActivate() {
            if ((this.m_ThisDrawingActivateDelegate != null)) {
                this.m_ThisDrawingActivateDelegate();
            }
        }
        
        public void ThisDrawingSelectionChanged() {
            if ((this.m_ThisDrawingSelectionChangedDelegate != null)) {
                this.m_ThisDrawingSelectionChangedDelegate();
            }
        }
        
        public void ThisDrawingBeginClose() {
            if ((this.m_ThisDrawingBeginCloseDelegate != null)) {
                this.m_ThisDrawingBeginCloseDelegate();
            }
        }
        
        public void BeginClose() {
            if ((this.m_BeginCloseDelegate != null)) {
                this.m_BeginCloseDelegate();
            }
        }
        
        public void EnterModal() {
            if ((this.m_EnterModalDelegate != null)) {
                this.m_EnterModalDelegate();
            }
        }
        
        public void LeaveModal() {
            if ((this.m_LeaveModalDelegate != null)) {
                this.m_LeaveModalDelegate();
            }
        }
        
        public void Terminate() {
            if ((this.m_TerminateDelegate != null)) {
                this.m_TerminateDelegate();
            }
        }
        
        /// <summary>
        /// WindowState is forwarded by ref, so a short the handler assigns is the value the sink
        /// method's caller sees after return.
        /// </summary>
        public void AcadWindowChanged(ref short WindowState) {
            if ((this.m_AcadWindowChangedDelegate != null)) {
                this.m_AcadWindowChangedDelegate(ref WindowState);
            }
        }
        
        /// <summary>
        /// The constructor explicitly resets the cookie and every delegate, so a new sink forwards
        /// nothing until its delegate fields are assigned.
        /// </summary>
        internal __ZActiveX_SinkHelper() {
            this.m_dwCookie = 0;
            this.m_ObjectModifiedDelegate = null;
            this.m_ObjectBeginCloseDelegate = null;
            this.m_ThisDrawingActivateDelegate = null;
            this.m_ThisDrawingSelectionChangedDelegate = null;
            this.m_ThisDrawingBeginCloseDelegate = null;
            this.m_BeginCloseDelegate = null;
            this.m_EnterModalDelegate = null;
            this.m_LeaveModalDelegate = null;
            this.m_TerminateDelegate = null;
            this.m_AcadWindowChangedDelegate = null;
        }
    }
}
