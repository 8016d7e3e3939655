' Declares the controls and a small set of state fields for a Windows Forms window, as a partial
' class that inherits Form and carries the designer-generated attribute. Most members are Friend
' WithEvents references to standard controls or GrapeCity tab pages. Friend lets other code in the
' same assembly reach each control. WithEvents lets handlers written with Handles clauses bind to
' each control. The closing block adds two private Integer fields and ten public String fields
' that any code holding a frmS001 instance can read or overwrite. Nothing here runs code, and the
' order of the declarations has no effect at run time.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmS001
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Private and typed as IContainer, the interface for a collection of IComponent objects; a
    ''' Container instance disposes every component added to it when the container itself is
    ''' disposed.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Each WithEvents field is Nothing until code assigns a control to it. Each later assignment
    ''' detaches Handles-bound handlers from the old control and attaches them to the new one, so
    ''' replacing a control keeps its event wiring.
    ''' </summary>
    Friend WithEvents SSPanel1 As System.Windows.Forms.Panel
    Friend WithEvents Label32_0 As System.Windows.Forms.Label
    Friend WithEvents lblUketukecd As System.Windows.Forms.Label
    Friend WithEvents lblUketukedate_0 As System.Windows.Forms.Label
    Friend WithEvents lblNensan_0 As System.Windows.Forms.Label
    Friend WithEvents lblHini As System.Windows.Forms.Label
    Friend WithEvents lblHinsyu_0 As System.Windows.Forms.Label
    ''' <summary>
    ''' Its type is Label, so it offers only Label members; the same holds for the other Line5_
    ''' fields and for Line23.
    ''' </summary>
    Friend WithEvents Line5_0 As System.Windows.Forms.Label
    Friend WithEvents lblKoumoku1_0 As System.Windows.Forms.Label
    Friend WithEvents lblKoumoku2_0 As System.Windows.Forms.Label
    Friend WithEvents Line5_1 As System.Windows.Forms.Label
    Friend WithEvents lblKoumoku3_0 As System.Windows.Forms.Label
    Friend WithEvents Line5_2 As System.Windows.Forms.Label
    Friend WithEvents lblMemo_1 As System.Windows.Forms.Label
    Friend WithEvents lblMemo_0 As System.Windows.Forms.Label
    Friend WithEvents Line5_4 As System.Windows.Forms.Label
    Friend WithEvents lblKoumoku4_0 As System.Windows.Forms.Label
    Friend WithEvents Line5_3 As System.Windows.Forms.Label
    Friend WithEvents Label12_0 As System.Windows.Forms.Label
    Friend WithEvents Label46_0 As System.Windows.Forms.Label
    Friend WithEvents Label45_0 As System.Windows.Forms.Label
    Friend WithEvents Label44_0 As System.Windows.Forms.Label
    ''' <summary>
    ''' The GroupBox fields are containers only; controls placed inside one move, hide and disable
    ''' together with it.
    ''' </summary>
    Friend WithEvents Frame4 As System.Windows.Forms.GroupBox
    Friend WithEvents Picture11_0 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' NumericUpDown keeps a Decimal Value between its Minimum and Maximum. Assigning Value outside
    ''' that range throws ArgumentOutOfRangeException instead of clamping, so code writing to
    ''' txtSokuteitm or txtTubust must keep values in range.
    ''' </summary>
    Friend WithEvents txtSokuteitm As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtTubust As System.Windows.Forms.NumericUpDown
    Friend WithEvents Frame5 As System.Windows.Forms.GroupBox
    Friend WithEvents Picture12_0 As System.Windows.Forms.PictureBox
    Friend WithEvents Label8_0 As System.Windows.Forms.Label
    Friend WithEvents Frame2 As System.Windows.Forms.GroupBox
    Friend WithEvents Picture12_2 As System.Windows.Forms.PictureBox
    Friend WithEvents Image_GenmaiS As System.Windows.Forms.PictureBox
    Friend WithEvents SSPanel3 As System.Windows.Forms.Panel
    Friend WithEvents lblSokutei_h_0 As System.Windows.Forms.Label
    Friend WithEvents lblSokutei_h_9 As System.Windows.Forms.Label
    Friend WithEvents lblSokutei_h_3 As System.Windows.Forms.Label
    Friend WithEvents lblSokutei_h_1 As System.Windows.Forms.Label
    Friend WithEvents lblSokutei_h_7 As System.Windows.Forms.Label
    Friend WithEvents lblSokutei_h_6 As System.Windows.Forms.Label
    Friend WithEvents lblSokutei_h_5 As System.Windows.Forms.Label
    Friend WithEvents lblSokutei_h_4 As System.Windows.Forms.Label
    Friend WithEvents lblSokutei_h_2 As System.Windows.Forms.Label
    Friend WithEvents lblSokutei_h_11 As System.Windows.Forms.Label
    ''' <summary>
    ''' The picMode_ fields are Panels, not PictureBoxes, so they have no Image property; only Panel
    ''' members such as BackColor, BackgroundImage and Controls apply.
    ''' </summary>
    Friend WithEvents picMode_0 As System.Windows.Forms.Panel
    Friend WithEvents picMode_1 As System.Windows.Forms.Panel
    Friend WithEvents picMode_2 As System.Windows.Forms.Panel
    Friend WithEvents picMode_3 As System.Windows.Forms.Panel
    Friend WithEvents Label34_0 As System.Windows.Forms.Label
    Friend WithEvents Label33_0 As System.Windows.Forms.Label
    ''' <summary>
    ''' VSDraw1 to VSDraw4 are plain PictureBox controls, so their content comes only from the Image
    ''' or BackgroundImage properties or from painting.
    ''' </summary>
    Friend WithEvents VSDraw1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label11_0 As System.Windows.Forms.Label
    Friend WithEvents Label10_0 As System.Windows.Forms.Label
    Friend WithEvents VSDraw2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label40_0 As System.Windows.Forms.Label
    Friend WithEvents Label39_0 As System.Windows.Forms.Label
    Friend WithEvents VSDraw3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label42_0 As System.Windows.Forms.Label
    Friend WithEvents Label41_0 As System.Windows.Forms.Label
    Friend WithEvents VSDraw4 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' picSeimai, picGenmai and picSpace, like the other pic fields typed PictureBox, expose Image
    ''' and SizeMode; the pic_Toku field further down is a Label, so it does not.
    ''' </summary>
    Friend WithEvents picSeimai As System.Windows.Forms.PictureBox
    Friend WithEvents picGenmai As System.Windows.Forms.PictureBox
    Friend WithEvents picSpace As System.Windows.Forms.PictureBox
    Friend WithEvents picOmote2_1 As System.Windows.Forms.PictureBox
    Friend WithEvents picOmote2_0 As System.Windows.Forms.PictureBox
    Friend WithEvents picOmote_1 As System.Windows.Forms.PictureBox
    Friend WithEvents picOmote_0 As System.Windows.Forms.PictureBox
    Friend WithEvents picDoukatu_1 As System.Windows.Forms.PictureBox
    Friend WithEvents picDoukatu_0 As System.Windows.Forms.PictureBox
    Friend WithEvents Line23 As System.Windows.Forms.Label
    Friend WithEvents picAtumi_1 As System.Windows.Forms.PictureBox
    Friend WithEvents picAtumi_0 As System.Windows.Forms.PictureBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents lblLotNo_0 As System.Windows.Forms.Label
    Friend WithEvents lblFSyousuu2_0 As System.Windows.Forms.Label
    Friend WithEvents lblFSyousuu1_0 As System.Windows.Forms.Label
    Friend WithEvents lblFreeDate_0 As System.Windows.Forms.Label
    Friend WithEvents lblNagasabunpu As System.Windows.Forms.Label
    Friend WithEvents lblHababunpu As System.Windows.Forms.Label
    Friend WithEvents lblAtumibunpu As System.Windows.Forms.Label
    Friend WithEvents lblHakudobunpu As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents lblSoftNo As System.Windows.Forms.Label
    Friend WithEvents pic_Toku As System.Windows.Forms.Label
    Friend WithEvents Image_SeimaiS As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' If these two RadioButtons share a parent container and keep AutoCheck on, checking one
    ''' clears the other without extra code; placing them in different containers breaks that
    ''' pairing.
    ''' </summary>
    Friend WithEvents optSokutei2 As System.Windows.Forms.RadioButton
    Friend WithEvents optSokutei1 As System.Windows.Forms.RadioButton
    Friend WithEvents lblKakusiWet As System.Windows.Forms.Label
    ''' <summary>
    ''' Visual Basic allows non-ASCII identifiers, so code that refers to these Panel_ and Frame_
    ''' fields must use the exact names, including the characters after the underscore.
    ''' </summary>
    Friend WithEvents Panel_精米小分類 As System.Windows.Forms.Panel
    Friend WithEvents Panel_玄米小分類 As System.Windows.Forms.Panel
    Friend WithEvents Panel_醸造小分類 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    ''' <summary>
    ''' The Frame_ fields are PictureBoxes despite acting as grouping frames; unlike a GroupBox they
    ''' draw no caption or border from their Text property.
    ''' </summary>
    Friend WithEvents Frame_精米大分類 As System.Windows.Forms.PictureBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Frame_精米中分類 As System.Windows.Forms.PictureBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Frame_精米小分類 As System.Windows.Forms.PictureBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Frame_玄米大分類 As System.Windows.Forms.PictureBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Frame_玄米中分類 As System.Windows.Forms.PictureBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Frame_玄米小分類 As System.Windows.Forms.PictureBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Frame_醸造大分類 As System.Windows.Forms.PictureBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Frame_醸造中分類 As System.Windows.Forms.PictureBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Frame_醸造小分類 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Frame_その他 As System.Windows.Forms.PictureBox
    Friend WithEvents picJyozoGenmai As System.Windows.Forms.PictureBox
    Friend WithEvents Image_SonohokaS As System.Windows.Forms.PictureBox
    Friend WithEvents Image_JyouzouS As System.Windows.Forms.PictureBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    ''' <summary>
    ''' GcTabPage comes from the GrapeCity.Win.Containers library, so the form compiles and loads
    ''' only with that assembly present; SSActiveTabPanel1_0 and GcTabPage1 to GcTabPage3 share this
    ''' type.
    ''' </summary>
    Friend WithEvents SSActiveTabPanel1_0 As GrapeCity.Win.Containers.GcTabPage
    Friend WithEvents GcTabPage1 As GrapeCity.Win.Containers.GcTabPage
    Friend WithEvents GcTabPage2 As GrapeCity.Win.Containers.GcTabPage
    Friend WithEvents GcTabPage3 As GrapeCity.Win.Containers.GcTabPage
    ''' <summary>
    ''' Field position has no bearing on layout; where a control appears depends on its Location,
    ''' Dock and z-order, not on where its field is declared.
    ''' </summary>
    Friend WithEvents lblSokutei_h_8 As System.Windows.Forms.Label
    Friend WithEvents picMode_4 As System.Windows.Forms.Panel
    ''' <summary>
    ''' picUra_0 and picUra_1 are PictureBoxes like picOmote_0 and picOmote_1.
    ''' </summary>
    Friend WithEvents picUra_1 As System.Windows.Forms.PictureBox
    Friend WithEvents picUra_0 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Label_NewMachine is a plain Label, so changing what it shows means setting Text or Visible
    ''' at run time.
    ''' </summary>
    Friend WithEvents Label_NewMachine As System.Windows.Forms.Label

    ''' <summary>
    ''' A class-level Dim is Private, so intFlg and GraphHyoji are visible only inside frmS001. Each
    ''' new form instance starts both at 0.
    ''' </summary>
    Dim intFlg As Integer
    Dim GraphHyoji As Integer
    ''' <summary>
    ''' These are public fields, not properties, so any caller can replace them with no validation
    ''' or change notification. Each form instance keeps its own copy, and each field holds Nothing
    ''' until assigned.
    ''' </summary>
    Public txtSyokumiti As String
    Public txtAmirosu As String
    Public txtTanpaku As String
    ''' <summary>
    ''' Like its neighbours, txtDWA is a String, so any numeric use requires callers to convert it
    ''' and to handle text that does not parse.
    ''' </summary>
    Public txtDWA As String                      'DWH用
    Public txtSuibun As String
    Public txtSibousando As String
    ''' <summary>
    ''' The fields from here down are String too, so they keep exactly the text assigned, including
    ''' leading zeros and surrounding spaces.
    ''' </summary>
    Public txtK受付番号 As String
    Public txtK測定日付 As String               '測定結果出力用　ADD-START　2010/03/20
    ''' <summary>
    ''' txtS測定No holds text rather than a number, so comparing two values compares strings: "10"
    ''' sorts before "9".
    ''' </summary>
    Public txtS測定No As String
    Public txtS測定日付 As String               '測定結果出力用　ADD-END　2010/03/20

End Class
