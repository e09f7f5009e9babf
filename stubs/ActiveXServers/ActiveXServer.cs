// Stand-in for the FENROTOR and JTB ActiveX servers, which can't be had here: one piece of code
// under both names, with only what the plug-ins' md_Main calls. It writes a line for each call and
// for each event of the ZActiveX component that it receives, so a run shows the whole path.
using System;
using ElnoLix;

namespace ActiveXServers
{
    public class ActiveXServer
    {
        private ZActiveXComponent component;
        private bool subscribed;

        public ZActiveX ZActiveX => component;

        public void SetAcad(ref object AcadApp, ref short LoadingType)
        {
            component = new ZActiveXComponent();
            component.set_LoadingType(ref LoadingType);
            Write("SetAcad, loading type " + LoadingType);
        }

        public void Run()
        {
            Write("running, loading type " + component.get_LoadingType());
            if (!subscribed)
            {
                subscribed = true;
                __ZActiveX_Event events = component;
                events.ThisDrawingActivate += () => Write("ThisDrawingActivate");
                events.ThisDrawingBeginClose += () => Write("ThisDrawingBeginClose");
                events.EnterModal += () => Write("EnterModal");
                events.LeaveModal += () => Write("LeaveModal");
                events.BeginClose += () => Write("BeginClose");
                events.Terminate += () => Write("Terminate");
            }
        }

        public void Close7() => Write("closing");

        private void Write(string text) => Console.WriteLine(GetType().Name + ": " + text);
    }
}

namespace GalsaRa
{
    public class FENROTOR_ActiveX_Com : ActiveXServers.ActiveXServer
    {
    }
}

namespace JTB_ActiveX_Com_Pro
{
    public class JTB_ActiveX_Com : ActiveXServers.ActiveXServer
    {
    }
}
