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

    Public Sub New(ByRef fHoros As frmHoroskopdaten)
        fHoroskop = fHoros
        InitializeComponent()
    End Sub

    '###################### 

End Class
