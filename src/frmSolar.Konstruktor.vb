Imports System.Security
Imports System.Management

Partial Public Class frmSolar
	Inherits Form

	''' <summary>
	''' VB upper bounds are inclusive, so this table is 23 by 23, indexes 0 to 22.
	''' </summary>
	Public Solaraspekttabelle As Single(,) = New Single(22, 22) {}

	''' <summary>
	''' Each array holds 23 entries, matching one axis of the aspect table.
	''' </summary>
	Private PlanetPositions(22) As Integer
	Private PlanetSigns(22) As Integer
	Private HouseCusps(22) As Integer
	Private AspectOrbs(22) As Integer
	Private AspectTypes(22) As Integer
	Private AspectCounts(22) As Integer
	Private IsChartReady As Boolean = False
	Private IsAspectsValid As Boolean = False
	Private IsSpecialMode As Boolean = False

	Public Sub New(ByRef fHoros As frmHoroskopdaten)
		' Dieser Aufruf ist für den Designer erforderlich.
		fHoroskop = fHoros
		InitializeComponent()
		' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
	End Sub
End Class 'frmSolar
