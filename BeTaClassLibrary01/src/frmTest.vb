''' <summary>
''' Leeres Testfenster; BetaDatenKorrektur01a hält ein Feld dieses Typs (TestForm), das nicht
''' benutzt wird. Wie frmTest in BeTaClassLibrary02 ohne eigenen Code.
''' </summary>
Public Class frmTest
    Inherits System.Windows.Forms.Form

End Class
