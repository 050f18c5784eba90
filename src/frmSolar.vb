Partial Public Class frmSolar
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' InitializeComponent never assigns this container, so it stays Nothing unless other code of
    ''' the class sets it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' ToolBarButton has no Click event of its own. Every press on any button of this bar arrives
    ''' through ToolBar1.ButtonClick, so handling a new button means branching on e.Button there.
    ''' </summary>
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    ''' <summary>
    ''' As with every WithEvents field here, assigning a new instance detaches the Handles-bound
    ''' handlers from the old object and attaches them to the new one.
    ''' </summary>
    Friend WithEvents tb0 As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' The angle buttons tb0 to tb180 and the planet buttons pl0 to pl20 raise nothing of their
    ''' own; any response to them has to come from the ToolBar1.ButtonClick branch described above.
    ''' </summary>
    Friend WithEvents tb30 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tb45 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tb60 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tb90 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tb120 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tb150 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tb180 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tballe As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl0 As System.Windows.Forms.ToolBarButton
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
    Friend WithEvents pl20 As System.Windows.Forms.ToolBarButton
    Friend WithEvents plAlle As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Druckansicht As System.Windows.Forms.ToolBarButton
    Friend WithEvents Drucken As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' This Windows Forms timer raises Tick on the UI thread through the message loop. A handler
    ''' may touch controls directly, but a slow tick keeps the whole form from responding.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    ''' <summary>
    ''' PrintPage is raised once per page, and printing goes on only while the handler sets
    ''' HasMorePages to True. Any position carried from one page to the next has to live in fields
    ''' rather than in locals of the handler.
    ''' </summary>
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents gbDaten As System.Windows.Forms.GroupBox
    Friend WithEvents tbDaten As System.Windows.Forms.TabControl
    Friend WithEvents tpPositionen As System.Windows.Forms.TabPage
    Friend WithEvents tpAspekte As System.Windows.Forms.TabPage
    Friend WithEvents tpHalbsummen As System.Windows.Forms.TabPage
    Friend WithEvents tpRhythmen As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chckSolarRhythmus As System.Windows.Forms.CheckBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents rbSolarzurueck As System.Windows.Forms.RadioButton
    Friend WithEvents rbSolarVor As System.Windows.Forms.RadioButton
    Friend WithEvents cbSolarRhythmus As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tpAstroUhr As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Takt As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkAstrouhr As System.Windows.Forms.CheckBox
    Friend WithEvents Intervall As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' A DateTimePicker Value always holds both a date and a time, even when the control shows only
    ''' one of them. Reading a full moment from one picker alone picks up whatever the hidden part
    ''' holds.
    ''' </summary>
    Friend WithEvents Uhrzeit As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' Datum and Uhrzeit are not read by the chart code below, which takes its year from
    ''' cbSolarjahr alone.
    ''' </summary>
    Friend WithEvents Datum As System.Windows.Forms.DateTimePicker
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents HSOrbis As System.Windows.Forms.ComboBox
    Friend WithEvents rhAlter As System.Windows.Forms.Label
    Friend WithEvents pl12 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbDatei As System.Windows.Forms.ToolBarButton
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents tbPdf As System.Windows.Forms.ToolBarButton
    Friend WithEvents tp As System.Windows.Forms.ToolTip
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents Ort As System.Windows.Forms.Label
    Friend WithEvents Land As System.Windows.Forms.Label
    Friend WithEvents Zeitzone As System.Windows.Forms.Label
    Friend WithEvents DeltaGMT As System.Windows.Forms.Label
    Friend WithEvents Zone_OW As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' OrtID only displays the birth place's ID; the chart code looks up the return place through
    ''' OrtID2 instead.
    ''' </summary>
    Friend WithEvents OrtID As System.Windows.Forms.Label
    Friend WithEvents tb135 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Tierkreis As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tbWord As System.Windows.Forms.ToolBarButton
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    ''' <summary>
    ''' Setting SplitterDistance outside the range left by Panel1MinSize and Panel2MinSize throws
    ''' ArgumentOutOfRangeException. This bites when the split is changed while the container is
    ''' narrow.
    ''' </summary>
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents tbShowHideDaten As System.Windows.Forms.ToolBarButton
    Friend WithEvents chkAspekteAktuell As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' TreeAspekte, ListViewDaten and PictureBox1 receive Zeichnung's output through
    ''' Horoskopfenster.Zeigen on every redraw.
    ''' </summary>
    Friend WithEvents TreeAspekte As System.Windows.Forms.TreeView
    Friend WithEvents TreeRhythmen As System.Windows.Forms.TreeView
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
    Friend WithEvents ListViewTimer As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents ListViewDaten As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ListViewDaten2 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader65 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader66 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader67 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cbPlanetar As System.Windows.Forms.ComboBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    ''' <summary>
    ''' The three Radix radio buttons live together in Panel2, so checking one unchecks the others,
    ''' and each switch raises CheckedChanged on both the old and the new button.
    ''' </summary>
    Friend WithEvents rbRadixAussen As System.Windows.Forms.RadioButton
    Friend WithEvents rbRadixInnen As System.Windows.Forms.RadioButton
    Friend WithEvents rbRadixAus As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Declared as a Label despite its prefix; SolarOrt writes the place name here, and
    ''' pbOrtsuchen_Click reads it back to prefill the search box.
    ''' </summary>
    Friend WithEvents cbSolarOrt As System.Windows.Forms.Label
    Friend WithEvents cbSolarLand As System.Windows.Forms.Label
    Friend WithEvents pbOrtsuchen As System.Windows.Forms.Button
    ''' <summary>
    ''' Holds two lines, the return moment and the next one, joined by vbCrLf in Zeichnung, which is
    ''' why it is 36 pixels tall.
    ''' </summary>
    Friend WithEvents lblvonbis As System.Windows.Forms.Label
    ''' <summary>
    ''' Filled with boxed Integer years 1900 to 2100 and set to DropDownList, so only those years
    ''' can be picked; setting SelectedItem to Date.Now.Year matches by Integer equality, and a
    ''' current year outside that range leaves nothing selected.
    ''' </summary>
    Friend WithEvents cbSolarjahr As System.Windows.Forms.ComboBox
    Friend WithEvents lblJahrMonat As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    ''' <summary>
    ''' The ID of the return place is the state that links SolarOrt to Zeichnung: SolarOrt writes
    ''' it, and Zeichnung resolves it with Ortskatalog.NachID, so it must be filled before the first
    ''' drawing.
    ''' </summary>
    Friend WithEvents OrtID2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Anchored on all four sides, so the picture grows with the form, and the form's Resize event
    ''' triggers a redraw through Neu_Zeichnen.
    ''' </summary>
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents pl11 As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' All these flags start as False. Being Private, they change only through code of frmSolar.
    ''' </summary>
    Private isLoaded As Boolean
    Private isActivated As Boolean
    Private isUpdating As Boolean
    Private isPrinting As Boolean
    Private printPage As Integer
    Private printLine As Integer
    Private isClockRunning As Boolean
    ''' <summary>
    ''' Until assigned this holds DateTime.MinValue with Kind Unspecified, the same as soldatum and
    ''' nextReturn below.
    ''' </summary>
    Private clockTime As System.DateTime
    ''' <summary>
    ''' Public and Nothing until a caller sets it, so any member access before then throws
    ''' NullReferenceException.
    ''' </summary>
    Public fHoroskop As frmHoroskopdaten
    ''' <summary>
    ''' Overwritten on each call to Zeichnung with the return of the selected year.
    ''' </summary>
    Public soldatum As System.DateTime
    Public OrtZeitwechsel As Boolean
    Private isClosing As Boolean
    Private isDataVisible As Boolean
    ''' <summary>
    ''' Public and False by default, so other classes may change it between calls into this form.
    ''' </summary>
    Public plRueck As Boolean
    ''' <summary>
    ''' Overwritten by Zeichnung with the return one year after soldatum; the two values bound the
    ''' span shown in lblvonbis.
    ''' </summary>
    Public nextReturn As System.DateTime

    Private Sub InitializeComponent()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ListViewDaten = New System.Windows.Forms.ListView()
        Me.TreeAspekte = New System.Windows.Forms.TreeView()
        Me.lblJahrMonat = New System.Windows.Forms.Label()
        Me.cbSolarjahr = New System.Windows.Forms.ComboBox()
        Me.lblvonbis = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Ort = New System.Windows.Forms.Label()
        Me.Land = New System.Windows.Forms.Label()
        Me.Zeitzone = New System.Windows.Forms.Label()
        Me.DeltaGMT = New System.Windows.Forms.Label()
        Me.Zone_OW = New System.Windows.Forms.Label()
        Me.OrtID = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cbSolarOrt = New System.Windows.Forms.Label()
        Me.cbSolarLand = New System.Windows.Forms.Label()
        Me.OrtID2 = New System.Windows.Forms.Label()
        Me.pbOrtsuchen = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.rbRadixAussen = New System.Windows.Forms.RadioButton()
        Me.rbRadixInnen = New System.Windows.Forms.RadioButton()
        Me.rbRadixAus = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        Me.PictureBox1.SetBounds(0, 0, 560, 560)
        Me.PictureBox1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Bottom Or AnchorStyles.Right
        Me.lblJahrMonat.SetBounds(570, 10, 50, 18)
        Me.lblJahrMonat.Text = "Jahr"
        Me.cbSolarjahr.SetBounds(620, 6, 80, 22)
        Me.cbSolarjahr.DropDownStyle = ComboBoxStyle.DropDownList
        For jahr = 1900 To 2100
            Me.cbSolarjahr.Items.Add(jahr)
        Next
        Me.cbSolarjahr.SelectedItem = Date.Now.Year
        Me.lblvonbis.SetBounds(570, 32, 280, 36)
        Me.Label2.SetBounds(570, 74, 80, 18)
        Me.Label2.Text = "Geburtsort"
        Me.Ort.SetBounds(650, 74, 120, 18)
        Me.Land.SetBounds(770, 74, 80, 18)
        Me.Zeitzone.SetBounds(650, 94, 50, 18)
        Me.DeltaGMT.SetBounds(700, 94, 40, 18)
        Me.Zone_OW.SetBounds(740, 94, 30, 18)
        Me.OrtID.SetBounds(770, 94, 40, 18)
        Me.Label6.SetBounds(570, 118, 80, 18)
        Me.Label6.Text = "Solarort"
        Me.cbSolarOrt.SetBounds(650, 118, 120, 18)
        Me.cbSolarLand.SetBounds(770, 118, 80, 18)
        Me.OrtID2.SetBounds(770, 138, 40, 18)
        Me.pbOrtsuchen.SetBounds(650, 138, 110, 24)
        Me.pbOrtsuchen.Text = "Ort suchen..."
        Me.Panel2.SetBounds(570, 168, 280, 24)
        Me.rbRadixAussen.SetBounds(0, 0, 95, 22)
        Me.rbRadixAussen.Text = "Radix außen"
        Me.rbRadixAussen.Checked = True
        Me.rbRadixInnen.SetBounds(95, 0, 95, 22)
        Me.rbRadixInnen.Text = "Radix innen"
        Me.rbRadixAus.SetBounds(190, 0, 90, 22)
        Me.rbRadixAus.Text = "ohne Radix"
        Me.Panel2.Controls.AddRange(New Control() {Me.rbRadixAussen, Me.rbRadixInnen, Me.rbRadixAus})
        Me.ListViewDaten.SetBounds(570, 196, 280, 200)
        Me.TreeAspekte.SetBounds(570, 400, 280, 160)
        For Each c As Control In New Control() {Me.lblJahrMonat, Me.cbSolarjahr, Me.lblvonbis, Me.Label2, Me.Ort, Me.Land, Me.Zeitzone, Me.DeltaGMT, Me.Zone_OW, Me.OrtID,
                                                 Me.Label6, Me.cbSolarOrt, Me.cbSolarLand, Me.OrtID2, Me.pbOrtsuchen, Me.Panel2, Me.ListViewDaten, Me.TreeAspekte}
            c.Anchor = AnchorStyles.Top Or AnchorStyles.Right
            Me.Controls.Add(c)
        Next
        Me.Controls.Add(Me.PictureBox1)
        Me.ClientSize = New System.Drawing.Size(860, 560)
        Me.Name = "frmSolar"
        Me.Text = "Solar"
        Me.ResumeLayout(False)
        Dim geburtsort = Ortskatalog.NachID(fHoroskop.OrtID(1))
        Ort.Text = geburtsort.Name
        Land.Text = geburtsort.Land
        Zeitzone.Text = geburtsort.Zeitzone
        DeltaGMT.Text = geburtsort.DeltaGMT.ToString()
        Zone_OW.Text = geburtsort.Zone_OW
        OrtID.Text = geburtsort.ID
        SolarOrt(geburtsort)
        IsChartReady = True
        Zeichnung()
    End Sub

    ''' <summary>
    ''' The solar return of the chosen year, kept in soldatum (UT) with the following one in
    ''' nextReturn, cast at the place of the return, with the birth chart's planets on a ring.
    ''' </summary>
    Public Sub Zeichnung()
        ' Index 1 of the birth data supplies both the natal planets for the ring and the natal Sun
        ' that Rueckkehr searches for.
        Dim radix = fHoroskop.Horoskop(1)
        soldatum = Rueckkehr(radix, CInt(cbSolarjahr.SelectedItem))
        ' The following year's return marks where this solar chart stops applying, so it is
        ' computed alongside the current one only for display.
        nextReturn = Rueckkehr(radix, CInt(cbSolarjahr.SelectedItem) + 1)
        lblvonbis.Text = soldatum.ToString("dd.MM.yyyy HH:mm:ss") & " UT bis" & vbCrLf & nextReturn.ToString("dd.MM.yyyy HH:mm:ss") & " UT"
        ' The return is cast for the place stored in OrtID2, not the birth place, so relocating
        ' changes houses and angles while leaving soldatum the same.
        Dim o = Ortskatalog.NachID(OrtID2.Text)
        Dim solar As New Astrology.Chart.ChartData(Astrology.Chart.ChartData.JulTag(soldatum), o.Breite, o.Laenge)
        ' With rbRadixAus checked the natal planets are passed as Nothing, so no ring is drawn;
        ' otherwise the rbRadixInnen flag chooses the inner or outer ring.
        Horoskopfenster.Zeigen(solar, Solaraspekttabelle, PictureBox1, ListViewDaten, TreeAspekte, If(rbRadixAus.Checked, Nothing, radix.Planet), rbRadixInnen.Checked)
    End Sub

    ''' <summary>The moment in a year when the Sun comes back to the natal Sun's longitude.</summary>
    Private Function Rueckkehr(ByVal radix As Astrology.Chart.ChartData, ByVal jahr As Integer) As Date
        ' Only the birth month and day are taken from the natal date; the time is ignored, because
        ' the iteration below finds the exact moment.
        Dim geburt = Astrology.Chart.ChartData.Datum(radix.JD)
        ' The start guess is noon on the birthday in the target year, with the day clamped for
        ' short months: a birth on 29 Feb searched in 2023 starts on 28 Feb 2023 12:00.
        Dim jd = Astrology.Chart.ChartData.JulTag(New Date(jahr, geburt.Month, Math.Min(geburt.Day, Date.DaysInMonth(jahr, geburt.Month)), 12, 0, 0))
        ' At most 50 correction steps are made; if the tolerance is never met, the last estimate
        ' is returned anyway.
        For schritt = 1 To 50
            ' The signed offset from the current Sun to the natal Sun comes from shifting by 180
            ' before Norm and subtracting 180 after, with Norm wrapping into a full circle, so the
            ' next step always takes the short way round, even across 0 degrees.
            Dim abstand = Astrology.Chart.ChartData.Norm(radix.Planet(0) - Astrology.Chart.ChartData.Position(jd, 0) + 180) - 180
            ' The offset is divided by the Sun's mean daily motion of about 0.9856 degrees per
            ' day: a Sun 2 degrees short moves the estimate about 2.03 days later. The true speed
            ' varies through the year, which is why repeated steps are needed.
            jd += abstand / 0.9856
            ' The test uses the offset measured before this step, so the final small correction is
            ' still applied before the loop ends.
            If Math.Abs(abstand) < 0.0000001 Then Exit For
        Next
        Return Astrology.Chart.ChartData.Datum(jd)
    End Function

    ''' <summary>
    ''' Writes the place name, country and ID together, keeping the labels and the ID that Zeichnung
    ''' reads in step.
    ''' </summary>
    Private Sub SolarOrt(ByVal o As Ortsdaten)
        cbSolarOrt.Text = o.Name
        cbSolarLand.Text = o.Land
        OrtID2.Text = o.ID
    End Sub

    ''' <summary>Takes a place typed as "Ort, Land" as the place of the return; an unknown one is refused.</summary>
    Public Sub SolarOrtSuchen(ByVal eingabe As String)
        ' The appended comma makes Split return at least two parts, so teile(1) exists even
        ' without a comma: "Berlin" gives "Berlin" and an empty country. Parts are not trimmed, so
        ' the space after the comma stays, and anything after a second comma is dropped.
        Dim teile = (eingabe & ",").Split(","c)
        Dim o = Ortskatalog.Suche(teile(0), teile(1), OrtID2)
        ' When the search finds no place, the labels, OrtID2 and the drawn chart all stay as they
        ' were.
        If o IsNot Nothing Then
            SolarOrt(o)
            Zeichnung()
        End If
    End Sub

    Private Sub pbOrtsuchen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbOrtsuchen.Click
        ' The prefill uses the same "Ort, Land" form that SolarOrtSuchen splits on the comma.
        Dim eingabe = InputBox("Ort, Land", "Solarort", cbSolarOrt.Text & ", " & cbSolarLand.Text)
        ' InputBox returns an empty string when cancelled, so Cancel and an empty entry both leave
        ' the place unchanged.
        If eingabe <> "" Then SolarOrtSuchen(eingabe)
    End Sub

    ''' <summary>
    ''' One handler redraws for the year list, the three radio buttons and form resizing; all of
    ''' these can fire while InitializeComponent is still building the form.
    ''' </summary>
    Private Sub Neu_Zeichnen(ByVal sender As Object, ByVal e As EventArgs) Handles cbSolarjahr.SelectedIndexChanged, rbRadixAussen.CheckedChanged, rbRadixInnen.CheckedChanged, rbRadixAus.CheckedChanged, Me.Resize
        ' IsChartReady is set True only at the end of InitializeComponent, after OrtID2 has been
        ' filled, so events raised during setup do not draw. The Checked test skips the
        ' CheckedChanged from the button being unchecked, giving one redraw per switch instead of
        ' two.
        If IsChartReady AndAlso (TypeOf sender IsNot RadioButton OrElse CType(sender, RadioButton).Checked) Then Zeichnung()
    End Sub

End Class
