Imports Xunit

Public Class JtbComRunTests

  ''' <summary>
  ''' Marks lines written by the JTB server; other lines are dropped and this prefix is cut off.
  ''' </summary>
  Private Const Server As String = "JTB_ActiveX_Com: "

  ''' <summary>
  ''' Starts the AutoCAD stand-in in its own process, loads the plug-in, types the lines as a user
  ''' would and returns what the JTB server wrote.
  ''' </summary>
  Private Shared Function TypeIntoAutoCAD(ParamArray lines As String()) As String()
    Dim start As New ProcessStartInfo("mono", "AutoCAD.exe") With {
      .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory,
      .UseShellExecute = False,
      .RedirectStandardInput = True,
      .RedirectStandardOutput = True
    }
    Using host As Process = Process.Start(start)
      ' The plug-in is loaded before any typed line, so it is in place before the typed commands.
      host.StandardInput.WriteLine("NETLOAD NETCOM.dll")
      For Each line As String In lines
        host.StandardInput.WriteLine(line)
      Next
      ' Closing input tells the host that no more lines follow, so ReadToEnd can reach the end of
      ' its output.
      host.StandardInput.Close()
      Dim output As String = host.StandardOutput.ReadToEnd()
      host.WaitForExit()
      ' TrimEnd strips a carriage return left by splitting on line feed, e.g. "JTB_ActiveX_Com:
      ' closing\r" gives "closing".
      Return output.Split(ControlChars.Lf).Where(Function(l) l.StartsWith(Server)).Select(Function(l) l.Substring(Server.Length).TrimEnd()).ToArray()
    End Using
  End Function

  <Fact>
  Public Sub TheFirstRunSetsUpAndEveryRunRunsTheServer()
    Dim said As String() = TypeIntoAutoCAD("@JTB_COM_RUN", "@JTB_COM_RUN", "NEW Drawing2.dwg")
    ' Setup shows once, a running line follows every run, then comes the new drawing's activation.
    Assert.Equal({"SetAcad, loading type 1", "running, loading type 1", "running, loading type 1", "ThisDrawingActivate"}, said)
  End Sub

  <Fact>
  Public Sub AutoCADEventsReachTheComponent()
    Dim said As String() = TypeIntoAutoCAD("@JTB_COM_RUN", "NEW Drawing2.dwg", "CLOSE", "CLOSE")
    ' Skip(2) drops the single run's setup and running lines, leaving only the events.
    Assert.Equal({"ThisDrawingActivate", "ThisDrawingBeginClose", "ThisDrawingActivate", "ThisDrawingBeginClose"}, said.Skip(2))
  End Sub

  <Fact>
  Public Sub QuittingAutoCADClosesTheServerAndTheComponent()
    Dim said As String() = TypeIntoAutoCAD("@JTB_COM_RUN", "QUIT")
    ' Past the same two start-up lines, only the shutdown order remains.
    Assert.Equal({"closing", "BeginClose", "Terminate"}, said.Skip(2))
  End Sub

End Class
