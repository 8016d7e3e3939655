Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmS0014
    Inherits System.Windows.Forms.Form

    Public Sub dspSel_J()
        ' Any nonzero result skips display and the close below.
        If getSel_J() <> 0 Then Exit Sub
        dspMeisai("TDJ", mRs107)
        dspMaster()
        dspMeisaiJ()
        ' Closed only after every display step.
        mRs107.Close()
    End Sub

End Class
