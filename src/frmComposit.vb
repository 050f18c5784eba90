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
End Class
