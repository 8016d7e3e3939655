Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmS0014
    Inherits System.Windows.Forms.Form

    Public Sub dspSel_J()
        ' Any nonzero result skips display and the close below; on 3 (no row matches) the opened
        ' recordset is closed first.
        Dim intRet As Integer = getSel_J()
        If intRet = 3 Then mRs107.Close()
        If intRet <> 0 Then Exit Sub
        dspMeisai("TDJ", mRs107)
        dspMaster()
        dspMeisaiJ()
        ' Closed only after every display step.
        mRs107.Close()
    End Sub

End Class
