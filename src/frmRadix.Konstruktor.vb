' Declares the frmRadix form's state flags, lookup arrays and constructor; the constructor stores
' the passed frmHoroskopdaten in fHoroskop and only then builds the controls.
Partial Public Class frmRadix
    Inherits System.Windows.Forms.Form

#Region "Deklarationen"
    Dim _isLoaded As Boolean = False
    Dim _isChartDrawn As Boolean = False
    Dim _isDirty As Boolean = False
    Dim _isUpdating As Boolean = False
    Dim _isZoomed As Boolean = False
    Dim _isAspectsShown As Boolean = False
    Dim _isHousesShown As Boolean = False
    Dim _isNameShown As Boolean = False
    Dim _isRedrawing As Boolean = False
    ''' <summary>
    ''' Visual Basic bounds are inclusive upper indices, so this grid holds 21 rows by 7 columns
    ''' (indices 0 to 20 and 0 to 6).
    ''' </summary>
    Dim _cellTexts(20, 6) As String
    ''' <summary>
    ''' Starts at -1, which is below every valid array index.
    ''' </summary>
    Dim _selectedRow As Integer = -1
    Dim _currentIndex As Integer = 0
    ''' <summary>
    ''' Each array declared with (200) has 201 slots, indices 0 through 200, and each declared with
    ''' (22) has 23.
    ''' </summary>
    Dim _aspectDegrees(200) As Integer
    Dim _aspectOrbs(200) As Integer
    Dim _aspectAngles(22) As Integer
    Dim _harmonicValues(22) As Integer
    Dim _directionValues(22) As Integer
    Dim _planetHouses(22) As Integer
    Dim _houseCusps(22) As Integer
    Dim _halfSumValues(22) As Integer
    Dim _planetSpeeds(22) As Integer
    Dim _chainValues(22) As Integer
    Dim _aspectPlanetA(200) As Integer
    Dim _aspectPlanetB(200) As Integer
#End Region

#Region "Init"
    Public Sub New(ByRef fHoros As frmHoroskopdaten)
        ' Set before InitializeComponent runs, so the reference already exists during that call.
        fHoroskop = fHoros

        InitializeComponent()

    End Sub
#End Region

End Class
