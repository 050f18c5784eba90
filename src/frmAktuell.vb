' Declares the fields of a Windows Forms window. These cover a legacy ToolBar with many
' ToolBarButtons, tab pages holding ListViews, TreeViews and option controls, and two parallel
' groups of date, time and interval inputs. Two Timers, two PrintDocuments with print and save
' dialogs, and a few private flags and counters complete it. Each control field is WithEvents, so
' any method of the class can attach to its events with a Handles clause. Assigning a new instance
' to such a field moves those handlers from the old object to the new one. The Drawing2D import
' brings types such as GraphicsPath and SmoothingMode into scope by short name for this file only.
Imports System.Drawing.Drawing2D

Partial Public Class frmAktuell
    Inherits System.Windows.Forms.Form

#Region " Vom Windows Form Designer generierter Code "

    ''' <summary>
    ''' Typed as the framework's container interface; non-visual components such as the ToolTip,
    ''' Timers and ImageLists can be added to a container so that disposing the container disposes
    ''' them as well.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer
    ''' <summary>
    ''' The legacy ToolBar raises one ButtonClick event for all its buttons and passes the clicked
    ''' ToolBarButton in the event arguments. ToolBarButton has no Click event of its own, so each
    ''' button is kept as a field that a handler can compare against.
    ''' </summary>
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    ''' <summary>
    ''' Buttons are matched by object reference rather than by position, so inserting or reordering
    ''' buttons on the toolbar does not change which field a clicked button equals.
    ''' </summary>
    Friend WithEvents tb0 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tb45 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tb30 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tb60 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tb90 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tb120 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tb150 As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' When an ImageList is assigned to a toolbar, its buttons pick pictures by ImageIndex, so
    ''' removing or reordering images shifts the picture on every button that refers to a later
    ''' index.
    ''' </summary>
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents tb180 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl0 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl20 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl8 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl10 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl15 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents plAlle As System.Windows.Forms.ToolBarButton
    Friend WithEvents tballe As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' A PrintDocument raises PrintPage once per page; the handler must set HasMorePages to True to
    ''' get another page, otherwise printing ends after the current one.
    ''' </summary>
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents Drucken As System.Windows.Forms.ToolBarButton
    Friend WithEvents Druckansicht As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbDatenblatt As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' An independent document with its own page events and settings, so printing it does not start
    ''' or affect PrintDocument1.
    ''' </summary>
    Friend WithEvents PrintDocument2 As System.Drawing.Printing.PrintDocument
    Friend WithEvents pl12 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbDatei As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' ShowDialog returns a DialogResult, and FileName is meaningful only when that result is OK;
    ''' after Cancel it keeps whatever value it held before.
    ''' </summary>
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents tbPDF As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' A ToolTip attaches text to Controls through SetToolTip; ToolBarButtons are not Controls, so
    ''' they carry their hint in their own ToolTipText, shown when the toolbar's ShowToolTips is on.
    ''' </summary>
    Friend WithEvents tp As System.Windows.Forms.ToolTip
    Friend WithEvents pl11 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tb135 As System.Windows.Forms.ToolBarButton
    Friend WithEvents GroupBox22 As System.Windows.Forms.GroupBox
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents GroupBox23 As System.Windows.Forms.GroupBox
    Friend WithEvents ListView3 As System.Windows.Forms.ListView
    ''' <summary>
    ''' In a details-view ListView, SubItems(0) is the item's own text under the first column and
    ''' SubItems(n) falls under column n. The order in which ColumnHeaders are added therefore fixes
    ''' which index fills each column.
    ''' </summary>
    Friend WithEvents ColumnHeader61 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader62 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox24 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents gbDaten As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents tbShowHideDaten As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbDaten As System.Windows.Forms.TabControl
    Friend WithEvents tpPositionen As System.Windows.Forms.TabPage
    Friend WithEvents tpAspekte As System.Windows.Forms.TabPage
    Friend WithEvents tpGewichtungen As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    ''' <summary>
    ''' When rbGew1 to rbGew3 share one parent container, checking one automatically unchecks the
    ''' other two, and CheckedChanged fires on both the newly checked and the unchecked button.
    ''' </summary>
    Friend WithEvents rbGew3 As System.Windows.Forms.RadioButton
    Friend WithEvents rbGew2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbGew1 As System.Windows.Forms.RadioButton
    Friend WithEvents tpHalbsummen As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents HSOrbis As System.Windows.Forms.ComboBox
    Friend WithEvents tpVerkettung As System.Windows.Forms.TabPage
    Friend WithEvents tbPunkte As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox21 As System.Windows.Forms.GroupBox
    Friend WithEvents chkPunkteText As System.Windows.Forms.CheckBox
    Friend WithEvents chkPunkte As System.Windows.Forms.CheckBox
    Friend WithEvents tpHarmonics As System.Windows.Forms.TabPage
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread through the message loop, so handlers may
    ''' touch controls directly. A slow handler delays later ticks and freezes the window, and
    ''' Interval is in milliseconds and must be at least 1.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents ListViewDaten As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader65 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader66 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader67 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TreeAspekte As System.Windows.Forms.TreeView
    Friend WithEvents ViewPunkte As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader60 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader57 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader58 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader59 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader19 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader20 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader21 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader22 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader23 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader24 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader25 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader26 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader27 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader28 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader29 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader30 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader31 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TreeVerkettung As System.Windows.Forms.TreeView
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    Friend WithEvents lblVerkettung As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cbModus As System.Windows.Forms.ComboBox
    Friend WithEvents SplitContainer5 As System.Windows.Forms.SplitContainer
    Friend WithEvents ListViewHar As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader63 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader64 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TreeViewHar As System.Windows.Forms.TreeView
    Friend WithEvents GroupBox27 As System.Windows.Forms.GroupBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cbHar As System.Windows.Forms.ComboBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' A DateTimePicker's Value is always a full DateTime whatever its Format shows, so a time-only
    ''' picker still carries a date part and a date-only picker a time part.
    ''' </summary>
    Friend WithEvents Uhrzeit As System.Windows.Forms.DateTimePicker
    Friend WithEvents Datum As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' A ComboBox reports SelectedIndex -1 and SelectedItem Nothing when nothing is selected, so
    ''' reads of these values must allow for that case.
    ''' </summary>
    Friend WithEvents Takt As System.Windows.Forms.ComboBox
    Friend WithEvents Intervall As System.Windows.Forms.ComboBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Weltzeit As System.Windows.Forms.TextBox
    Friend WithEvents SidTime As System.Windows.Forms.TextBox
    Friend WithEvents Zone_OW As System.Windows.Forms.TextBox
    Friend WithEvents DeltaGMT As System.Windows.Forms.TextBox
    Friend WithEvents Zeitzone As System.Windows.Forms.TextBox
    Friend WithEvents ListViewDaten2 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents tpStunden As System.Windows.Forms.TabPage
    Friend WithEvents ListViewPlaneten As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    ''' <summary>
    ''' Datum2, Uhrzeit2, Takt2, Intervall2 and the text boxes with suffix 2 are separate instances
    ''' from the unsuffixed set, so reading or setting one group never changes the other.
    ''' </summary>
    Friend WithEvents Uhrzeit2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Datum2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Takt2 As System.Windows.Forms.ComboBox
    Friend WithEvents Intervall2 As System.Windows.Forms.ComboBox
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Weltzeit2 As System.Windows.Forms.TextBox
    Friend WithEvents SidTime2 As System.Windows.Forms.TextBox
    Friend WithEvents Zone_OW2 As System.Windows.Forms.TextBox
    Friend WithEvents DeltaGMT2 As System.Windows.Forms.TextBox
    Friend WithEvents Zeitzone2 As System.Windows.Forms.TextBox
    Friend WithEvents ListViewDaten3 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' Has its own Interval and Enabled state, independent of Timer1, so starting or stopping one
    ''' leaves the other as it was.
    ''' </summary>
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents TgHerrscher As System.Windows.Forms.Label
    Friend WithEvents StdHerrscher As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents AktOrt As System.Windows.Forms.TextBox
    Friend WithEvents AktLand As System.Windows.Forms.ComboBox
    Friend WithEvents AKTORTID As System.Windows.Forms.TextBox
    Friend WithEvents tbWord As System.Windows.Forms.ToolBarButton

#End Region

    ''' <summary>
    ''' Boolean fields start False and Integer fields start at 0 when the form object is created, so
    ''' every flag and counter here begins cleared before any code sets it.
    ''' </summary>
    Private _isReady As Boolean
    ''' <summary>
    ''' Timer ticks and control events of this form all run on the UI thread, so handlers reading or
    ''' writing these fields cannot interleave with each other.
    ''' </summary>
    Private _isBusy As Boolean
    Private _stepIndex As Integer
    Private _pendingCount As Integer
    Private _isDirty As Boolean

    ''' <summary>
    ''' Public and Nothing until some object assigns it, and it can be replaced at any time, so code
    ''' reading it must allow for Nothing or for a different instance between uses.
    ''' </summary>
    Public fHoroskop As vbsweph.frmHoroskopdaten

    ''' <summary>
    ''' Plain Integers under VB's default checked arithmetic, so adding past Integer.MaxValue or
    ''' below Integer.MinValue throws an OverflowException instead of wrapping.
    ''' </summary>
    Private _dayOffset As Integer
    Private _hourOffset As Integer
    Private _isUpdating As Boolean

End Class
