Imports System.Data.OleDb


Partial Public Class frmSynastrie
    Inherits System.Windows.Forms.Form

    Public fHoroskop As frmHoroskopdaten
    ''' <summary>
    ''' Bound 22 means 23 entries per dimension, indices 0 to 22.
    ''' </summary>
    Public Synastrieaspekttabelle(22, 22) As Single

    Private PositionsOne(22) As Integer
    Private PositionsTwo(22) As Integer
    Private PositionsThree(22) As Integer
    Private PositionsFour(22) As Integer
    ''' <summary>
    ''' Built from CurDir() when the form is created, so later folder changes don't affect this
    ''' path.
    ''' </summary>
    Private Connection As OleDbConnection = New OleDbConnection(ORDNER_TEXTE & CurDir() & DATEINAME_AUSSAGETEXTE & Astrology.Chart.ChartData.DeltaTText)
    Private _initialized As Boolean = True


    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>
    Public Sub New(ByRef fHoros As frmHoroskopdaten)
            fHoroskop = fHoros
            InitializeComponent()
    End Sub

End Class
