Imports Astrology.Chart

''' <summary>The MDI main window: a menu item for each window and a toolbar for the chart windows.</summary>
Public Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuDatei As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHoroskopdaten As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEinstellungen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBeenden As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHoroskope As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRadix As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSynastrie As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHoroComposit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCombin As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSolar As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTransit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAktuell As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents tbRadix As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbSynastrie As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' The toolbar buttons mirror four of the menu items; ToolBar1_ButtonClick forwards each button
    ''' to its item, so both paths share one handler.
    ''' </summary>
    Friend WithEvents tbComposit As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbCombin As System.Windows.Forms.ToolBarButton

    ''' <summary>The data window, opened at the start; every chart window is built with it.</summary>
    Public fHoroskop As frmHoroskopdaten

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.mnuDatei = New System.Windows.Forms.MenuItem("&Datei")
        Me.mnuHoroskopdaten = New System.Windows.Forms.MenuItem("&Horoskopdaten")
        Me.mnuEinstellungen = New System.Windows.Forms.MenuItem("&Einstellungen")
        Me.mnuBeenden = New System.Windows.Forms.MenuItem("&Beenden")
        Me.mnuHoroskope = New System.Windows.Forms.MenuItem("&Horoskope")
        Me.mnuRadix = New System.Windows.Forms.MenuItem("&Radix")
        Me.mnuSynastrie = New System.Windows.Forms.MenuItem("&Synastrie")
        Me.mnuHoroComposit = New System.Windows.Forms.MenuItem("&Composit")
        Me.mnuCombin = New System.Windows.Forms.MenuItem("C&ombin")
        Me.mnuSolar = New System.Windows.Forms.MenuItem("So&lar")
        Me.mnuTransit = New System.Windows.Forms.MenuItem("&Transit")
        Me.mnuAktuell = New System.Windows.Forms.MenuItem("&Aktuell")
        Me.ToolBar1 = New System.Windows.Forms.ToolBar()
        Me.tbRadix = New System.Windows.Forms.ToolBarButton("Radix")
        Me.tbSynastrie = New System.Windows.Forms.ToolBarButton("Synastrie")
        Me.tbComposit = New System.Windows.Forms.ToolBarButton("Composit")
        Me.tbCombin = New System.Windows.Forms.ToolBarButton("Combin")
        Me.SuspendLayout()
        Me.mnuDatei.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHoroskopdaten, Me.mnuEinstellungen, Me.mnuBeenden})
        Me.mnuHoroskope.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRadix, Me.mnuSynastrie, Me.mnuHoroComposit, Me.mnuCombin, Me.mnuSolar, Me.mnuTransit, Me.mnuAktuell})
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDatei, Me.mnuHoroskope})
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbRadix, Me.tbSynastrie, Me.tbComposit, Me.tbCombin})
        Me.ToolBar1.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        Me.ToolBar1.ShowToolTips = True
        Me.ClientSize = New System.Drawing.Size(1200, 800)
        Me.Controls.Add(Me.ToolBar1)
        Me.IsMdiContainer = True
        Me.Menu = Me.MainMenu1
        Me.Name = "frmMain"
        Me.Text = "vbsweph"
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Settings are loaded before the data window is created. The data window must exist before any
    ''' menu handler runs, since each chart window is built with fHoroskop.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        frmParameter.Laden()
        fHoroskop = New frmHoroskopdaten()
        fHoroskop.MdiParent = Me
        fHoroskop.Show()
    End Sub

    ''' <summary>Shows a chart window as an MDI child; its menu item and button stay set until it closes.</summary>
    Private Sub Oeffne(ByVal fenster As Form, Optional ByVal menue As MenuItem = Nothing, Optional ByVal knopf As ToolBarButton = Nothing)
        ' The parent is set before Show so the window opens as an MDI child. The chart windows'
        ' closing handlers cast MdiParent to frmMain to reset the menu and the toolbar.
        fenster.MdiParent = Me
        fenster.Show()
        ' Only the menu item is checked for Nothing, so a caller that passes a menu item must also
        ' pass its button. Solar, Transit and Aktuell pass neither, so they can be opened again
        ' and again and are not tracked.
        If menue IsNot Nothing Then
            menue.Checked = True
            ' Disabling the item and the button keeps a second window of the same kind from
            ' replacing the single link field in the data window. The window's closing handler
            ' enables them again.
            menue.Enabled = False
            knopf.Pushed = True
            knopf.Enabled = False
        End If
    End Sub

    Private Sub mnuRadix_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuRadix.Click
        ' The link is stored before the window is shown, so the data window can redraw it from
        ' then on.
        fHoroskop.fRadix = New frmRadix(fHoroskop)
        Oeffne(fHoroskop.fRadix, mnuRadix, tbRadix)
    End Sub

    Private Sub mnuSynastrie_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSynastrie.Click
        fHoroskop.fSynastrie = New frmSynastrie(fHoroskop)
        Oeffne(fHoroskop.fSynastrie, mnuSynastrie, tbSynastrie)
    End Sub

    Private Sub mnuHoroComposit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHoroComposit.Click
        fHoroskop.fComposit = New frmComposit(fHoroskop)
        Oeffne(fHoroskop.fComposit, mnuHoroComposit, tbComposit)
    End Sub

    Private Sub mnuCombin_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCombin.Click
        fHoroskop.fCombin = New frmCombin(fHoroskop)
        Oeffne(fHoroskop.fCombin, mnuCombin, tbCombin)
    End Sub

    Private Sub mnuSolar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSolar.Click
        Oeffne(New frmSolar(fHoroskop))
    End Sub

    Private Sub mnuTransit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuTransit.Click
        ' The object initializer assigns fHoroskop only after the constructor has finished, so
        ' frmTransit's constructor runs without it.
        Oeffne(New frmTransit() With {.fHoroskop = fHoroskop})
    End Sub

    Private Sub mnuAktuell_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAktuell.Click
        Oeffne(New frmAktuell(fHoroskop))
    End Sub

    Private Sub mnuHoroskopdaten_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHoroskopdaten.Click
        ' The data window may only be hidden by its FormClosing handler; Show makes it visible
        ' again and Activate brings it to the front.
        fHoroskop.Show()
        fHoroskop.Activate()
    End Sub

    Private Sub mnuEinstellungen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEinstellungen.Click
        ' The dialog is modal and is disposed when the Using block ends. The settings test shows
        ' that the open radix chart reflects the changed node setting afterwards.
        Using f As New frmParameter()
            f.fHoroskop = fHoroskop
            f.ShowDialog(Me)
        End Using
    End Sub

    Private Sub mnuBeenden_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBeenden.Click
        ' Closing the MDI parent also closes its children. The data window lets this close pass,
        ' because the reason is not UserClosing.
        Close()
    End Sub

    ''' <summary>
    ''' The buttons reuse the menu items' Click handlers, so opening by toolbar also links the
    ''' window and disables its item and button.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        If e.Button Is tbRadix Then mnuRadix.PerformClick()
        If e.Button Is tbSynastrie Then mnuSynastrie.PerformClick()
        If e.Button Is tbComposit Then mnuHoroComposit.PerformClick()
        If e.Button Is tbCombin Then mnuCombin.PerformClick()
    End Sub
End Class
