Imports System.Math
Partial Public Class frmComposit
        Inherits System.Windows.Forms.Form
        Public fHoroskop As frmHoroskopdaten
        ''' <summary>
        ''' Upper bounds are inclusive: indices 0 to 22, 23 per dimension.
        ''' </summary>
        Public Compositaspekttabelle(22, 22) As Single
        Dim HouseIndices(22) As Integer
        Dim SignIndices(22) As Integer
        Dim OrbValues(22) As Integer
        Dim AspectCounts(22) As Integer
        Dim _isDataLoaded As Boolean = False
        Dim _isChartDrawn As Boolean = False
        Dim _isDirty As Boolean = False
        Public Sub New(ByRef fHoros As frmHoroskopdaten)
            MyBase.New()
            ' Assigned before InitComposit, so setup can already reach the horoscope form.
            fHoroskop = fHoros
            InitComposit()
        End Sub

        Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
        Friend WithEvents ListViewDaten As System.Windows.Forms.ListView
        Friend WithEvents ListView1 As System.Windows.Forms.ListView
        Friend WithEvents OrtID As System.Windows.Forms.Label
        Friend WithEvents Ort As System.Windows.Forms.Label
        Friend WithEvents cbOrt As System.Windows.Forms.ComboBox
        ''' <summary>The composite chart and the place its houses are cast for.</summary>
        Public Horoskop As Astrology.Chart.ChartData
        Private _ortsdaten As Ortsdaten

        Private Sub InitComposit()
            Me.PictureBox1 = New System.Windows.Forms.PictureBox()
            Me.ListViewDaten = New System.Windows.Forms.ListView()
            Me.ListView1 = New System.Windows.Forms.ListView()
            Me.OrtID = New System.Windows.Forms.Label()
            Me.Ort = New System.Windows.Forms.Label()
            Me.cbOrt = New System.Windows.Forms.ComboBox()
            Me.SuspendLayout()
            Horoskopfenster.Anordnen(Me, PictureBox1, cbOrt, Ort, OrtID, ListViewDaten, ListView1)
            Me.Name = "frmComposit"
            Me.Text = "Composit"
            Me.ResumeLayout(False)
            OrtID.Text = fHoroskop.OrtID(1)
            ' Eine neue Ort-ID liest den Ort und zeichnet neu; Closing setzt Menü und Knopf zurück.
            AddHandler OrtID.TextChanged, AddressOf HandleLocationTextChanged
            AddHandler Me.Closing, AddressOf HandleFormClosing
            comboRead(OrtID.Text)
            Zeichnung()
            fZeichnen = True
        End Sub

        ''' <summary>Reads a place of the catalog into the window.</summary>
        Public Sub comboRead(ByVal id As String)
            _ortsdaten = Horoskopfenster.OrtLesen(id, Ort, cbOrt)
        End Sub

        ''' <summary>
        ''' The composite chart: each planet at the midpoint of the two persons' positions on the
        ''' shorter arc, the houses from the midpoint of their ARMC at the latitude of the place.
        ''' </summary>
        Public Sub Zeichnung()
            Dim c1 = fHoroskop.Horoskop(1), c2 = fHoroskop.Horoskop(2)
            Horoskop = New Astrology.Chart.ChartData() With {.JD = (c1.JD + c2.JD) / 2}
            For Each i In Astrology.Chart.ChartData.Nummern
                Horoskop.Planet(i) = Astrology.Chart.ChartData.Mitte(c1.Planet(i), c2.Planet(i))
            Next
            Horoskop.Haeuser(Astrology.Chart.ChartData.Mitte(c1.ARMC, c2.ARMC), _ortsdaten.Breite)
            Horoskopfenster.Zeigen(Horoskop, Compositaspekttabelle, PictureBox1, ListViewDaten, ListView1)
        End Sub

End Class
