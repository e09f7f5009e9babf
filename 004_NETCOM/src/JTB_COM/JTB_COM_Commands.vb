' Registers an AutoCAD command that runs the one-time setup in md_Main, then hands control to the
' shared ActiveXCOM object's Run.
Option Explicit On
Option Strict On

Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry

Namespace JTB_COM
Public Class JTB_COM_Commands

    <CommandMethod("@JTB_COM_RUN", CommandFlags.NoUndoMarker Or CommandFlags.Session)> _
    Public Sub JTB_COM_RUN()
        ' Begin gives ActiveXCOM the application object before Run is called.
        Call md_Main.Begin()
        Call ActiveXCOM.Run()
    End Sub

End Class
End Namespace
