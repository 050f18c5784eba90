' Shows a combined chart for the two charts of a horoscope-data form, cast at the midpoint of
' their Julian days for a catalog place chosen by ID. The constructor keeps that form, builds the
' controls, takes its first place ID, reads that place and draws once before setting _autoRedraw.
' Handlers for ID changes and closing are attached during setup.
Partial Public Class frmCombin
    Inherits Form

#Region "Member"
    Public fHoroskop As frmHoroskopdaten

    ''' <summary>
    ''' Handed to Horoskopfenster.Zeigen with every new chart; bounds are inclusive, so it holds 23
    ''' by 23 entries.
    ''' </summary>
    Public Combinaspekttabelle(22, 22) As Single
    Private PrimaryIndices(22) As Integer
    Private SecondaryIndices(22) As Integer
    Private TertiaryIndices(22) As Integer
    Private QuaternaryIndices(22) As Integer

    Private _isAspectsLoaded As Boolean = False
    Private _isClosing As Boolean = False
    Private _isDrawing As Boolean = False
#End Region

#Region "Initialisierung"
    Public Sub New(ByRef fHoros As frmHoroskopdaten)

        ' Must be set before InitializeForm, which reads the place ID and both charts' Julian days
        ' from this form.
        Me.fHoroskop = fHoros
        Call InitializeForm()
    End Sub
#End Region

#Region "Fenster"
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ListViewDaten As System.Windows.Forms.ListView
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents OrtID As System.Windows.Forms.Label
    Friend WithEvents Ort As System.Windows.Forms.Label
    Friend WithEvents cbOrt As System.Windows.Forms.ComboBox
    ''' <summary>The combined chart and the place it is cast for.</summary>
    Public Horoskop As Astrology.Chart.ChartData
    Private _ortsdaten As Ortsdaten

    Private Sub InitializeForm()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ListViewDaten = New System.Windows.Forms.ListView()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.OrtID = New System.Windows.Forms.Label()
        Me.Ort = New System.Windows.Forms.Label()
        Me.cbOrt = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        Horoskopfenster.Anordnen(Me, PictureBox1, cbOrt, Ort, OrtID, ListViewDaten, ListView1)
        Me.Name = "frmCombin"
        Me.Text = "Combin"
        Me.ResumeLayout(False)
        ' Set before the handler is attached, so this first value does not raise
        ' HandleOrtIdChanged; the place is read and drawn explicitly below.
        OrtID.Text = fHoroskop.OrtID(1)
        ' Eine neue Ort-ID liest den Ort und zeichnet neu; Closing setzt Menü und Knopf zurück.
        AddHandler OrtID.TextChanged, AddressOf HandleOrtIdChanged
        AddHandler Me.Closing, AddressOf HandleFormClosing
        ' Must run before Zeichnung, which reads Breite and Laenge from _ortsdaten.
        SetOrt(OrtID.Text)
        Zeichnung()
        _autoRedraw = True
    End Sub

    ''' <summary>Reads a place of the catalog into the window.</summary>
    Public Sub SetOrt(ByVal id As String)
        _ortsdaten = Horoskopfenster.OrtLesen(id, Ort, cbOrt)
    End Sub

    ''' <summary>The chart of the moment halfway between the two births (in UT) at the place.</summary>
    Public Sub Zeichnung()
        ' Julian days 2450000.5 and 2450001.5 give 2450001.0, the moment halfway between.
        Dim jd = (fHoroskop.Horoskop(1).JD + fHoroskop.Horoskop(2).JD) / 2
        Horoskop = New Astrology.Chart.ChartData(jd, _ortsdaten.Breite, _ortsdaten.Laenge)
        Horoskopfenster.Zeigen(Horoskop, Combinaspekttabelle, PictureBox1, ListViewDaten, ListView1)
    End Sub
#End Region

End Class
