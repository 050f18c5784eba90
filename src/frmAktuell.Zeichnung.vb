Imports Astrology.Chart

Partial Public Class frmAktuell
    Inherits System.Windows.Forms.Form

    '############## Variablen ######################
    Private _selectedIndex As Integer = -1
    Private _currentPage As Integer = 0
    Private _isBusy2 As Boolean = False

    ''' <summary>
    ''' Bounds are inclusive: 201 entries, indexes 0 to 200.
    ''' </summary>
    Private _primaryScores(200) As Integer
    Private _aspectValues(200) As Integer

    Private _pointValues(22) As Integer
    Private _harmonicValues(22) As Integer

    Private _primaryValues(200) As Integer
    Private _linkValues(200) As Integer

    ''' <summary>
    ''' Path uses CurDir() when the form is created, so it follows the working directory at that
    ''' moment, not the program folder.
    ''' </summary>
    Private _databaseConnection As OleDb.OleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source = " & CurDir() & "\" & ChartData.DeltaTText)

    ''' <summary>
    ''' The data window is stored before InitializeComponent, because InitializeComponent ends by
    ''' drawing the first chart.
    ''' </summary>
    Public Sub New(ByRef fHoros As frmHoroskopdaten)
        fHoroskop = fHoros
        InitializeComponent()
    End Sub

    '######################

    ''' <summary>The chart of the moment shown, and its aspects.</summary>
    Public Horoskop As ChartData
    ''' <summary>
    ''' Aspect table of the shown chart, indexed by planet number on both axes and refilled by each
    ''' redraw.
    ''' </summary>
    Private _aspekte(22, 22) As Single

    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Datum = New System.Windows.Forms.DateTimePicker()
        Me.Uhrzeit = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Takt = New System.Windows.Forms.ComboBox()
        Me.Intervall = New System.Windows.Forms.ComboBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me._components)
        Me.Weltzeit = New System.Windows.Forms.TextBox()
        Me.SidTime = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.AktOrt = New System.Windows.Forms.TextBox()
        Me.AktLand = New System.Windows.Forms.ComboBox()
        Me.AKTORTID = New System.Windows.Forms.TextBox()
        Me.Zeitzone = New System.Windows.Forms.TextBox()
        Me.DeltaGMT = New System.Windows.Forms.TextBox()
        Me.Zone_OW = New System.Windows.Forms.TextBox()
        Me.ListViewDaten = New System.Windows.Forms.ListView()
        Me.SuspendLayout()
        Me.PictureBox1.SetBounds(0, 0, 560, 560)
        Me.PictureBox1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Bottom Or AnchorStyles.Right
        Me.Datum.SetBounds(570, 8, 110, 22)
        Me.Datum.Format = DateTimePickerFormat.Short
        Me.Datum.Value = Date.Now.Date
        Me.Uhrzeit.SetBounds(684, 8, 90, 22)
        Me.Uhrzeit.Format = DateTimePickerFormat.Time
        Me.Uhrzeit.ShowUpDown = True
        Me.Uhrzeit.Value = Date.Now
        Me.Label3.SetBounds(570, 38, 40, 18)
        Me.Label3.Text = "Takt"
        Me.Takt.SetBounds(612, 34, 90, 22)
        Me.Takt.DropDownStyle = ComboBoxStyle.DropDownList
        Me.Takt.Items.AddRange(New Object() {"Minute", "Stunde", "Tag", "Monat"})
        Me.Takt.SelectedIndex = 1
        Me.Intervall.SetBounds(706, 34, 60, 22)
        Me.Intervall.DropDownStyle = ComboBoxStyle.DropDownList
        Me.Intervall.Items.AddRange(New Object() {1, 2, 5, 10})
        Me.Intervall.SelectedIndex = 0
        Me.Button1.SetBounds(570, 62, 50, 24)
        Me.Button1.Text = "<"
        Me.Button2.SetBounds(624, 62, 50, 24)
        Me.Button2.Text = ">"
        Me.Button3.SetBounds(678, 62, 60, 24)
        Me.Button3.Text = "Start"
        Me.Button4.SetBounds(742, 62, 60, 24)
        Me.Button4.Text = "Stop"
        Me.Weltzeit.SetBounds(570, 92, 130, 22)
        Me.SidTime.SetBounds(704, 92, 90, 22)
        Me.Label11.SetBounds(570, 122, 30, 18)
        Me.Label11.Text = "Ort"
        Me.AktOrt.SetBounds(602, 118, 110, 22)
        Me.AktLand.SetBounds(716, 118, 100, 22)
        Me.AktLand.Items.AddRange(Ortskatalog.Laender())
        Me.AKTORTID.SetBounds(820, 118, 36, 22)
        Me.Zeitzone.SetBounds(570, 146, 60, 22)
        Me.DeltaGMT.SetBounds(634, 146, 40, 22)
        Me.Zone_OW.SetBounds(678, 146, 30, 22)
        For Each c As TextBox In New TextBox() {Me.Weltzeit, Me.SidTime, Me.AKTORTID, Me.Zeitzone, Me.DeltaGMT, Me.Zone_OW}
            c.ReadOnly = True
        Next
        Me.ListViewDaten.SetBounds(570, 174, 290, 386)
        For Each c As Control In New Control() {Me.Datum, Me.Uhrzeit, Me.Label3, Me.Takt, Me.Intervall, Me.Button1, Me.Button2, Me.Button3, Me.Button4, Me.Weltzeit, Me.SidTime,
                                                 Me.Label11, Me.AktOrt, Me.AktLand, Me.AKTORTID, Me.Zeitzone, Me.DeltaGMT, Me.Zone_OW, Me.ListViewDaten}
            c.Anchor = AnchorStyles.Top Or AnchorStyles.Right
            Me.Controls.Add(c)
        Next
        Me.Controls.Add(Me.PictureBox1)
        Me.ClientSize = New System.Drawing.Size(866, 560)
        Me.Name = "frmAktuell"
        Me.Text = "Aktuell"
        Me.ResumeLayout(False)
        Dim ort = Ortskatalog.NachID(frmParameter.AktOrtID)
        AKTORTID.Text = ort.ID
        AktOrt.Text = ort.Name
        AktLand.Text = ort.Land
        _isReady = True
        Zeichnung()
    End Sub

    ''' <summary>The chart of the moment at the place, its positions, universal and sidereal time.</summary>
    Public Sub Zeichnung()
        ' The place is read back from the id box on each redraw, so whatever writes that id
        ' decides the place used.
        Dim ort = Ortskatalog.NachID(AKTORTID.Text)
        Zeitzone.Text = ort.Zeitzone
        DeltaGMT.Text = ort.DeltaGMT.ToString()
        Zone_OW.Text = ort.Zone_OW
        ' Local clock time becomes universal time: for a place east ("O") with DeltaGMT 1, 14:00
        ' local gives 13:00 UT.
        Dim ut = ort.Weltzeit(Datum.Value.Date + Uhrzeit.Value.TimeOfDay)
        Horoskop = New ChartData(ChartData.JulTag(ut), ort.Breite, ort.Laenge)
        Weltzeit.Text = ut.ToString("dd.MM.yyyy HH:mm")
        ' Sternzeit gives hours in 0 to 24. For example, 10 h at Greenwich and longitude 15 east
        ' give 150 + 15 = 165°, which is 11 h.
        SidTime.Text = TimeSpan.FromHours(ChartData.Sternzeit(Horoskop.JD, ort.Laenge)).ToString("hh\:mm\:ss")
        ' No aspect control is passed, so only the wheel and the position list are refreshed.
        Horoskopfenster.Zeigen(Horoskop, _aspekte, PictureBox1, ListViewDaten)
    End Sub

    ''' <summary>Moves the moment by one step of the chosen Takt, forward (1) or back (-1).</summary>
    Public Sub Schritt(ByVal richtung As Integer)
        Dim moment = Datum.Value.Date + Uhrzeit.Value.TimeOfDay
        ' Takt index 0 is minute, 1 hour, 2 day and any other month.
        Select Case Takt.SelectedIndex
            Case 0 : moment = moment.AddMinutes(richtung)
            Case 1 : moment = moment.AddHours(richtung)
            Case 2 : moment = moment.AddDays(richtung)
            Case Else : moment = moment.AddMonths(richtung)
        End Select
        ' Setting Datum and Uhrzeit fires ValueChanged twice. With the flag cleared, neither event
        ' redraws a half-set moment, and one redraw follows.
        _isReady = False
        Datum.Value = moment.Date
        Uhrzeit.Value = moment
        _isReady = True
        Zeichnung()
    End Sub

    ''' <summary>Takes the typed place and country; an unknown place is refused and the old one kept.</summary>
    Public Sub OrtSuchen()
        ' The id box is overwritten only when the place is found, so an unknown place leaves the
        ' last chart in place.
        If Ortskatalog.Suche(AktOrt.Text, AktLand.Text, AKTORTID) IsNot Nothing Then Zeichnung()
    End Sub

    Private Sub AktOrt_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles AktOrt.KeyDown
        If e.KeyCode = Keys.Enter Then OrtSuchen()
    End Sub

    Private Sub AktLand_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles AktLand.SelectionChangeCommitted
        ' Copies the chosen country into the text before searching, since the search reads
        ' AktLand.Text.
        AktLand.Text = CStr(AktLand.SelectedItem)
        OrtSuchen()
    End Sub

    ''' <summary>
    ''' Resize also redraws, so the wheel bitmap takes the new size of the picture box.
    ''' </summary>
    Private Sub Moment_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Datum.ValueChanged, Uhrzeit.ValueChanged, Me.Resize
        If _isReady Then Zeichnung()
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Schritt(-1)
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click, Timer1.Tick
        Schritt(1)
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        ' Intervall items are seconds; for example, 5 gives 5000 ms per forward step.
        Timer1.Interval = CInt(Intervall.SelectedItem) * 1000
        Timer1.Start()
    End Sub

    ''' <summary>
    ''' Also runs on FormClosed, so the timer does not step the closed window.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button4.Click, MyBase.FormClosed
        Timer1.Stop()
    End Sub

End Class
