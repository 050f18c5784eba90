Imports Astrology.Chart
Imports Microsoft.Win32

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Each job through frmMain as the program starts it, then the rules the jobs rest on.</summary>
Public Class ProgrammTests
    Implements IDisposable

    ''' <summary>
    ''' Collects each message that Ortskatalog reports through its Meldung hook; the tests count
    ''' these messages to detect a rejected place.
    ''' </summary>
    Private ReadOnly _meldungen As New List(Of String)
    Private ReadOnly _main As frmMain

    ''' <summary>
    ''' Runs before each fact. It deletes the saved settings and resets the shared statics, so no
    ''' fact sees a node choice, place or colour left by another fact; that shared state is also why
    ''' parallel runs are disabled.
    ''' </summary>
    Public Sub New()
        Registry.CurrentUser.DeleteSubKeyTree("Software\vbsweph", False)
        ChartData.WahrerKnoten = False
        frmParameter.AktOrtID = "1"
        Ortskatalog.Meldung = Sub(text) _meldungen.Add(text)
        _main = New frmMain()
        ' Show raises Load, which loads the settings and opens the data window; DoEvents processes
        ' the messages still pending.
        _main.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _main.Close()
        _main.Dispose()
    End Sub

    Private ReadOnly Property Daten As frmHoroskopdaten
        Get
            Return _main.fHoroskop
        End Get
    End Property

    ''' <summary>Types a person's birth data into the data window and takes them over.</summary>
    Private Sub Person(ByVal nummer As Integer, ByVal geburt As Date, ByVal ort As String, ByVal land As String)
        ' Fills in the fields of person 1 or 2, then clicks the button so that the search and the
        ' redraw run just as for a user.
        With Daten
            Dim datum = If(nummer = 1, .dtpDatum1, .dtpDatum2), zeit = If(nummer = 1, .dtpZeit1, .dtpZeit2)
            Dim ortFeld = If(nummer = 1, .txtOrt1, .txtOrt2), landFeld = If(nummer = 1, .cbLand1, .cbLand2)
            datum.Value = geburt.Date
            ' The time picker gets the full date and time, but Geburt reads only its TimeOfDay.
            zeit.Value = geburt
            ortFeld.Text = ort
            landFeld.Text = land
            .btnUebernehmen.PerformClick()
        End With
    End Sub

    ''' <summary>Closes a chart window: its menu item and button are reset and the data window unlinks it.</summary>
    Private Shared Sub Geschlossen(ByVal fenster As Form, ByVal menue As MenuItem, ByVal knopf As ToolBarButton, ByVal verknuepft As Func(Of Form))
        ' Close raises the window's closing handler, which must uncheck and enable both controls
        ' and unlink the window. The lambda reads the link only after the close.
        fenster.Close()
        Assert.False(menue.Checked)
        Assert.True(menue.Enabled)
        Assert.False(knopf.Pushed)
        Assert.True(knopf.Enabled)
        Assert.Null(verknuepft())
    End Sub

    ''' <summary>
    ''' Planet index 0 is the one these tests treat as the Sun, as in Horoskop.Planet(0).
    ''' </summary>
    Private Shared Function Sonne(ByVal ut As Date) As Double
        Return ChartData.Position(ChartData.JulTag(ut), 0)
    End Function

    ''' <summary>
    ''' The shortest distance around the circle, 0 to 180. With a = 350 and b = 10: 350 - 10 + 180 =
    ''' 520, normalised to 160, minus 180 gives -20, so the distance is 20.
    ''' </summary>
    Private Shared Function Abstand(ByVal a As Double, ByVal b As Double) As Double
        Return Math.Abs(ChartData.Norm(a - b + 180) - 180)
    End Function

    <Fact>
    Public Sub Start_DatenfensterOffen_OrtGefundenUndUnbekannterAbgelehnt()
        Assert.Same(_main, Daten.MdiParent)
        Assert.True(Daten.Visible)
        ' New York is expected to get catalog ID "15" with no message. The unknown Atlantis then
        ' keeps ID "15" and adds exactly one message.
        Person(1, New Date(2000, 1, 1, 12, 0, 0), "New York", "USA")
        Assert.Equal("15", Daten.OrtID(1))
        Assert.Empty(_meldungen)
        Person(1, New Date(2000, 1, 1, 12, 0, 0), "Atlantis", "USA")
        Assert.Equal("15", Daten.OrtID(1))
        Assert.Single(_meldungen)
    End Sub

    <Fact>
    Public Sub Radix_SonneInLondon_NewYorkFuenfStundenWestlich_SchliessenSetztMenueZurueck()
        _main.mnuRadix.PerformClick()
        Dim radix = Daten.fRadix
        Assert.True(_main.mnuRadix.Checked)
        Assert.False(_main.tbRadix.Enabled)
        ' The default data put person 1 in London on 1 January 2000 at 12:00, so the first row
        ' shows that Sun.
        Assert.Equal("10°22' Steinbock", radix.positionsListView.Items(0).SubItems(1).Text)
        Person(1, New Date(2000, 1, 1, 12, 0, 0), "New York", "USA")
        Assert.Equal("15", radix.placeIdLabel.Text)
        ' Birth at 12:00 local time in New York becomes 17:00 in universal time; the Julian day is
        ' compared to 6 decimals.
        Assert.Equal(ChartData.JulTag(New Date(2000, 1, 1, 17, 0, 0)), radix.Horoskop.JD, 6)
        Geschlossen(radix, _main.mnuRadix, _main.tbRadix, Function() Daten.fRadix)
    End Sub

    <Fact>
    Public Sub Aspekt_InnerhalbUndAusserhalbDesOrbis()
        ' 10° and 106° lie 96° apart, 6° from a square, which is accepted; 96.5° is rejected. 355°
        ' and 178° lie 177° apart across 0°, which counts as an opposition. A 1.5° gap is a
        ' conjunction, but with a third argument of 1 the same gap is rejected.
        Assert.Equal(90.0F, ChartData.Aspekt(10, 106))
        Assert.Equal(-1.0F, ChartData.Aspekt(10, 106.5))
        Assert.Equal(180.0F, ChartData.Aspekt(355, 178))
        Assert.Equal(0.0F, ChartData.Aspekt(0, 1.5))
        Assert.Equal(-1.0F, ChartData.Aspekt(0, 1.5, 1))
    End Sub

    <Fact>
    Public Sub HausVon_SpitzenUeberNullGradWidder()
        Dim chart As New ChartData()
        For h = 1 To 12
            ' Cusp 1 lies at 350°, so house 1 runs across 0° Widder up to 20°. A cusp position
            ' itself, 20°, already belongs to the next house.
            chart.Haus(h) = ChartData.Norm(350 + (h - 1) * 30)
        Next
        Assert.Equal(1, chart.HausVon(355))
        Assert.Equal(1, chart.HausVon(5))
        Assert.Equal(12, chart.HausVon(349))
        Assert.Equal(2, chart.HausVon(20))
    End Sub

    <Fact>
    Public Sub Synastrie_SonnenInOpposition_SchliessenOhneFehler()
        ' Person 2 is born half a year after person 1's 1 January 2000, so the two Suns stand
        ' about 180° apart; entry (0,0) of the table holds that aspect.
        Person(2, New Date(1990, 7, 2, 6, 0, 0), "Berlin", "Deutschland")
        _main.mnuSynastrie.PerformClick()
        Dim synastrie = Daten.fSynastrie
        Assert.Equal(180.0F, synastrie.Synastrieaspekttabelle(0, 0))
        Assert.Contains("Sonne Opposition Sonne", synastrie.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        Geschlossen(synastrie, _main.mnuSynastrie, _main.tbSynastrie, Function() Daten.fSynastrie)
    End Sub

    <Fact>
    Public Sub Composit_SonneAufDerKuerzerenMitte_OrtAendertNurHaeuser()
        Person(1, New Date(1990, 4, 1, 12, 0, 0), "London", "England")
        Person(2, New Date(2000, 1, 1, 12, 0, 0), "London", "England")
        _main.mnuHoroComposit.PerformClick()
        Dim composit = Daten.fComposit
        ' About 11° and 280.37° lie 91° apart across 0° Widder: the midpoint is near 326°, not 146°.
        Dim erwartet = ChartData.Norm((Sonne(New Date(2000, 1, 1, 12, 0, 0)) + Sonne(New Date(1990, 4, 1, 12, 0, 0)) + 360) / 2)
        Assert.Equal(erwartet, composit.Horoskop.Planet(0), 6)
        Dim haus1 = composit.Horoskop.Haus(1)
        ' Changing the ID text raises the composite window's place handler, which reads the place
        ' and redraws. The planets stay the same, and only the house cusps move.
        composit.OrtID.Text = "20"
        Assert.Equal("Sydney, Australien", composit.Ort.Text)
        Assert.Equal(erwartet, composit.Horoskop.Planet(0), 6)
        Assert.NotEqual(haus1, composit.Horoskop.Haus(1))
        Geschlossen(composit, _main.mnuHoroComposit, _main.tbComposit, Function() Daten.fComposit)
    End Sub

    <Fact>
    Public Sub Combin_MitteDerGeburtenInWeltzeit_OrtAendertHaeuser()
        Person(2, New Date(1985, 6, 15, 8, 30, 0), "Berlin", "Deutschland")
        _main.mnuCombin.PerformClick()
        Dim combin = Daten.fCombin
        ' The combined Julian day is the mean of the two births in universal time. Berlin's 08:30
        ' local time is expected as 07:30 in universal time, and London's 12:00 is unchanged.
        Dim mitte = (ChartData.JulTag(New Date(2000, 1, 1, 12, 0, 0)) + ChartData.JulTag(New Date(1985, 6, 15, 7, 30, 0))) / 2
        Assert.Equal(mitte, combin.Horoskop.JD, 6)
        Assert.Equal(ChartData.Position(mitte, 0), combin.Horoskop.Planet(0), 6)
        Dim haus1 = combin.Horoskop.Haus(1)
        combin.OrtID.Text = "19"
        Assert.NotEqual(haus1, combin.Horoskop.Haus(1))
        Geschlossen(combin, _main.mnuCombin, _main.tbCombin, Function() Daten.fCombin)
    End Sub

    <Fact>
    Public Sub Solar_SonneKehrtZurueck_OrtAendertNurHaeuser()
        Person(1, New Date(1980, 5, 20, 9, 0, 0), "Berlin", "Deutschland")
        _main.mnuSolar.PerformClick()
        Dim solar = _main.MdiChildren.OfType(Of frmSolar).Single()
        solar.cbSolarjahr.SelectedItem = 2010
        ' Born at 09:00 in Berlin, 08:00 in universal time. The 2010 return must bring the Sun
        ' back within 0.001° of its natal place and fall within 2 days of the birthday, and the
        ' next return must follow about 365.24 days later.
        Dim natal = Sonne(New Date(1980, 5, 20, 8, 0, 0))
        Assert.True(Abstand(Sonne(solar.soldatum), natal) < 0.001)
        Assert.True(Math.Abs((solar.soldatum - New Date(2010, 5, 20, 8, 0, 0)).TotalDays) < 2)
        Assert.True(Math.Abs((solar.nextReturn - solar.soldatum).TotalDays - 365.24) < 0.1)
        Dim moment = solar.soldatum
        Dim spitze = solar.ListViewDaten.Items(13).SubItems(1).Text
        ' The unknown place leaves the ID at its prior value, 2. Sydney then sets 20, which keeps
        ' the moment of the return but changes the cusp shown in row 13.
        solar.SolarOrtSuchen("Atlantis, Schweiz")
        Assert.Equal("2", solar.OrtID2.Text)
        solar.SolarOrtSuchen("Sydney, Australien")
        Assert.Equal("20", solar.OrtID2.Text)
        Assert.Equal(moment, solar.soldatum)
        Assert.NotEqual(spitze, solar.ListViewDaten.Items(13).SubItems(1).Text)
        ' The lines inside the wheel are the solar chart's own aspects, with the radix ring or without.
        Dim mitRadix As New Bitmap(solar.PictureBox1.Image)
        solar.rbRadixAus.Checked = True
        Dim ohneRadix = CType(solar.PictureBox1.Image, Bitmap)
        ' Compares every second pixel inside a disc of half the wheel's radius, where only the
        ' aspect lines lie. For example, with mx = my = 200, rand = (200 - 8) * 0.5 = 96.
        Dim mx = ohneRadix.Width \ 2, my = ohneRadix.Height \ 2, rand = CInt((Math.Min(mx, my) - 8) * 0.5)
        For x = -rand To rand Step 2
            For y = -rand To rand Step 2
                If x * x + y * y < rand * rand Then Assert.Equal(ohneRadix.GetPixel(mx + x, my + y).ToArgb(), mitRadix.GetPixel(mx + x, my + y).ToArgb())
            Next
        Next
    End Sub

    <Fact>
    Public Sub Transit_KonjunktionImGeburtsmonat_OppositionEinHalbesJahrSpaeter()
        _main.mnuTransit.PerformClick()
        Dim transit = _main.MdiChildren.OfType(Of frmTransit).Single()
        ' With the default birth on 1 January 2000, the Sun's return to its natal place in January
        ' 2001 is listed on 1 January but not on 3 January. Half a year later the conjunction is
        ' gone, and the opposition appears on 2 July.
        transit.cbJahr.SelectedItem = 2001
        transit.cbMonat.SelectedIndex = 0
        Dim tage = transit.Transite("Sonne Konjunktion Sonne")
        Assert.Contains(New Date(2001, 1, 1), tage)
        Assert.DoesNotContain(New Date(2001, 1, 3), tage)
        transit.cbMonat.SelectedIndex = 6
        Assert.False(transit.Transite.ContainsKey("Sonne Konjunktion Sonne"))
        Assert.Contains(New Date(2001, 7, 2), transit.Transite("Sonne Opposition Sonne"))
        ' The days are those of the birthplace: born in Tokio, the Moon's transits hold at noon there, 03:00 UT.
        Person(1, New Date(2000, 1, 1, 12, 0, 0), "Tokio", "Japan")
        transit.cbMonat.SelectedIndex = 0
        Dim natal = Daten.Horoskop(1).Planet
        Dim mond = transit.Transite.Where(Function(t) t.Key.StartsWith("Mond ")).ToList()
        Assert.NotEmpty(mond)
        For Each t In mond
            ' Each key reads "planet aspect planet"; the third word names the natal planet, whose
            ' index in Namen selects its position. Each listed day plus 3 hours must put the Moon,
            ' index 1, within an orb of 1 of that planet.
            Dim n = Array.IndexOf(ChartData.Namen, t.Key.Split(" "c)(2))
            Assert.All(t.Value, Sub(tag) Assert.NotEqual(-1.0F, ChartData.Aspekt(ChartData.Position(ChartData.JulTag(tag.AddHours(3)), 1), natal(n), 1)))
        Next
    End Sub

    <Fact>
    Public Sub Aktuell_SonneUndWeltzeit_TagesschrittUndUnbekannterOrt()
        _main.mnuAktuell.PerformClick()
        Dim aktuell = _main.MdiChildren.OfType(Of frmAktuell).Single()
        aktuell.Datum.Value = New Date(2000, 1, 1)
        aktuell.Uhrzeit.Value = New Date(2000, 1, 1, 12, 0, 0)
        Assert.Equal("10°22' Steinbock", aktuell.ListViewDaten.Items(0).SubItems(1).Text)
        ' AktOrtID is "1", London, so local time and universal time are equal. One step of "Tag"
        ' must move the Sun between 1° and 1.05°.
        Assert.Equal("01.01.2000 12:00", aktuell.Weltzeit.Text)
        Dim sonne = aktuell.Horoskop.Planet(0)
        aktuell.Takt.SelectedItem = "Tag"
        aktuell.Button2.PerformClick()
        Assert.InRange(aktuell.Horoskop.Planet(0) - sonne, 1.0, 1.05)
        Dim horoskop = aktuell.Horoskop
        aktuell.AktOrt.Text = "Atlantis"
        ' An unknown place keeps ID "1", leaves the chart object unchanged, and adds one message.
        aktuell.OrtSuchen()
        Assert.Equal("1", aktuell.AKTORTID.Text)
        Assert.Same(horoskop, aktuell.Horoskop)
        Assert.Single(_meldungen)
    End Sub

    <Fact>
    Public Sub Einstellungen_WahrerKnoten_FarbeGespeichert_UnbekannterOrtAbgelehnt()
        _main.mnuRadix.PerformClick()
        Dim mittlererKnoten = Daten.fRadix.Horoskop.Planet(10)
        ' ShowDialog blocks until the dialog closes, so the timer tick, raised inside the dialog's
        ' message loop, fills in the fields and clicks Button1.
        Dim klick As New Timer With {.Interval = 200}
        AddHandler klick.Tick, Sub()
                                   klick.Stop()
                                   Dim dialog = Application.OpenForms.OfType(Of frmParameter).Single()
                                   dialog.rbTooltipTrueNode.Checked = True
                                   dialog.colAspekt0.BackColor = Color.Teal
                                   dialog.AktOrt.Text = "Atlantis"
                                   dialog.Button1.PerformClick()
                               End Sub
        klick.Start()
        _main.mnuEinstellungen.PerformClick()
        ' The true node moves planet 10. The unknown place is rejected, so the saved place ID
        ' stays "1".
        Assert.NotEqual(mittlererKnoten, Daten.fRadix.Horoskop.Planet(10))
        Assert.Equal("1", frmParameter.AktOrtID)
        Assert.Single(_meldungen)
        ' Overwriting the colour and then loading the settings again proves that Teal was saved,
        ' not merely kept in memory. The default colours are then restored for the other facts.
        Horoskopzeichnung.AspektFarben(0) = Color.Black
        frmParameter.Laden()
        Assert.Equal(Color.Teal.ToArgb(), Horoskopzeichnung.AspektFarben(0).ToArgb())
        Horoskopzeichnung.AspektFarben = Horoskopzeichnung.StandardAspektFarben()
    End Sub
End Class
