Imports System.Runtime.InteropServices
Imports System.Text

Namespace Global.Astrology.Chart

    ''' <summary>
    ''' The calls of the Swiss Ephemeris (Debian's libswe, ephemeris files of swe-basic-data in its
    ''' default path), as swephexp.h lists them.
    ''' </summary>
    Friend Module SwissEph
        Public Const SEFLG_SWIEPH As Integer = 2
        Public Const SEFLG_SPEED As Integer = 256
        Public Const SE_ECL_NUT As Integer = -1
        Public Const SE_MEAN_NODE As Integer = 10
        Public Const SE_TRUE_NODE As Integer = 11
        Public Const SE_MEAN_APOG As Integer = 12
        Public Const SE_OSCU_APOG As Integer = 13

        Declare Function swe_julday Lib "swe" (ByVal year As Integer, ByVal month As Integer, ByVal day As Integer, ByVal hour As Double, ByVal gregflag As Integer) As Double
        Declare Function swe_calc_ut Lib "swe" (ByVal tjd_ut As Double, ByVal ipl As Integer, ByVal iflag As Integer, <Out()> ByVal xx As Double(), ByVal serr As StringBuilder) As Integer
        Declare Function swe_houses Lib "swe" (ByVal tjd_ut As Double, ByVal geolat As Double, ByVal geolon As Double, ByVal hsys As Integer, <Out()> ByVal cusps As Double(), <Out()> ByVal ascmc As Double()) As Integer
        Declare Function swe_houses_armc Lib "swe" (ByVal armc As Double, ByVal geolat As Double, ByVal eps As Double, ByVal hsys As Integer, <Out()> ByVal cusps As Double(), <Out()> ByVal ascmc As Double()) As Integer
        Declare Function swe_sidtime Lib "swe" (ByVal tjd_ut As Double) As Double
    End Module

    ''' <summary>
    ''' One chart: the positions of its planets, indexed by the Swiss Ephemeris planet numbers
    ''' (the lunar node at 10 and Lilith at 12, mean or true as set), its Placidus cusps, AC and MC.
    ''' </summary>
    Public Class ChartData
        ''' <summary>The Jet database file of the delta T and text tables.</summary>
        Public Const DeltaTText As String = "DeltaT.mdb"

        ''' <summary>Settings of the Einstellungen window.</summary>
        Public Shared WahrerKnoten As Boolean
        Public Shared WahreLilith As Boolean

        Public Shared ReadOnly Nummern As Integer() = {0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 12, 15}
        Public Shared ReadOnly Namen As String() = {"Sonne", "Mond", "Merkur", "Venus", "Mars", "Jupiter", "Saturn", "Uranus", "Neptun", "Pluto", "Mondknoten", "", "Lilith", "", "", "Chiron", "", "", "", "", "", "", ""}
        Public Shared ReadOnly Zeichen As String() = {"Widder", "Stier", "Zwillinge", "Krebs", "Löwe", "Jungfrau", "Waage", "Skorpion", "Schütze", "Steinbock", "Wassermann", "Fische"}
        Public Shared ReadOnly Aspektwinkel As Integer() = {0, 30, 45, 60, 90, 120, 135, 150, 180}
        Public Shared ReadOnly Aspektnamen As String() = {"Konjunktion", "Halbsextil", "Halbquadrat", "Sextil", "Quadrat", "Trigon", "Anderthalbquadrat", "Quinkunx", "Opposition"}
        ''' <summary>The orb of each aspect, in the order of Aspektwinkel.</summary>
        Public Shared ReadOnly Orbis As Double() = {8, 2, 2, 4, 6, 6, 2, 2, 8}

        Public JD As Double
        Public Planet(22) As Double
        ''' <summary>House cusps 1 to 12.</summary>
        Public Haus(12) As Double
        Public AC As Double, MC As Double, ARMC As Double

        Public Sub New()
        End Sub

        ''' <summary>The chart of a moment in universal time at a latitude and east longitude.</summary>
        Public Sub New(ByVal jdUT As Double, ByVal breite As Double, ByVal laenge As Double)
            JD = jdUT
            For Each i In Nummern
                Planet(i) = Position(jdUT, i)
            Next
            Dim ascmc(9) As Double
            swe_houses(jdUT, breite, laenge, AscW("P"c), Haus, ascmc)
            Setze(ascmc)
        End Sub

        ''' <summary>Placidus cusps from a given ARMC at a latitude, with the obliquity of the chart's JD.</summary>
        Public Sub Haeuser(ByVal armc As Double, ByVal breite As Double)
            Dim xx(5) As Double, ascmc(9) As Double
            swe_calc_ut(JD, SE_ECL_NUT, 0, xx, New StringBuilder(256))
            swe_houses_armc(armc, breite, xx(0), AscW("P"c), Haus, ascmc)
            Setze(ascmc)
        End Sub

        Private Sub Setze(ByVal ascmc As Double())
            AC = ascmc(0) : MC = ascmc(1) : ARMC = ascmc(2)
        End Sub

        ''' <summary>The ecliptic longitude of a planet number of this chart's index.</summary>
        Public Shared Function Position(ByVal jdUT As Double, ByVal nummer As Integer) As Double
            Dim ipl = nummer
            If nummer = SE_MEAN_NODE AndAlso WahrerKnoten Then ipl = SE_TRUE_NODE
            If nummer = SE_MEAN_APOG AndAlso WahreLilith Then ipl = SE_OSCU_APOG
            Dim xx(5) As Double
            swe_calc_ut(jdUT, ipl, SEFLG_SWIEPH Or SEFLG_SPEED, xx, New StringBuilder(256))
            Return xx(0)
        End Function

        Public Shared Function JulTag(ByVal ut As Date) As Double
            Return swe_julday(ut.Year, ut.Month, ut.Day, ut.TimeOfDay.TotalHours, 1)
        End Function

        Public Shared Function Datum(ByVal jd As Double) As Date
            Return New Date(2000, 1, 1, 12, 0, 0).AddDays(jd - 2451545.0)
        End Function

        ''' <summary>Local sidereal time in hours at an east longitude.</summary>
        Public Shared Function Sternzeit(ByVal jdUT As Double, ByVal laenge As Double) As Double
            Return Norm(swe_sidtime(jdUT) * 15 + laenge) / 15
        End Function

        Public Shared Function Norm(ByVal grad As Double) As Double
            grad = grad Mod 360
            Return If(grad < 0, grad + 360, grad)
        End Function

        ''' <summary>The midpoint of two longitudes on the shorter arc.</summary>
        Public Shared Function Mitte(ByVal a As Double, ByVal b As Double) As Double
            Dim d = Norm(b - a)
            Return Norm(a + If(d > 180, d - 360, d) / 2)
        End Function

        ''' <summary>
        ''' The aspect's angle where the two longitudes are within its orb (of the table, or one given
        ''' for all aspects), else -1.
        ''' </summary>
        Public Shared Function Aspekt(ByVal a As Double, ByVal b As Double, Optional ByVal orb As Double = -1) As Single
            Dim d = Norm(a - b)
            If d > 180 Then d = 360 - d
            For k = 0 To Aspektwinkel.Length - 1
                If Math.Abs(d - Aspektwinkel(k)) <= If(orb < 0, Orbis(k), orb) Then Return Aspektwinkel(k)
            Next
            Return -1
        End Function

        ''' <summary>
        ''' Fills an aspect table: the aspect of a's planet i and b's planet j, or -1. Where a and b
        ''' are one chart, each pair stands once (i before j).
        ''' </summary>
        Public Shared Sub Aspekttabelle(ByVal a As Double(), ByVal b As Double(), ByVal tabelle As Single(,))
            For i = 0 To 22
                For j = 0 To 22
                    tabelle(i, j) = -1
                    If Nummern.Contains(i) AndAlso Nummern.Contains(j) AndAlso (a IsNot b OrElse i < j) Then
                        tabelle(i, j) = Aspekt(a(i), b(j))
                    End If
                Next
            Next
        End Sub

        ''' <summary>The house (1 to 12) that a longitude falls in.</summary>
        Public Function HausVon(ByVal laenge As Double) As Integer
            For i = 1 To 12
                If Norm(laenge - Haus(i)) < Norm(Haus(i Mod 12 + 1) - Haus(i)) Then Return i
            Next
            Return 12
        End Function

        ''' <summary>A longitude as degree and minute in its sign, e.g. 10°22' Steinbock.</summary>
        Public Shared Function Text(ByVal laenge As Double) As String
            laenge = Norm(laenge)
            Dim minuten = CInt(Math.Floor(laenge * 60))
            Return String.Format("{0}°{1:00}' {2}", (minuten \ 60) Mod 30, minuten Mod 60, Zeichen(minuten \ 1800))
        End Function
    End Class

End Namespace
