Option Strict Off
Option Explicit On

''' <summary>
''' Discharge dialog of frmS001 (放出 button and F3). The caller sets m_objSokutei before
''' ShowDialog; Start sends the discriminator's discharge command and Stop ends it. Closing while
''' the discharge runs stops it first.
''' </summary>
Public Class Form_Discharge
    Public m_objSokutei As Class_Sokutei

    ' True from a successful Discharge until Discharge_Stop.
    Private m_bDischarge As Boolean

    Private Sub SSRibbon_Start_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSRibbon_Start.Click
        Me.Cursor = Cursors.WaitCursor
        ' A failed start has already been reported by Class_Sokutei.Communication_Start.
        m_bDischarge = m_objSokutei.Discharge()
        SSRibbon_Start.Enabled = Not m_bDischarge
        SSRibbon_Stop.Enabled = m_bDischarge
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub SSRibbon_Stop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSRibbon_Stop.Click
        Me.Cursor = Cursors.WaitCursor
        m_objSokutei.Discharge_Stop()
        m_bDischarge = False
        SSRibbon_Start.Enabled = True
        SSRibbon_Stop.Enabled = False
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub SSRibbon_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSRibbon_Close.Click
        Me.Close()
    End Sub

    Private Sub Form_Discharge_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If m_bDischarge Then
            SSRibbon_Stop_Click(SSRibbon_Stop, EventArgs.Empty)
        End If
    End Sub
End Class
