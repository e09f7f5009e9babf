using System;
using System.Diagnostics;
using System.Linq;
using Xunit;

namespace NET_COM.Tests
{
    public class FenrotorComRunTests
    {
        private const string Server = "FENROTOR_ActiveX_Com: ";

        /// <summary>
        /// Starts the AutoCAD stand-in in its own process, loads the plug-in, types the lines as a
        /// user would and returns what the FENROTOR server wrote.
        /// </summary>
        private static string[] TypeIntoAutoCAD(params string[] lines)
        {
            // A separate process is needed because QUIT calls Environment.Exit, which would
            // otherwise end the test runner too.
            ProcessStartInfo start = new ProcessStartInfo("mono", "AutoCAD.exe")
            {
                WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory,
                UseShellExecute = false,
                RedirectStandardInput = true,
                RedirectStandardOutput = true,
            };
            using (Process host = Process.Start(start))
            {
                host.StandardInput.WriteLine("NETLOAD NET_COM.dll");
                foreach (string line in lines)
                {
                    host.StandardInput.WriteLine(line);
                }
                // Closing input makes the host's ReadLine return null, so its loop ends and the
                // process exits; without this, ReadToEnd would wait forever.
                host.StandardInput.Close();
                string output = host.StandardOutput.ReadToEnd();
                host.WaitForExit();
                // TrimEnd also drops a trailing carriage return; for example,
                // "FENROTOR_ActiveX_Com: EnterModal" becomes "EnterModal", and the host's own
                // "Command: ..." echoes are dropped.
                return output.Split('\n').Where(line => line.StartsWith(Server)).Select(line => line.Substring(Server.Length).TrimEnd()).ToArray();
            }
        }

        [Fact]
        public void TheFirstRunSetsUpAndEveryRunRunsTheServer()
        {
            string[] said = TypeIntoAutoCAD("@FENROTOR_COM_RUN", "@FENROTOR_COM_RUN", "ALERT hello");
            Assert.Equal(new[] { "SetAcad, loading type 1", "running, loading type 1", "running, loading type 1", "EnterModal", "LeaveModal" }, said);
        }

        [Fact]
        public void AutoCADEventsReachTheComponent()
        {
            string[] said = TypeIntoAutoCAD("@FENROTOR_COM_RUN", "NEW Drawing2.dwg", "ALERT hello", "CLOSE", "CLOSE");
            // NEW activates the new drawing; the first CLOSE begins closing it and then activates
            // the drawing still open; the second CLOSE leaves no drawing, so no activation
            // follows.
            Assert.Equal(new[] { "ThisDrawingActivate", "EnterModal", "LeaveModal", "ThisDrawingBeginClose", "ThisDrawingActivate", "ThisDrawingBeginClose" }, said.Skip(2));
        }

        [Fact]
        public void QuittingAutoCADClosesTheServerAndTheComponent()
        {
            string[] said = TypeIntoAutoCAD("@FENROTOR_COM_RUN", "QUIT");
            // The server's own closing line comes before the component's BeginClose and Terminate.
            Assert.Equal(new[] { "closing", "BeginClose", "Terminate" }, said.Skip(2));
        }
    }
}
