Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Math
Imports Microsoft.Win32
Imports Astrology.Chart

Partial Public Class frmParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This field is Nothing until some caller assigns it, so any use of it in this dialog must
    ''' come after that assignment.
    ''' </summary>
    Public fHoroskop As frmHoroskopdaten

    ''' <summary>
    ''' Both connection fields start as Nothing, so code that opens either one, or hands it to
    ''' daParameter's commands, must first assign a connection object with a connection string.
    ''' </summary>
    Dim cnParameter1 As OleDbConnection
    Dim cnParameter2 As OleDbConnection
    ''' <summary>
    ''' When Fill or Update finds its connection closed, the adapter opens it for that call and
    ''' closes it afterwards. A connection the caller left open stays open.
    ''' </summary>
    Dim daParameter As OleDbDataAdapter
    ''' <summary>
    ''' Changes to the tables in this DataSet stay in memory until they are written back through
    ''' daParameter.Update. Update needs insert, update or delete commands that match the changed
    ''' rows.
    ''' </summary>
    Dim dsParameter As DataSet

    ''' <summary>
    ''' Until assigned, these fields hold their type defaults: 0 for Integer, Nothing for String and
    ''' False for Boolean.
    ''' </summary>
    Private iWert1 As Integer
    Private iWert2 As Integer
    Private sWert1 As String
    Private iWert3 As Integer
    Private iWert4 As Integer
    Private sWert2 As String
    Private bStatus As Boolean
    Private sWert3 As String

    ''' <summary>
    ''' A DataView is a live view of its DataTable, not a copy. Edits made through it change the
    ''' table's rows, while RowFilter and Sort change only what the view shows. Because the field is
    ''' Public, code outside this dialog can replace or refilter it.
    ''' </summary>
    Public dvPunkte As DataView

    ''' <summary>
    ''' MappingName must name a column of the bound table exactly, or the grid leaves this column
    ''' out. The field is declared without WithEvents, so no Handles clause can refer to it, and its
    ''' events need AddHandler.
    ''' </summary>
    Private colPunkteText As System.Windows.Forms.DataGridTextBoxColumn
    ''' <summary>
    ''' Like colPunkteText, these scroll bars are plain fields, so their events must be attached
    ''' with AddHandler rather than Handles.
    ''' </summary>
    Private hScrollBar1 As System.Windows.Forms.HScrollBar
    Private vScrollBar1 As System.Windows.Forms.VScrollBar
    ''' <summary>
    ''' Each WithEvents field lets methods in any part of this class bind its events with a Handles
    ''' clause. Renaming a field breaks those clauses. Assigning a different control to the field
    ''' moves the handlers over to the new control.
    ''' </summary>
    Friend WithEvents tbDesTransite As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The colTrans boxes carry the same angle suffixes as the colAspekt boxes (0, 30, 45, 60, 90,
    ''' 120, 135, 150, 180). Each suffix appears once, so one box exists per angle in this group.
    ''' </summary>
    Friend WithEvents colTrans135 As System.Windows.Forms.TextBox
    Friend WithEvents Label396 As System.Windows.Forms.Label
    Friend WithEvents colTrans180 As System.Windows.Forms.TextBox
    Friend WithEvents colTrans150 As System.Windows.Forms.TextBox
    Friend WithEvents colTrans120 As System.Windows.Forms.TextBox
    Friend WithEvents colTrans90 As System.Windows.Forms.TextBox
    Friend WithEvents colTrans45 As System.Windows.Forms.TextBox
    Friend WithEvents colTrans30 As System.Windows.Forms.TextBox
    Friend WithEvents colTrans0 As System.Windows.Forms.TextBox
    Friend WithEvents Label405 As System.Windows.Forms.Label
    Friend WithEvents Label406 As System.Windows.Forms.Label
    Friend WithEvents Label407 As System.Windows.Forms.Label
    Friend WithEvents Label408 As System.Windows.Forms.Label
    Friend WithEvents Label409 As System.Windows.Forms.Label
    Friend WithEvents Label410 As System.Windows.Forms.Label
    Friend WithEvents Label411 As System.Windows.Forms.Label
    Friend WithEvents Label412 As System.Windows.Forms.Label
    Friend WithEvents Label287 As System.Windows.Forms.Label
    Friend WithEvents colTrans60 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The colZeHintergrund suffixes run 1 to 12, while colPlaneten starts at 0. A loop that builds
    ''' these names from a counter needs a different start value for each group.
    ''' </summary>
    Friend WithEvents colZeHintergrund12 As System.Windows.Forms.TextBox
    Friend WithEvents colZeHintergrund11 As System.Windows.Forms.TextBox
    Friend WithEvents colZeHintergrund10 As System.Windows.Forms.TextBox
    Friend WithEvents colZeHintergrund9 As System.Windows.Forms.TextBox
    Friend WithEvents colZeHintergrund8 As System.Windows.Forms.TextBox
    Friend WithEvents colZeHintergrund7 As System.Windows.Forms.TextBox
    Friend WithEvents colZeHintergrund6 As System.Windows.Forms.TextBox
    Friend WithEvents colZeHintergrund5 As System.Windows.Forms.TextBox
    Friend WithEvents colZeHintergrund4 As System.Windows.Forms.TextBox
    Friend WithEvents colZeHintergrund3 As System.Windows.Forms.TextBox
    Friend WithEvents colZeHintergrund2 As System.Windows.Forms.TextBox
    Friend WithEvents colZeHintergrund1 As System.Windows.Forms.TextBox
    Friend WithEvents Label414 As System.Windows.Forms.Label
    Friend WithEvents Label413 As System.Windows.Forms.Label
    Friend WithEvents Label415 As System.Windows.Forms.Label
    ''' <summary>
    ''' Radio buttons exclude each other only within the same parent container. If one of this pair
    ''' is moved to another group box or panel, both can be checked at once.
    ''' </summary>
    Friend WithEvents rbFont2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbFont1 As System.Windows.Forms.RadioButton
    Friend WithEvents cbZeichenwinkel As System.Windows.Forms.CheckBox
    Friend WithEvents Label416 As System.Windows.Forms.Label
    ''' <summary>
    ''' SelectedIndex is -1 and SelectedItem is Nothing while no entry is chosen, both here and in
    ''' cbSkalierung. Code that reads these boxes has to handle that case.
    ''' </summary>
    Friend WithEvents cbStrichstaerke As System.Windows.Forms.ComboBox
    Friend WithEvents Label417 As System.Windows.Forms.Label
    Friend WithEvents Label418 As System.Windows.Forms.Label
    Friend WithEvents cbSkalierung As System.Windows.Forms.ComboBox
    Friend WithEvents TabPunkte As System.Windows.Forms.TabPage
    Friend WithEvents gbPlan7 As System.Windows.Forms.GroupBox
    Friend WithEvents grPunkte As System.Windows.Forms.DataGrid
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label394 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents pbhinweis As System.Windows.Forms.Label
    Friend WithEvents cbPunktealsText As System.Windows.Forms.CheckBox
    Friend WithEvents gbPlan4 As System.Windows.Forms.GroupBox
    Friend WithEvents cbTooltip As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents AktOrt As System.Windows.Forms.TextBox
    ''' <summary>
    ''' As with the other combo boxes, SelectedIndex is -1 here and in cbLand until an entry is
    ''' chosen. Text can also hold typed input that matches no item unless DropDownStyle is
    ''' DropDownList.
    ''' </summary>
    Friend WithEvents AktLand As System.Windows.Forms.ComboBox
    Friend WithEvents ORT_ID As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Like the font pair, these two only exclude each other while they share a parent container.
    ''' </summary>
    Friend WithEvents rbTooltipRechteck As System.Windows.Forms.RadioButton
    Friend WithEvents rbTooltipBalloon As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cAktAspekt As System.Windows.Forms.CheckBox
    Friend WithEvents cbHideSep As System.Windows.Forms.CheckBox
    Friend WithEvents cbApplikation As System.Windows.Forms.CheckBox
    Friend WithEvents cRadAspekt As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cbOpposition As System.Windows.Forms.CheckBox
    Friend WithEvents cbTrAC As System.Windows.Forms.CheckBox
    Friend WithEvents cbTrMC As System.Windows.Forms.CheckBox
    Friend WithEvents cRadixHaus As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cAktAspektPunkte As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cbAst As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents tbOrdner As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Ordner1 to Ordner5 are numbered consecutively with no gaps, so a counter from 1 to 5 reaches
    ''' each box exactly once.
    ''' </summary>
    Friend WithEvents Ordner2 As System.Windows.Forms.TextBox
    Friend WithEvents Ordner3 As System.Windows.Forms.TextBox
    Friend WithEvents Ordner4 As System.Windows.Forms.TextBox
    Friend WithEvents Ordner1 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Ordner5 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents cbStyle As System.Windows.Forms.CheckBox
    Friend WithEvents CTrueLilith As System.Windows.Forms.CheckBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents tbOrbenProgressionen As System.Windows.Forms.TabPage
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents gb6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    ''' <summary>
    ''' This pair also depends on a shared parent container to stay mutually exclusive.
    ''' </summary>
    Friend WithEvents rbTooltipTrueNode As System.Windows.Forms.RadioButton
    Friend WithEvents rbTooltipMeanNode As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' A DataGridTableStyle only takes effect when its MappingName equals the name of the list
    ''' bound to the grid. For a DataView source that is the name of its DataTable. On a mismatch
    ''' the grid falls back to its default columns.
    ''' </summary>
    Private tsPunkte As System.Windows.Forms.DataGridTableStyle
    Private components As System.ComponentModel.IContainer
    Friend WithEvents tabEinstellungen As System.Windows.Forms.TabControl
    Friend WithEvents tpOrben As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Controls that use ImageIndex refer to images by position. Removing or reordering an image
    ''' shifts the index of every image after it.
    ''' </summary>
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents tbOrbenRadix As System.Windows.Forms.TabPage
    Friend WithEvents tbOrbenKomposit As System.Windows.Forms.TabPage
    Friend WithEvents tbOrbenSynastrie As System.Windows.Forms.TabPage
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents TextBox151 As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents Label93 As System.Windows.Forms.Label
    Friend WithEvents Label94 As System.Windows.Forms.Label
    Friend WithEvents Label95 As System.Windows.Forms.Label
    Friend WithEvents Label96 As System.Windows.Forms.Label
    Friend WithEvents Label97 As System.Windows.Forms.Label
    Friend WithEvents Label98 As System.Windows.Forms.Label
    Friend WithEvents Label99 As System.Windows.Forms.Label
    Friend WithEvents Label100 As System.Windows.Forms.Label
    Friend WithEvents tbDesign As System.Windows.Forms.TabPage
    Friend WithEvents tabOrben As System.Windows.Forms.TabControl
    Friend WithEvents gb1 As System.Windows.Forms.GroupBox
    Friend WithEvents gb2 As System.Windows.Forms.GroupBox
    Friend WithEvents gb3 As System.Windows.Forms.GroupBox
    Friend WithEvents tbOrbenSolar As System.Windows.Forms.TabPage
    Friend WithEvents gb4 As System.Windows.Forms.GroupBox
    Friend WithEvents tbOrbenTansite As System.Windows.Forms.TabPage
    Friend WithEvents gb5 As System.Windows.Forms.GroupBox
    Friend WithEvents tpAspekte As System.Windows.Forms.TabPage
    Friend WithEvents TabAspekte As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' A ToolBar raises one ButtonClick event for all of its buttons, and ToolBarButton has no
    ''' Click event of its own. The handler has to tell the buttons apart through e.Button.
    ''' </summary>
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton8 As System.Windows.Forms.ToolBarButton
    Friend WithEvents gbAsp1 As System.Windows.Forms.GroupBox
    Friend WithEvents gbAsp2 As System.Windows.Forms.GroupBox
    Friend WithEvents gbAsp3 As System.Windows.Forms.GroupBox
    Friend WithEvents gbAsp4 As System.Windows.Forms.GroupBox
    Friend WithEvents gbAsp5 As System.Windows.Forms.GroupBox
    Friend WithEvents tbAllgemein As System.Windows.Forms.TabPage
    Friend WithEvents tbPlaneten As System.Windows.Forms.TabPage
    Friend WithEvents TabPlaneten As System.Windows.Forms.TabControl
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents gbPlan1 As System.Windows.Forms.GroupBox
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents gbPlan2 As System.Windows.Forms.GroupBox
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents gbPlan3 As System.Windows.Forms.GroupBox
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents gbPlan5 As System.Windows.Forms.GroupBox
    Friend WithEvents TabAllgemein As System.Windows.Forms.TabControl
    Friend WithEvents tbAllgHaus As System.Windows.Forms.TabPage
    Friend WithEvents tbAllginsHaus As System.Windows.Forms.TabPage
    Friend WithEvents gbAllg1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label261 As System.Windows.Forms.Label
    Friend WithEvents Label262 As System.Windows.Forms.Label
    Friend WithEvents Label263 As System.Windows.Forms.Label
    Friend WithEvents Label264 As System.Windows.Forms.Label
    Friend WithEvents Label265 As System.Windows.Forms.Label
    Friend WithEvents Label266 As System.Windows.Forms.Label
    Friend WithEvents Label267 As System.Windows.Forms.Label
    Friend WithEvents Label268 As System.Windows.Forms.Label
    Friend WithEvents Label269 As System.Windows.Forms.Label
    Friend WithEvents Label270 As System.Windows.Forms.Label
    Friend WithEvents Label271 As System.Windows.Forms.Label
    Friend WithEvents Label273 As System.Windows.Forms.Label
    Friend WithEvents tbSonstiges As System.Windows.Forms.TabPage
    Friend WithEvents gbAllg2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label274 As System.Windows.Forms.Label
    Friend WithEvents Label275 As System.Windows.Forms.Label
    Friend WithEvents Label276 As System.Windows.Forms.Label
    Friend WithEvents Label277 As System.Windows.Forms.Label
    Friend WithEvents cblastRadix As System.Windows.Forms.CheckBox
    Friend WithEvents TabDesign As System.Windows.Forms.TabControl
    Friend WithEvents tbDesZeichen As System.Windows.Forms.TabPage
    Friend WithEvents gbDesign2 As System.Windows.Forms.GroupBox
    Friend WithEvents tbDesPlaneten As System.Windows.Forms.TabPage
    Friend WithEvents gbDesign3 As System.Windows.Forms.GroupBox
    Friend WithEvents tbDesAspekte As System.Windows.Forms.TabPage
    Friend WithEvents gbDesign4 As System.Windows.Forms.GroupBox
    Friend WithEvents tbDesHoroskop As System.Windows.Forms.TabPage
    Friend WithEvents gbDesign1 As System.Windows.Forms.GroupBox
    Friend WithEvents colZeichenHintergrund As System.Windows.Forms.TextBox
    Friend WithEvents Label278 As System.Windows.Forms.Label
    Friend WithEvents Standard As System.Windows.Forms.Button
    Friend WithEvents Label288 As System.Windows.Forms.Label
    Friend WithEvents Label289 As System.Windows.Forms.Label
    Friend WithEvents Label290 As System.Windows.Forms.Label
    Friend WithEvents Label291 As System.Windows.Forms.Label
    Friend WithEvents Label292 As System.Windows.Forms.Label
    Friend WithEvents Label293 As System.Windows.Forms.Label
    Friend WithEvents Label294 As System.Windows.Forms.Label
    Friend WithEvents StandardAspekte As System.Windows.Forms.Button
    ''' <summary>
    ''' Nine colAspekt boxes exist, and colAspekt135 is declared further down. AspektFelder still
    ''' puts it between 120 and 150, so array order, not declaration order, decides which colour
    ''' index a box gets.
    ''' </summary>
    Friend WithEvents colAspekt0 As System.Windows.Forms.TextBox
    Friend WithEvents colAspekt30 As System.Windows.Forms.TextBox
    Friend WithEvents colAspekt45 As System.Windows.Forms.TextBox
    Friend WithEvents colAspekt60 As System.Windows.Forms.TextBox
    Friend WithEvents colAspekt90 As System.Windows.Forms.TextBox
    Friend WithEvents colAspekt120 As System.Windows.Forms.TextBox
    Friend WithEvents colAspekt150 As System.Windows.Forms.TextBox
    Friend WithEvents colAspekt180 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Color holds the user's pick only when ShowDialog returns DialogResult.OK. On Cancel the
    ''' dialog keeps its previous Color, so the result must be checked before Color is read.
    ''' </summary>
    Friend WithEvents ParaColor As System.Windows.Forms.ColorDialog
    Friend WithEvents StandardZeichen As System.Windows.Forms.Button
    ''' <summary>
    ''' The colZeichen boxes are declared out of order but are numbered 1 to 12 with no gaps.
    ''' </summary>
    Friend WithEvents colZeichen2 As System.Windows.Forms.TextBox
    Friend WithEvents colZeichen10 As System.Windows.Forms.TextBox
    Friend WithEvents colZeichen9 As System.Windows.Forms.TextBox
    Friend WithEvents colZeichen8 As System.Windows.Forms.TextBox
    Friend WithEvents colZeichen7 As System.Windows.Forms.TextBox
    Friend WithEvents colZeichen6 As System.Windows.Forms.TextBox
    Friend WithEvents colZeichen5 As System.Windows.Forms.TextBox
    Friend WithEvents colZeichen4 As System.Windows.Forms.TextBox
    Friend WithEvents colZeichen3 As System.Windows.Forms.TextBox
    Friend WithEvents colZeichen1 As System.Windows.Forms.TextBox
    Friend WithEvents colZeichen12 As System.Windows.Forms.TextBox
    Friend WithEvents colZeichen11 As System.Windows.Forms.TextBox
    Friend WithEvents Label310 As System.Windows.Forms.Label
    Friend WithEvents colZeichenTrennstriche As System.Windows.Forms.TextBox
    Friend WithEvents Label323 As System.Windows.Forms.Label
    Friend WithEvents colHausTrennstriche As System.Windows.Forms.TextBox
    Friend WithEvents Label324 As System.Windows.Forms.Label
    Friend WithEvents colTrennstriche As System.Windows.Forms.TextBox
    Friend WithEvents Label325 As System.Windows.Forms.Label
    Friend WithEvents Label326 As System.Windows.Forms.Label
    Friend WithEvents Label327 As System.Windows.Forms.Label
    Friend WithEvents Label328 As System.Windows.Forms.Label
    Friend WithEvents colStrichPlanetenposition As System.Windows.Forms.TextBox
    Friend WithEvents colTrennstricheDekaden As System.Windows.Forms.TextBox
    Friend WithEvents colQuadranten As System.Windows.Forms.TextBox
    Friend WithEvents colHausbezeichnung As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Only the colPlaneten boxes listed in PlanetenFelder get a position, a caption and a click
    ''' handler in Farbfelder. The boxes numbered 20 to 22 are not in that list.
    ''' </summary>
    Friend WithEvents colPlaneten0 As System.Windows.Forms.TextBox
    Friend WithEvents colPlaneten1 As System.Windows.Forms.TextBox
    Friend WithEvents colPlaneten2 As System.Windows.Forms.TextBox
    Friend WithEvents colPlaneten3 As System.Windows.Forms.TextBox
    Friend WithEvents colPlaneten4 As System.Windows.Forms.TextBox
    Friend WithEvents colPlaneten5 As System.Windows.Forms.TextBox
    Friend WithEvents colPlaneten6 As System.Windows.Forms.TextBox
    Friend WithEvents colPlaneten7 As System.Windows.Forms.TextBox
    Friend WithEvents colPlaneten8 As System.Windows.Forms.TextBox
    Friend WithEvents colPlaneten9 As System.Windows.Forms.TextBox
    Friend WithEvents colPlaneten10 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The suffixes of these boxes run 0 to 10, then 15, then 20 to 22. There are no boxes numbered
    ''' 11 to 14 or 16 to 19, so anything that builds their names from a counter has to skip those
    ''' numbers.
    ''' </summary>
    Friend WithEvents colPlaneten15 As System.Windows.Forms.TextBox
    Friend WithEvents colPlaneten20 As System.Windows.Forms.TextBox
    Friend WithEvents colPlaneten21 As System.Windows.Forms.TextBox
    Friend WithEvents colPlaneten22 As System.Windows.Forms.TextBox
    Friend WithEvents StandardPlaneten As System.Windows.Forms.Button
    Friend WithEvents gbAllg3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label272 As System.Windows.Forms.Label
    Friend WithEvents colSynastrieHintergrund As System.Windows.Forms.TextBox
    Friend WithEvents tbDesGewichtung As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label333 As System.Windows.Forms.Label
    Friend WithEvents Label334 As System.Windows.Forms.Label
    Friend WithEvents Label335 As System.Windows.Forms.Label
    Friend WithEvents Label336 As System.Windows.Forms.Label
    ''' <summary>
    ''' Four element boxes are numbered 1 to 4, and StandardElemente sits in the same tab page.
    ''' </summary>
    Friend WithEvents colElement4 As System.Windows.Forms.TextBox
    Friend WithEvents colElement3 As System.Windows.Forms.TextBox
    Friend WithEvents colElement2 As System.Windows.Forms.TextBox
    Friend WithEvents colElement1 As System.Windows.Forms.TextBox
    Friend WithEvents StandardElemente As System.Windows.Forms.Button
    Friend WithEvents tbPunkte As System.Windows.Forms.TabPage
    Friend WithEvents gbPunkte As System.Windows.Forms.GroupBox
    Friend WithEvents Label329 As System.Windows.Forms.Label
    Friend WithEvents tbPfadCortext As System.Windows.Forms.TextBox
    Friend WithEvents tbPfadAAF As System.Windows.Forms.TextBox
    Friend WithEvents Label330 As System.Windows.Forms.Label
    Friend WithEvents tbDesKartografie As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents colKartMC As System.Windows.Forms.TextBox
    Friend WithEvents colKartDC As System.Windows.Forms.TextBox
    Friend WithEvents colKartIC As System.Windows.Forms.TextBox
    Friend WithEvents colKartAC As System.Windows.Forms.TextBox
    Friend WithEvents Label331 As System.Windows.Forms.Label
    Friend WithEvents Label332 As System.Windows.Forms.Label
    Friend WithEvents Label337 As System.Windows.Forms.Label
    Friend WithEvents Label338 As System.Windows.Forms.Label
    Friend WithEvents Label339 As System.Windows.Forms.Label
    Friend WithEvents Label340 As System.Windows.Forms.Label
    Friend WithEvents Label356 As System.Windows.Forms.Label
    Friend WithEvents colKartPlBack As System.Windows.Forms.TextBox
    Friend WithEvents colKartPL As System.Windows.Forms.TextBox
    Friend WithEvents colKartNacht As System.Windows.Forms.TextBox
    Friend WithEvents StandardKartografie As System.Windows.Forms.Button
    Friend WithEvents cbAspekteInnen As System.Windows.Forms.CheckBox
    Friend WithEvents Label357 As System.Windows.Forms.Label
    Friend WithEvents Label358 As System.Windows.Forms.Label
    Friend WithEvents Label359 As System.Windows.Forms.Label
    Friend WithEvents Label360 As System.Windows.Forms.Label
    Friend WithEvents cbAktAnzeigen As System.Windows.Forms.CheckBox
    Friend WithEvents cbRhAnzeigen As System.Windows.Forms.CheckBox
    Friend WithEvents cbDirAnzeigen As System.Windows.Forms.CheckBox
    Friend WithEvents cbSPAnzeigen As System.Windows.Forms.CheckBox
    Friend WithEvents Label361 As System.Windows.Forms.Label
    Friend WithEvents cbLand As System.Windows.Forms.ComboBox
    Friend WithEvents Label378 As System.Windows.Forms.Label
    ''' <summary>
    ''' Although it is declared here, this box takes position 6 in AspektFelder, between
    ''' colAspekt120 and colAspekt150, and so maps to AspektFarben(6).
    ''' </summary>
    Friend WithEvents colAspekt135 As System.Windows.Forms.TextBox
    Friend WithEvents Label384 As System.Windows.Forms.Label
    Friend WithEvents Label385 As System.Windows.Forms.Label
    Friend WithEvents Label386 As System.Windows.Forms.Label
    Friend WithEvents Label387 As System.Windows.Forms.Label
    Friend WithEvents Label388 As System.Windows.Forms.Label

    ''' <summary>
    ''' A relative subkey path. Laden opens it and Speichern creates it under HKEY_CURRENT_USER, so
    ''' each Windows user keeps separate settings.
    ''' </summary>
    Private Const REGISTRY_PFAD As String = "Software\vbsweph"
    ''' <summary>The current place, where Aktuell starts.</summary>
    Public Shared AktOrtID As String = "1"

    ''' <summary>
    ''' InitializeComponent builds every control before the constructor returns, so the boxes and
    ''' radio buttons exist by the time the Load handler fills them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.AktOrt = New System.Windows.Forms.TextBox()
        Me.AktLand = New System.Windows.Forms.ComboBox()
        Me.ORT_ID = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.rbTooltipMeanNode = New System.Windows.Forms.RadioButton()
        Me.rbTooltipTrueNode = New System.Windows.Forms.RadioButton()
        Me.CTrueLilith = New System.Windows.Forms.CheckBox()
        Me.gbDesign4 = New System.Windows.Forms.GroupBox()
        Me.gbDesign3 = New System.Windows.Forms.GroupBox()
        Me.StandardAspekte = New System.Windows.Forms.Button()
        Me.StandardPlaneten = New System.Windows.Forms.Button()
        Me.ParaColor = New System.Windows.Forms.ColorDialog()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.colAspekt0 = New TextBox() : Me.colAspekt30 = New TextBox() : Me.colAspekt45 = New TextBox()
        Me.colAspekt60 = New TextBox() : Me.colAspekt90 = New TextBox() : Me.colAspekt120 = New TextBox()
        Me.colAspekt135 = New TextBox() : Me.colAspekt150 = New TextBox() : Me.colAspekt180 = New TextBox()
        Me.colPlaneten0 = New TextBox() : Me.colPlaneten1 = New TextBox() : Me.colPlaneten2 = New TextBox()
        Me.colPlaneten3 = New TextBox() : Me.colPlaneten4 = New TextBox() : Me.colPlaneten5 = New TextBox()
        Me.colPlaneten6 = New TextBox() : Me.colPlaneten7 = New TextBox() : Me.colPlaneten8 = New TextBox()
        Me.colPlaneten9 = New TextBox() : Me.colPlaneten10 = New TextBox() : Me.colPlaneten15 = New TextBox()
        Me.SuspendLayout()
        Me.Label1.SetBounds(8, 12, 110, 18)
        Me.Label1.Text = "Aktueller Ort"
        Me.AktOrt.SetBounds(120, 8, 120, 22)
        Me.AktLand.SetBounds(244, 8, 120, 22)
        Me.AktLand.Items.AddRange(Ortskatalog.Laender())
        Me.ORT_ID.SetBounds(368, 8, 40, 22)
        Me.ORT_ID.ReadOnly = True
        Me.GroupBox5.SetBounds(8, 36, 400, 70)
        Me.GroupBox5.Text = "Mondknoten und Lilith"
        Me.rbTooltipMeanNode.SetBounds(8, 18, 130, 22)
        Me.rbTooltipMeanNode.Text = "mittlerer Knoten"
        Me.rbTooltipTrueNode.SetBounds(140, 18, 130, 22)
        Me.rbTooltipTrueNode.Text = "wahrer Knoten"
        Me.CTrueLilith.SetBounds(8, 42, 200, 22)
        Me.CTrueLilith.Text = "wahre Lilith"
        Me.GroupBox5.Controls.AddRange(New Control() {Me.rbTooltipMeanNode, Me.rbTooltipTrueNode, Me.CTrueLilith})
        Me.gbDesign4.SetBounds(8, 112, 400, 112)
        Me.gbDesign4.Text = "Farben der Aspekte"
        Me.gbDesign3.SetBounds(8, 230, 400, 140)
        Me.gbDesign3.Text = "Farben der Planeten"
        Farbfelder(Me.gbDesign4, Me.StandardAspekte, AspektFelder(), ChartData.Aspektwinkel.Select(Function(w) w & "°").ToArray())
        Farbfelder(Me.gbDesign3, Me.StandardPlaneten, PlanetenFelder(), PlanetenNummern.Select(Function(n) ChartData.Namen(n)).ToArray())
        Me.Button1.SetBounds(228, 378, 88, 26)
        Me.Button1.Text = "Speichern"
        Me.Button2.SetBounds(320, 378, 88, 26)
        Me.Button2.Text = "Abbrechen"
        Me.Button2.DialogResult = DialogResult.Cancel
        Me.Controls.AddRange(New Control() {Me.Label1, Me.AktOrt, Me.AktLand, Me.ORT_ID, Me.GroupBox5, Me.gbDesign4, Me.gbDesign3, Me.Button1, Me.Button2})
        Me.AcceptButton = Me.Button1
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(416, 412)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.Name = "frmParameter"
        Me.Text = "Einstellungen"
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Entry i is the colour index and name index for box i of PlanetenFelder. For example, box 11
    ''' (colPlaneten15) maps to PlanetenFarben(15), ChartData.Namen(15) and the registry value
    ''' "colPlaneten15". The field is Shared, so it is initialized before the first instance is
    ''' built and can be used inside InitializeComponent. ReadOnly fixes only the array reference;
    ''' its elements can still be changed.
    ''' </summary>
    Private Shared ReadOnly PlanetenNummern As Integer() = {0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 15}

    ''' <summary>
    ''' Returns a new array on each call, in a fixed order. Index k pairs with AspektFarben(k) and
    ''' Aspektwinkel(k), and the loops from 0 To 8 rely on there being exactly nine entries. If it
    ''' is called before the boxes are created, the array holds Nothing.
    ''' </summary>
    Private Function AspektFelder() As TextBox()
        Return {colAspekt0, colAspekt30, colAspekt45, colAspekt60, colAspekt90, colAspekt120, colAspekt135, colAspekt150, colAspekt180}
    End Function

    ''' <summary>
    ''' Returns the twelve planet boxes in the same order as PlanetenNummern. Both arrays are
    ''' indexed together by position, so adding a box means adding its number at the same position.
    ''' </summary>
    Private Function PlanetenFelder() As TextBox()
        Return {colPlaneten0, colPlaneten1, colPlaneten2, colPlaneten3, colPlaneten4, colPlaneten5, colPlaneten6, colPlaneten7, colPlaneten8, colPlaneten9, colPlaneten10, colPlaneten15}
    End Function

    ''' <summary>Places colour boxes, named by their caption, in a group with its Standard button.</summary>
    Private Sub Farbfelder(ByVal gruppe As GroupBox, ByVal standard As Button, ByVal felder As TextBox(), ByVal namen As String())
        ' felder and namen are read in parallel, so namen needs at least as many entries as
        ' felder. Boxes are laid out four per row, 96 px apart and 26 px per row. For example, i=5
        ' gives column 5 Mod 4 = 1 and row 5 \ 4 = 1, so the box goes to x=104, y=46.
        For i = 0 To felder.Length - 1
            felder(i).SetBounds(8 + (i Mod 4) * 96, 20 + (i \ 4) * 26, 90, 22)
            felder(i).Text = namen(i)
            ' The boxes are read-only, so the only way to change a colour is the click handler.
            ' Their Text keeps the caption, and the colour itself lives in BackColor.
            felder(i).ReadOnly = True
            ' A single handler serves every colour box, and the clicked box arrives as sender.
            ' Each call of Farbfelder adds the handler once per box, and InitializeComponent calls
            ' it once per group.
            AddHandler felder(i).Click, AddressOf Farbe_Click
            gruppe.Controls.Add(felder(i))
        Next
        ' The button is placed from the group's current height, so the group must already be
        ' sized. For gbDesign4 (height 112) it lands at y=82, and for gbDesign3 (height 140) at
        ' y=110.
        standard.SetBounds(300, gruppe.Height - 30, 90, 24)
        standard.Text = "Standard"
        gruppe.Controls.Add(standard)
    End Sub

    ''' <summary>Reads the stored settings, keeping the defaults where none are stored.</summary>
    Public Shared Sub Laden()
        ' OpenSubKey opens the key read-only and returns Nothing when the key does not exist. The
        ' early Return then leaves every Shared default exactly as it was.
        Using schluessel = Registry.CurrentUser.OpenSubKey(REGISTRY_PFAD)
            If schluessel Is Nothing Then Return
            ' Each GetValue passes the current value as its fallback, so a missing value keeps its
            ' own default while other stored values are still applied.
            AktOrtID = CStr(schluessel.GetValue("AktOrtID", AktOrtID))
            ' Speichern writes Booleans as the strings "True" or "False". CBool converts those
            ' strings back, and when the value is missing it receives the Boolean default
            ' unchanged.
            ChartData.WahrerKnoten = CBool(schluessel.GetValue("WahrerKnoten", ChartData.WahrerKnoten))
            ChartData.WahreLilith = CBool(schluessel.GetValue("WahreLilith", ChartData.WahreLilith))
            ' The value name joins "colAspekt" with the k-th entry of ChartData.Aspektwinkel.
            ' Stored names therefore follow that array's contents, and Laden and Speichern must
            ' use the same array to find each other's values.
            For k = 0 To 8
                ' Colours travel as the signed 32-bit ARGB integer, alpha included. Color.Blue,
                ' for example, is stored as -16776961 and FromArgb rebuilds the same colour from
                ' it.
                Horoskopzeichnung.AspektFarben(k) = Color.FromArgb(CInt(schluessel.GetValue("colAspekt" & ChartData.Aspektwinkel(k), Horoskopzeichnung.AspektFarben(k).ToArgb())))
            Next
            ' Only the twelve indices in PlanetenNummern are read, so any other entry of
            ' PlanetenFarben keeps whatever value it already had.
            For Each n In PlanetenNummern
                Horoskopzeichnung.PlanetenFarben(n) = Color.FromArgb(CInt(schluessel.GetValue("colPlaneten" & n, Horoskopzeichnung.PlanetenFarben(n).ToArgb())))
            Next
        End Using
    End Sub

    ''' <summary>
    ''' CreateSubKey opens the key for writing, creating it if needed, and every setting is
    ''' rewritten on each call. It writes the Shared values, not the form's boxes, so a caller must
    ''' copy the form's state into them first, as Button1_Click does.
    ''' </summary>
    Public Shared Sub Speichern()
        Using schluessel = Registry.CurrentUser.CreateSubKey(REGISTRY_PFAD)
            schluessel.SetValue("AktOrtID", AktOrtID)
            ' Booleans are written as text, which is the form Laden's CBool expects. The colours
            ' below are written as Integer values.
            schluessel.SetValue("WahrerKnoten", ChartData.WahrerKnoten.ToString())
            schluessel.SetValue("WahreLilith", ChartData.WahreLilith.ToString())
            For k = 0 To 8
                schluessel.SetValue("colAspekt" & ChartData.Aspektwinkel(k), Horoskopzeichnung.AspektFarben(k).ToArgb())
            Next
            For Each n In PlanetenNummern
                schluessel.SetValue("colPlaneten" & n, Horoskopzeichnung.PlanetenFarben(n).ToArgb())
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Shows the Shared settings as they are at load time. When Laden has run before the dialog
    ''' opens, the stored values appear; otherwise the defaults do.
    ''' </summary>
    Private Sub frmParameter_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim ort = Ortskatalog.NachID(AktOrtID)
        AktOrt.Text = ort.Name
        AktLand.Text = ort.Land
        ORT_ID.Text = ort.ID
        ' Both radio buttons are set explicitly, so exactly one of them is checked whatever state
        ' the designer left them in.
        rbTooltipTrueNode.Checked = ChartData.WahrerKnoten
        rbTooltipMeanNode.Checked = Not ChartData.WahrerKnoten
        CTrueLilith.Checked = ChartData.WahreLilith
        ' Range(0, 9) yields 0 through 8, so aspect box i shows AspektFarben(i). Planet boxes
        ' instead take their indices from PlanetenNummern.
        Farben(AspektFelder(), Horoskopzeichnung.AspektFarben, Enumerable.Range(0, 9).ToArray())
        Farben(PlanetenFelder(), Horoskopzeichnung.PlanetenFarben, PlanetenNummern)
    End Sub

    ''' <summary>
    ''' felder and nummern are read in parallel, and each number must be a valid index into farben.
    ''' Only the boxes change; the colour array is never written here.
    ''' </summary>
    Private Shared Sub Farben(ByVal felder As TextBox(), ByVal farben As Color(), ByVal nummern As Integer())
        For i = 0 To felder.Length - 1
            felder(i).BackColor = farben(nummern(i))
            ' GetBrightness returns the HSL lightness, (max+min)/2 of the channels. Navy (0,0,128)
            ' gives about 0.25 and gets white text. Pure blue (0,0,255) gives exactly 0.5, which
            ' is not below 0.5, so it gets black text.
            felder(i).ForeColor = If(farben(nummern(i)).GetBrightness() < 0.5, Color.White, Color.Black)
        Next
    End Sub

    ''' <summary>
    ''' The dialog opens on the box's current colour. The Shared colour arrays stay untouched here,
    ''' so picks made in this dialog are lost unless Button1 is clicked.
    ''' </summary>
    Private Sub Farbe_Click(ByVal sender As Object, ByVal e As EventArgs)
        ParaColor.Color = CType(sender, TextBox).BackColor
        ' Reuses Farben with one-element arrays and index 0, so the picked colour also gets a
        ' readable text colour.
        If ParaColor.ShowDialog(Me) = DialogResult.OK Then Farben({CType(sender, TextBox)}, {ParaColor.Color}, {0})
    End Sub

    ''' <summary>
    ''' Resets only the nine boxes. The Shared AspektFarben change only when Button1_Click copies
    ''' the boxes back.
    ''' </summary>
    Private Sub StandardAspekte_Click(ByVal sender As Object, ByVal e As EventArgs) Handles StandardAspekte.Click
        Farben(AspektFelder(), Horoskopzeichnung.StandardAspektFarben(), Enumerable.Range(0, 9).ToArray())
    End Sub

    ''' <summary>
    ''' StandardPlanetenFarben() is indexed through PlanetenNummern, so the array it returns must
    ''' reach index 15. As with the aspects, only the boxes change until the settings are saved.
    ''' </summary>
    Private Sub StandardPlaneten_Click(ByVal sender As Object, ByVal e As EventArgs) Handles StandardPlaneten.Click
        Farben(PlanetenFelder(), Horoskopzeichnung.StandardPlanetenFarben(), PlanetenNummern)
    End Sub

    ''' <summary>
    ''' Takes the place (an unknown one is refused and the stored one stays), the node, Lilith and
    ''' the colours, stores them and redraws the open chart windows.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        ' Suche receives the ORT_ID box itself and may write into it. The next line reads
        ' ORT_ID.Text afterwards, so the place search must run first.
        Ortskatalog.Suche(AktOrt.Text, AktLand.Text, ORT_ID)
        AktOrtID = ORT_ID.Text
        ' Only the true-node button is read. False stands for the mean node, so the two radio
        ' buttons need no separate setting.
        ChartData.WahrerKnoten = rbTooltipTrueNode.Checked
        ChartData.WahreLilith = CTrueLilith.Checked
        Dim felder = AspektFelder()
        ' Copies the boxes back in AspektFelder order, so box k becomes AspektFarben(k), matching
        ' how the Load handler filled them.
        For k = 0 To 8
            Horoskopzeichnung.AspektFarben(k) = felder(k).BackColor
        Next
        felder = PlanetenFelder()
        ' PlanetenNummern maps box i back to its colour index. For example, box 11 writes
        ' PlanetenFarben(15).
        For i = 0 To felder.Length - 1
            Horoskopzeichnung.PlanetenFarben(PlanetenNummern(i)) = felder(i).BackColor
        Next
        ' Runs only after all Shared values are updated, because Speichern writes those values and
        ' not the controls.
        Speichern()
        ' fHoroskop is optional. When no chart window was assigned, the settings are still saved
        ' and only the redraw is skipped.
        If fHoroskop IsNot Nothing Then fHoroskop.Neuzeichnen()
        ' Close follows the save, so the Load handler runs again on the next showing and reflects
        ' the saved state.
        Close()
    End Sub

End Class
