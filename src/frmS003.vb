' Designer-side partial of a Windows Forms form: it declares the form's component container, nine
' GrapeCity radio buttons grouped with a panel, and private state fields, and it tears the
' container down on disposal. Dispose releases the container's components first, then always hands
' off to the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmS003
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block guarantees the base Form releases its handle even if disposing the
        ' container throws.
        Try
            ' Components are released only on an explicit Dispose call, and only if the container
            ' was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach to these controls' events through Handles clauses.
    ''' </summary>
    Friend WithEvents Panel6 As Panel
    Friend WithEvents SSOption5_10 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSOption5_9 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSOption5_8 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSOption5_7 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSOption5_6 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSOption5_3 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSOption5_2 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSOption5_1 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSOption5_0 As GrapeCity.Win.Buttons.GcRadioButton

    ''' <summary>
    ''' Array fields start as Nothing until assigned.
    ''' </summary>
    Private Sibori1 As String()
    Private Sibori2 As String()
    Private Sibori3 As String()
    Private x1 As Integer
    Private HyojiSen As String
    Private txt2 As Decimal
    Private txt3 As Decimal
    Private txt4 As Decimal
    Private Tojiru As Integer
    Private InsatuFlg As Integer
    Private fontSet As Font
    Private Select1 As String
    Private Select2 As String
    Private Select3 As String
    Private Select4 As String
    Private Select5 As String
    Private Select6 As String

    ''' <summary>
    ''' Binds to the Win32 GlobalFree call, which frees a global memory handle and returns
    ''' IntPtr.Zero on success.
    ''' </summary>
    Private Declare Function GlobalFree Lib "kernel32.dll" (ByVal hMem As IntPtr) As IntPtr

End Class
