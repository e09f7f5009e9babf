// Stand-in for the ZActiveX component, the ActiveX server behind the ElnoLix interop library, which
// can't be had here. One connection point keeps the advised __ZActiveX sinks by cookie and each
// RaiseEvent... calls every sink; Close7 fires BeginClose and Terminate, as the component does itself,
// then disposes its event provider, as the release of a COM object does. A member that no caller
// uses throws NotSupportedException.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using ElnoLix;

namespace ActiveXServers
{
    public class ZActiveXComponent : ZActiveX, IConnectionPointContainer
    {
        private readonly ConnectionPoint point = new ConnectionPoint();
        private readonly __ZActiveX_Event events;
        private short loadingType;

        public ZActiveXComponent()
        {
            // As the runtime does for a COM object: the provider that the event interface's
            // ComEventInterface attribute names, created over this component.
            Type provider = typeof(__ZActiveX_Event).GetCustomAttribute<ComEventInterfaceAttribute>().EventProvider;
            events = (__ZActiveX_Event)Activator.CreateInstance(provider, this);
        }

        public short get_LoadingType() => loadingType;

        public void set_LoadingType(ref short value) => loadingType = value;

        public void RaiseEventThisDrawingActivate() => point.Fire(sink => sink.ThisDrawingActivate());

        public void RaiseEventEnterModal() => point.Fire(sink => sink.EnterModal());

        public void RaiseEventLeaveModal() => point.Fire(sink => sink.LeaveModal());

        public void RaiseEventThisDrawingBeginClose() => point.Fire(sink => sink.ThisDrawingBeginClose());

        public void Close7()
        {
            point.Fire(sink => sink.BeginClose());
            point.Fire(sink => sink.Terminate());
            ((IDisposable)events).Dispose();
        }

        public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP)
        {
            if (riid != typeof(__ZActiveX).GUID)
            {
                throw new COMException("The component has no such connection point.", unchecked((int)0x80040200));
            }
            ppCP = point;
        }

        public event __ZActiveX_ObjectModifiedEventHandler ObjectModified { add { events.ObjectModified += value; } remove { events.ObjectModified -= value; } }
        public event __ZActiveX_ObjectBeginCloseEventHandler ObjectBeginClose { add { events.ObjectBeginClose += value; } remove { events.ObjectBeginClose -= value; } }
        public event __ZActiveX_ThisDrawingActivateEventHandler ThisDrawingActivate { add { events.ThisDrawingActivate += value; } remove { events.ThisDrawingActivate -= value; } }
        public event __ZActiveX_ThisDrawingSelectionChangedEventHandler ThisDrawingSelectionChanged { add { events.ThisDrawingSelectionChanged += value; } remove { events.ThisDrawingSelectionChanged -= value; } }
        public event __ZActiveX_ThisDrawingBeginCloseEventHandler ThisDrawingBeginClose { add { events.ThisDrawingBeginClose += value; } remove { events.ThisDrawingBeginClose -= value; } }
        public event __ZActiveX_BeginCloseEventHandler BeginClose { add { events.BeginClose += value; } remove { events.BeginClose -= value; } }
        public event __ZActiveX_EnterModalEventHandler EnterModal { add { events.EnterModal += value; } remove { events.EnterModal -= value; } }
        public event __ZActiveX_LeaveModalEventHandler LeaveModal { add { events.LeaveModal += value; } remove { events.LeaveModal -= value; } }
        public event __ZActiveX_TerminateEventHandler Terminate { add { events.Terminate += value; } remove { events.Terminate -= value; } }
        public event __ZActiveX_AcadWindowChangedEventHandler AcadWindowChanged { add { events.AcadWindowChanged += value; } remove { events.AcadWindowChanged -= value; } }

        public void SetAcad(ref object AcadApp, ref string Password) => throw new NotSupportedException();

        public void AddObject(ref object NewObj, ref string IDName, ref string Password, ref object Parent) => throw new NotSupportedException();

        public object GetObject(ref string IDName, ref object Parent) => throw new NotSupportedException();

        public void RemoveObject(ref string IDName, ref object Parent) => throw new NotSupportedException();

        public void RaiseEventObjectBeginClose(ref object AnyObject, ref string Desc) => throw new NotSupportedException();

        public void RaiseEventObjectModified(ref object AnyObject, ref string PropertyName) => throw new NotSupportedException();

        public void RaiseEventThisDrawingSelectionChanged() => throw new NotSupportedException();

        public void RaiseEventAcadWindowChanged(ref short WindowState) => throw new NotSupportedException();

        public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum) => throw new NotSupportedException();

        private sealed class ConnectionPoint : IConnectionPoint
        {
            private readonly SortedDictionary<int, __ZActiveX> sinks = new SortedDictionary<int, __ZActiveX>();
            private int lastCookie;

            public void Advise(object pUnkSink, out int pdwCookie)
            {
                pdwCookie = ++lastCookie;
                // A sink without the __ZActiveX interface makes this cast throw
                // InvalidCastException, where a COM connection point's Advise returns
                // CONNECT_E_CANNOTCONNECT.
                sinks.Add(pdwCookie, (__ZActiveX)pUnkSink);
            }

            /// <summary>
            /// An unknown cookie is silently ignored here, whereas a COM connection point's
            /// Unadvise returns CONNECT_E_NOCONNECTION.
            /// </summary>
            public void Unadvise(int dwCookie) => sinks.Remove(dwCookie);

            public void Fire(Action<__ZActiveX> call)
            {
                foreach (__ZActiveX sink in sinks.Values.ToList())
                {
                    call(sink);
                }
            }

            public void GetConnectionInterface(out Guid pIID) => throw new NotSupportedException();

            public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC) => throw new NotSupportedException();

            public void EnumConnections(out IEnumConnections ppEnum) => throw new NotSupportedException();
        }
    }
}
