' Holds the process-wide COM wrapper objects and relays AutoCAD application and document events to
' them. Begin passes the AutoCAD COM application to ActiveXCOM, takes ZActiveX from it, and
' subscribes to quit, activation and close events. Drawing activation and the start of a drawing's
' close are raised as events on ZActiveX. Quitting closes both wrappers and clears all four
' fields.
Option Explicit On
Option Strict On

Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry

Imports JTB_ActiveX_Com_Pro
Imports ElnoLix

Module md_Main

  Public ActiveXCOM As JTB_ActiveX_Com = New JTB_ActiveX_Com
  Public ZActiveX As ZActiveX
  Public ACAD As Object
  Public ThisDrawing As Autodesk.AutoCAD.ApplicationServices.Document

  Public Sub Begin()
    ' Repeated command runs skip setup here, so the application handlers are added only once.
    If ACAD Is Nothing Then

      ACAD = Autodesk.AutoCAD.ApplicationServices.Application.AcadApplication

      ActiveXCOM.SetAcad(ACAD, 1)

      ZActiveX = ActiveXCOM.ZActiveX

      ThisDrawing = Autodesk.AutoCAD.ApplicationServices.Application.DocumentManager.MdiActiveDocument

      AddHandler Autodesk.AutoCAD.ApplicationServices.Application.BeginQuit, AddressOf appBeginQuit

      AddHandler Application.DocumentManager.DocumentActivated, AddressOf docColDocAct

      ' Drawings activated later are subscribed in docColDocAct; with no drawing open, the first
      ' one activated is.
      If ThisDrawing IsNot Nothing Then AddHandler ThisDrawing.BeginDocumentClose, AddressOf docBeginDocClose
    End If

  End Sub

  Private Sub docColDocAct(ByVal senderObj As System.Object, _
  ByVal docColDocActEvtArgs As Autodesk.AutoCAD.ApplicationServices.DocumentCollectionEventArgs)

    ThisDrawing = Autodesk.AutoCAD.ApplicationServices.Application.DocumentManager.MdiActiveDocument
    ' Removed first, so a drawing activated again keeps a single close handler.
    RemoveHandler ThisDrawing.BeginDocumentClose, AddressOf docBeginDocClose
    AddHandler ThisDrawing.BeginDocumentClose, AddressOf docBeginDocClose
    ZActiveX.RaiseEventThisDrawingActivate()

  End Sub

  Private Sub docBeginDocClose(ByVal senderObj As System.Object, _
  ByVal docBegClsEvtArgs As Autodesk.AutoCAD.ApplicationServices.DocumentBeginCloseEventArgs)

    ZActiveX.RaiseEventThisDrawingBeginClose()

  End Sub

  Private Sub appBeginQuit(ByVal senderObj As System.Object, _
                          ByVal appBQEvtArgs As System.EventArgs)

    ' Errors are ignored so the later close and clear steps still run if one Close7 call fails or
    ' a field is already Nothing.
    On Error Resume Next
    ActiveXCOM.Close7()
    ZActiveX.Close7()
    ZActiveX = Nothing
    ActiveXCOM = Nothing
    ACAD = Nothing
    ThisDrawing = Nothing
    On Error GoTo 0

  End Sub

End Module
