Partial Public Class frmCombin
    Inherits Form

#Region "Member"
    Public fHoroskop As frmHoroskopdaten

    ''' <summary>
    ''' VB upper bounds are inclusive, so this table is 23 by 23 (indices 0 to 22), like the index
    ''' lists.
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

        Me.fHoroskop = fHoros
        Call InitializeForm()
    End Sub
#End Region

End Class
