' Shows a synastry of two charts from the horoscope form by filling one shared aspect table, then
' drawing the combined chart and listing the aspects.
Imports System.Data.OleDb


Partial Public Class frmSynastrie
    Inherits System.Windows.Forms.Form

    Public fHoroskop As frmHoroskopdaten
    ''' <summary>
    ''' Bounds of 22 give 23 entries per axis; Zeichnung refills it on every call.
    ''' </summary>
    Public Synastrieaspekttabelle(22, 22) As Single

    Private PositionsOne(22) As Integer
    Private PositionsTwo(22) As Integer
    Private PositionsThree(22) As Integer
    Private PositionsFour(22) As Integer
    Private Connection As OleDbConnection = New OleDbConnection(JET_VERBINDUNG & CurDir() & ORDNER_TEXTE & Astrology.Chart.ChartData.DeltaTText)
    Private _initialized As Boolean = True


    Public Sub New(ByRef fHoros As frmHoroskopdaten)
            ' This must be set before InitializeComponent, because that method ends by calling
            ' Zeichnung, which reads fHoroskop.
            fHoroskop = fHoros
            InitializeComponent()
    End Sub

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ListView1 As System.Windows.Forms.ListView

    Private Sub InitializeComponent()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.SuspendLayout()
        Me.PictureBox1.SetBounds(0, 0, 560, 560)
        Me.PictureBox1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Bottom Or AnchorStyles.Right
        Me.ListView1.SetBounds(570, 8, 260, 552)
        Me.ListView1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Right
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.ListView1)
        Me.ClientSize = New System.Drawing.Size(840, 560)
        Me.Name = "frmSynastrie"
        Me.Text = "Synastrie"
        Me.ResumeLayout(False)
        ' Resize verlangt eine neue Zeichnung; Closing setzt Menü und Knopf zurück.
        AddHandler Me.Resize, AddressOf OnDrawRequested
        AddHandler Me.Closing, AddressOf HandleFormClosing
        _synastrieActive = True
        Zeichnung()
    End Sub

    ''' <summary>
    ''' Person 1's chart with its houses inside, person 2's planets on the outer ring, and the
    ''' aspects between person 1's planet i and person 2's planet j.
    ''' </summary>
    Public Sub Zeichnung()
        Dim innen = fHoroskop.Horoskop(1), aussen = fHoroskop.Horoskop(2)
        ' The table is filled first because both the drawing and the list read it.
        Astrology.Chart.ChartData.Aspekttabelle(innen.Planet, aussen.Planet, Synastrieaspekttabelle)
        Astrology.Chart.Horoskopzeichnung.Zeichne(PictureBox1, innen, Synastrieaspekttabelle, aussen.Planet)
        Astrology.Chart.Horoskopzeichnung.Aspekte(ListView1, Synastrieaspekttabelle)
    End Sub

End Class
