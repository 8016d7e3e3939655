' Declares the fields behind the frmS001 form, which its header describes as the results-entry
' screen. Three private Boolean flags start False on each new form instance and keep their values
' across event handlers for the life of the form. Nine public string arrays of 101 slots each hold
' identification codes that other code holding the form instance can read or overwrite. The
' constructor runs InitializeComponent, and the GrapeCity tab, button, text, combo, number and
' date controls are declared WithEvents so that handlers using Handles clauses attach to whichever
' control instance is assigned to each field.
Option Strict Off
Option Explicit On

Partial Public Class frmS001
    Inherits System.Windows.Forms.Form
    ' *********************************************************************************
    '　クラス名    ：frmS001 (frmS001.frm)
    '　機能        ：成績入力画面処理
    '　備考        ：
    '
    '　補足）スプレッドシート列番号
    '  スプレッドシート行番号
    '04.07.20　作成
    '
    '*********************************************************************************

    '*******************変数宣言************************
    Dim blnKsokutei As Boolean = False 'True:採用測定項目を入力済　False:未入力　false 04.07.20
    Dim blnSsokutei As Boolean = False 'True:採用測定項目を入力済　False:未入力
    ''' <summary>
    ''' Because Dim at class level makes this field private, only code inside frmS001 can change it.
    ''' It is False again on every newly constructed form.
    ''' </summary>
    Dim flgSeimaiWet As Boolean = False
    'グリッドの列に出荷の識別コード保管　04.12.09
    Public txtWSbunrui(100) As String '量試験/製品に試験　Ｗｅｔ面　最大１００ｒｏｗ
    ''' <summary>
    ''' A bound of 100 in VB gives indices 0 through 100, so each array has 101 elements. For
    ''' example, txtWTbunrui(100) is valid, but txtWTbunrui(101) throws IndexOutOfRangeException.
    ''' Elements stay Nothing until something assigns them.
    ''' </summary>
    Public txtWTbunrui(100) As String '量試験/製品に試験　Ｗｅｔ面　最大１００ｒｏｗ
    Public txtWDbunrui(100) As String '量試験/製品に試験　Ｗｅｔ面　最大１００ｒｏｗ
    Public txtBSbunrui(100) As String '量試験/製品に試験　Ｂａｃｋ面　最大１００ｒｏｗ
    Public txtBTbunrui(100) As String '量試験/製品に試験　Ｂａｃｋ面　最大１００ｒｏｗ
    Public txtBDbunrui(100) As String '量試験/製品に試験　Ｂａｃｋ面　最大１００ｒｏｗ
    ''' <summary>
    ''' These arrays are public fields, so outside code reaches the same array object through the
    ''' form instance. A change made through any reference is seen by the form itself, and replacing
    ''' the whole array swaps what the form uses.
    ''' </summary>
    Public txtJSbunrui(100) As String '量試験/製品に試験　Ｂａｃｋ面　最大１００ｃｏｌ
    Public txtJTbunrui(100) As String '量試験/製品に試験　Ｂａｃｋ面　最大１００ｃｏｌ
    Public txtJDbunrui(100) As String '量試験/製品に試験　Ｂａｃｋ面　最大１００ｃｏｌ

#Region "Windows フォーム デザイナで生成されたコード "
    ''' <summary>
    ''' Event handlers written with Handles on the WithEvents fields below stay unattached until a
    ''' control is assigned to the field. Code that touches these controls therefore belongs after
    ''' this constructor's InitializeComponent call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Assigning a new control to a WithEvents field detaches Handles-bound handlers from the old
    ''' instance and attaches them to the new one. Setting the field to Nothing leaves no handler
    ''' attached.
    ''' </summary>
    Private WithEvents SSRibbon1_0 As GrapeCity.Win.Buttons.GcShapeButton
    ''' <summary>
    ''' Public access lets code outside the form reach this tab control and its pages, while the
    ''' Private controls can be used only from within frmS001.
    ''' </summary>
    Public WithEvents SSActiveTabs2_0 As GrapeCity.Win.Containers.GcTabControl
    Private WithEvents SSActiveTabPanel4 As GrapeCity.Win.Containers.GcTabPage
    Private WithEvents SSActiveTabPanel5 As GrapeCity.Win.Containers.GcTabPage
    Private WithEvents SSActiveTabPanel6 As GrapeCity.Win.Containers.GcTabPage
    Private WithEvents SSRibbon1_2 As GrapeCity.Win.Buttons.GcShapeButton
    Public WithEvents SSRibbon1_1 As GrapeCity.Win.Buttons.GcShapeButton
    Private WithEvents SSRibbon1_7 As GrapeCity.Win.Buttons.GcShapeButton
    Private WithEvents SSRibbon1_6 As GrapeCity.Win.Buttons.GcShapeButton
    Private WithEvents SSRibbon1_4 As GrapeCity.Win.Buttons.GcShapeButton
    Private WithEvents SSRibbon1_3 As GrapeCity.Win.Buttons.GcShapeButton
    Public WithEvents SSActiveTabs2_1 As GrapeCity.Win.Containers.GcTabControl
    Private WithEvents SSActiveTabPanel11_1 As GrapeCity.Win.Containers.GcTabPage
    Public WithEvents SSActiveTabPanel12_1 As GrapeCity.Win.Containers.GcTabPage
    Private WithEvents GcTabPage4 As GrapeCity.Win.Containers.GcTabPage
    ''' <summary>
    ''' Both radio buttons are public, so other code can read or set their Checked state directly.
    ''' </summary>
    Public WithEvents optSeiryu As GrapeCity.Win.Buttons.GcRadioButton
    Public WithEvents optZenryu As GrapeCity.Win.Buttons.GcRadioButton
    Private WithEvents SSActiveTabs3 As GrapeCity.Win.Containers.GcTabControl
    Private WithEvents SSActiveTabPanel7 As GrapeCity.Win.Containers.GcTabPage
    Public WithEvents txtN1_2 As GrapeCity.Win.Editors.GcTextBox
    Public WithEvents txtN1_1 As GrapeCity.Win.Editors.GcTextBox
    Private WithEvents SSActiveTabPanel8 As GrapeCity.Win.Containers.GcTabPage
    Public WithEvents txtH1_2 As GrapeCity.Win.Editors.GcTextBox
    Public WithEvents txtH1_1 As GrapeCity.Win.Editors.GcTextBox
    Private WithEvents SSActiveTabPanel9 As GrapeCity.Win.Containers.GcTabPage
    Public WithEvents txtA1_2 As GrapeCity.Win.Editors.GcTextBox
    Public WithEvents txtA1_1 As GrapeCity.Win.Editors.GcTextBox
    Private WithEvents SSActiveTabPanel10 As GrapeCity.Win.Containers.GcTabPage
    Public WithEvents txtW1_2 As GrapeCity.Win.Editors.GcTextBox
    Public WithEvents txtW1_1 As GrapeCity.Win.Editors.GcTextBox
    Private WithEvents SSActiveTabPanel2_0 As GrapeCity.Win.Containers.GcTabPage
    Public WithEvents txtLotNo_0 As GrapeCity.Win.Editors.GcTextBox
    Public WithEvents cmbKoumoku4_2_0 As GrapeCity.Win.Editors.GcTextBox
    Private WithEvents Shaishutubutton As GrapeCity.Win.Buttons.GcShapeButton
    Private WithEvents Ssokuteibutton As GrapeCity.Win.Buttons.GcShapeButton
    Public WithEvents cmbKoumoku4_0 As GrapeCity.Win.Editors.GcComboBox
    Private WithEvents DropDownButton2 As GrapeCity.Win.Editors.DropDownButton
    Public WithEvents txtFreeDate_0 As GrapeCity.Win.Editors.GcDateTime
    Private WithEvents GcShortcut1 As GrapeCity.Win.Editors.GcShortcut
    Private WithEvents DropDownButton3 As GrapeCity.Win.Editors.DropDownButton
    Public WithEvents chkCode As GrapeCity.Win.Buttons.GcCheckBox
    Public WithEvents cmbHini As GrapeCity.Win.Editors.GcComboBox
    Private WithEvents DropDownButton9 As GrapeCity.Win.Editors.DropDownButton
    Public WithEvents cmbKoumoku1_0 As GrapeCity.Win.Editors.GcComboBox
    Private WithEvents DropDownButton11 As GrapeCity.Win.Editors.DropDownButton
    Public WithEvents cmbHinsyu_0 As GrapeCity.Win.Editors.GcComboBox
    Private WithEvents DropDownButton10 As GrapeCity.Win.Editors.DropDownButton
    Public WithEvents cmbKoumoku2_0 As GrapeCity.Win.Editors.GcComboBox
    Private WithEvents DropDownButton12 As GrapeCity.Win.Editors.DropDownButton
    Public WithEvents cmbKoumoku3_0 As GrapeCity.Win.Editors.GcComboBox
    Private WithEvents DropDownButton13 As GrapeCity.Win.Editors.DropDownButton
    Public WithEvents txtUketukedate As GrapeCity.Win.Editors.GcDateTime
    Private WithEvents DropDownButton26 As GrapeCity.Win.Editors.DropDownButton
    ''' <summary>
    ''' The GcNumber fields hold numeric input. Under Option Strict Off, assigning their values to
    ''' other types uses implicit conversions that can fail at run time rather than at compile time.
    ''' </summary>
    Public WithEvents txtFSyousuu1_0 As GrapeCity.Win.Editors.GcNumber
    Public WithEvents txtFSyousuu2_0 As GrapeCity.Win.Editors.GcNumber
    Public WithEvents SSActiveTabs2_2 As GrapeCity.Win.Containers.GcTabControl
    Private WithEvents GcTabPage5 As GrapeCity.Win.Containers.GcTabPage
    Private WithEvents GcTabPage6 As GrapeCity.Win.Containers.GcTabPage
    Private WithEvents GcTabPage7 As GrapeCity.Win.Containers.GcTabPage
    Public WithEvents SSActiveTabs2_3 As GrapeCity.Win.Containers.GcTabControl
    Private WithEvents GcTabPage8 As GrapeCity.Win.Containers.GcTabPage
    Private WithEvents GcTextBox1 As GrapeCity.Win.Editors.GcTextBox
    ''' <summary>
    ''' This check box is private, so code outside frmS001 cannot read its state directly.
    ''' </summary>
    Private WithEvents chkUra As GrapeCity.Win.Buttons.GcCheckBox
#End Region

End Class
