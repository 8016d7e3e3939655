' Declares the shared fields of the frmS0034 form class. These are five ADODB recordsets, one
' frmS0021 instance, a black pen with a string format, an integer preset to 15, and nine string
' arrays of grain-category label text. The arrays form three groups, sW, sB and sJ, and each group
' has D, T and S variants. Every field is created by its initializer before the constructor body
' runs, and the constructor only builds the designer controls.
Option Strict Off
Option Explicit On

Imports GrapeCity.Win.Editors
Imports GrapeCity.Win.Buttons

Imports VB = Microsoft.VisualBasic

Partial Public Class frmS0034
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The recordsets are created here, so each one exists as soon as the form does, but none is
    ''' opened.
    ''' </summary>
    Dim Rs2 As New ADODB.Recordset
    Dim Rs3 As New ADODB.Recordset
    Dim Rs4 As New ADODB.Recordset
    Dim Rs5 As New ADODB.Recordset
    Dim Rs6 As New ADODB.Recordset

    ''' <summary>
    ''' A new frmS0021 is built for every frmS0034 instance, even if it is never shown.
    ''' </summary>
    Private PreviewForm As New frmS0021
    Private intGyousuu As Integer = 15

    Private PenStyle As New System.Drawing.Pen(Color.Black)             'ペンの設定
    Private Align As New System.Drawing.StringFormat                    '文字列の書式設定
    ''' <summary>
    ''' The sW arrays hold 4, 6 and 14 labels, so their valid indexes run from 0 to 3, 5 and 13.
    ''' </summary>
    Private sWD() As String = {"大完全粒", "3", "大砕粒", "大その他"}
    Private sWT() As String = {"中完全粒", "中粉状質粒", "中被害粒", "中着色粒", "中砕粒", "中異種・異物"}
    Private sWS() As String = {"完全粒", "胴割粒", "全粉状質粒", "半粉状質粒", "背腹白粒", "損傷粒", _
                               "その他被害粒", "カメムシ", "砕粒", "異種", "異物", "1", _
                               "イネシン", "全面着色粒"}

    ''' <summary>
    ''' The sB arrays hold 3, 6 and 21 labels.
    ''' </summary>
    Private sBD() As String = {"大整粒", "大胴割粒", "大その他"}
    Private sBT() As String = {"中整粒", "中未熟粒", "中被害粒", "中死米", "中着色粒", "中胴割粒"}
    Private sBS() As String = {"整粒", "乳白粒", "基部未熟粒", "腹白未熟粒", "青未熟粒", _
                               "その他未熟粒", "砕粒", "胴割粒", "発芽粒", "芽くされ粒", _
                               "茶米", "斑点粒", "虫害粒", "病害粒", "奇形粒", "その他被害粒", _
                               "青死米", "白死米", "全面着色粒", "部分着色粒", "赤米"}

    ''' <summary>
    ''' The sJ arrays hold 6, 9 and 21 labels, and each one has a "*" entry.
    ''' </summary>
    Private sJD() As String = {"大整粒", "心白整粒", "無心白整粒", "*", "大胴割粒", "大その他"}
    Private sJT() As String = {"中整粒", "心白整粒", "無心白整粒", "*", "中未熟粒", _
                               "中胴割粒", "中被害粒", "中死米", "中着色粒"}
    Private sJS() As String = {"心白整粒", "無心白整粒", "*", "青未熟粒", "心白その他未熟粒", _
                                "無心白その他未熟粒", "砕粒", "胴割粒", "発芽粒", "芽くされ粒", _
                                "茶米", "斑点粒", "虫害粒", "病害粒", "奇形粒", "その他被害粒", _
                                "青死米", "白死米", "全面着色粒", "部分着色粒", "赤米"}

    Public Sub New()
        InitializeComponent()
    End Sub
End Class
