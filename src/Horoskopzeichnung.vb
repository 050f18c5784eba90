Imports System.Drawing.Drawing2D

Namespace Global.Astrology.Chart

    ''' <summary>
    ''' The chart wheel that every chart window draws, and the lists of positions and aspects that
    ''' they show beside it.
    ''' </summary>
    Public Class Horoskopzeichnung
        Public Shared ReadOnly Kurz As String() = {"So", "Mo", "Me", "Ve", "Ma", "Ju", "Sa", "Ur", "Ne", "Pl", "Kn", "", "Li", "", "", "Ch", "", "", "", "", "", "", ""}
        Private Shared ReadOnly ZeichenKurz As String() = {"Wi", "St", "Zw", "Kr", "Lö", "Jf", "Wa", "Sk", "Sü", "Sb", "Wm", "Fi"}

        ''' <summary>Colours of the aspects, in the order of ChartData.Aspektwinkel (Einstellungen).</summary>
        Public Shared AspektFarben As Color() = StandardAspektFarben()
        ''' <summary>Colours of the planets, by planet number (Einstellungen).</summary>
        Public Shared PlanetenFarben As Color() = StandardPlanetenFarben()

        Public Shared Function StandardAspektFarben() As Color()
            Return {Color.DarkOrange, Color.Gray, Color.Gray, Color.Green, Color.Red, Color.Blue, Color.Gray, Color.Gray, Color.Red}
        End Function

        Public Shared Function StandardPlanetenFarben() As Color()
            Dim farben = Enumerable.Repeat(Color.Black, 23).ToArray()
            Dim eigene = {Color.DarkOrange, Color.SlateGray, Color.Goldenrod, Color.Green, Color.Red, Color.Purple, Color.Brown, Color.DarkCyan, Color.Blue, Color.DarkRed}
            eigene.CopyTo(farben, 0)
            Return farben
        End Function

        ''' <summary>
        ''' Draws the wheel of a chart into a picture box: its signs, houses (AC at the left) and
        ''' planets; a second ring of planets outside (or inside, with zweiterInnen) where one is
        ''' given; and lines for the aspects of the table, from the chart's planet i to planet j of
        ''' the second ring where there is one and the table holds their aspects, else of the chart
        ''' itself.
        ''' </summary>
        Public Shared Sub Zeichne(ByVal bild As PictureBox, ByVal chart As ChartData, ByVal tabelle As Single(,),
                                  Optional ByVal zweiter As Double() = Nothing, Optional ByVal zweiterInnen As Boolean = False,
                                  Optional ByVal aspekteZumZweiten As Boolean = True)
            Dim groesse = New Size(Math.Max(bild.ClientSize.Width, 100), Math.Max(bild.ClientSize.Height, 100))
            Dim bmp As New Bitmap(groesse.Width, groesse.Height)
            Dim r = Math.Min(groesse.Width, groesse.Height) / 2.0F - 8
            Dim mitte = New PointF(groesse.Width / 2.0F, groesse.Height / 2.0F)
            Dim punkt = Function(laenge As Double, radius As Double) As PointF
                            Dim w = (180 + laenge - chart.AC) * Math.PI / 180
                            Return New PointF(CSng(mitte.X + radius * r * Math.Cos(w)), CSng(mitte.Y - radius * r * Math.Sin(w)))
                        End Function
            Dim kreis = Sub(g As Graphics, radius As Double)
                            g.DrawEllipse(Pens.Black, CSng(mitte.X - radius * r), CSng(mitte.Y - radius * r), CSng(2 * radius * r), CSng(2 * radius * r))
                        End Sub
            Dim innen = If(zweiter IsNot Nothing AndAlso zweiterInnen, 0.42, 0.55)
            Using g = Graphics.FromImage(bmp), schrift As New Font("Sans Serif", Math.Max(r / 28, 6)), format As New StringFormat()
                format.Alignment = StringAlignment.Center : format.LineAlignment = StringAlignment.Center
                g.SmoothingMode = SmoothingMode.AntiAlias
                g.Clear(Color.White)
                kreis(g, 0.86) : kreis(g, 0.74) : kreis(g, innen)
                For z = 0 To 11
                    g.DrawLine(Pens.Black, punkt(z * 30, 0.74), punkt(z * 30, 0.86))
                    g.DrawString(ZeichenKurz(z), schrift, Brushes.Black, punkt(z * 30 + 15, 0.8), format)
                Next
                For h = 1 To 12
                    Using stift As New Pen(Color.Black, If(h = 1 OrElse h = 10, 3, 1))
                        g.DrawLine(stift, punkt(chart.Haus(h), innen), punkt(chart.Haus(h), 0.74))
                    End Using
                    g.DrawString(h.ToString(), schrift, Brushes.Gray, punkt(ChartData.Mitte(chart.Haus(h), chart.Haus(h Mod 12 + 1)), innen + 0.04), format)
                Next
                Planeten(g, schrift, format, punkt, chart.Planet, 0.74, 0.66)
                If zweiter IsNot Nothing Then
                    If zweiterInnen Then Planeten(g, schrift, format, punkt, zweiter, 0.55, 0.48) Else Planeten(g, schrift, format, punkt, zweiter, 0.86, 0.94)
                End If
                Dim ziel = If(aspekteZumZweiten AndAlso zweiter IsNot Nothing, zweiter, chart.Planet)
                For Each i In ChartData.Nummern
                    For Each j In ChartData.Nummern
                        Dim k = Array.IndexOf(ChartData.Aspektwinkel, CInt(tabelle(i, j)))
                        If tabelle(i, j) >= 0 AndAlso k >= 0 Then
                            Using stift As New Pen(AspektFarben(k))
                                g.DrawLine(stift, punkt(chart.Planet(i), innen), punkt(ziel(j), innen))
                            End Using
                        End If
                    Next
                Next
            End Using
            If bild.Image IsNot Nothing Then bild.Image.Dispose()
            bild.Image = bmp
        End Sub

        ''' <summary>A ring of planets: a tick at the true longitude, the name spread apart where they crowd.</summary>
        Private Shared Sub Planeten(ByVal g As Graphics, ByVal schrift As Font, ByVal format As StringFormat, ByVal punkt As Func(Of Double, Double, PointF),
                                    ByVal laengen As Double(), ByVal ring As Double, ByVal schriftRing As Double)
            Dim letzte = Double.MinValue
            For Each i In ChartData.Nummern.OrderBy(Function(n) ChartData.Norm(laengen(n)))
                Dim ort = Math.Max(ChartData.Norm(laengen(i)), letzte + 7)
                letzte = ort
                Using stift As New Pen(PlanetenFarben(i), 2), pinsel As New SolidBrush(PlanetenFarben(i))
                    g.DrawLine(stift, punkt(laengen(i), ring), punkt(laengen(i), ring + (schriftRing - ring) / 3))
                    g.DrawString(Kurz(i), schrift, pinsel, punkt(ort, schriftRing), format)
                End Using
            Next
        End Sub

        ''' <summary>Lists planet, sign with degree and minute, and house; then AC and MC.</summary>
        Public Shared Sub Positionen(ByVal liste As ListView, ByVal chart As ChartData)
            liste.Items.Clear()
            If liste.Columns.Count = 0 Then
                liste.View = View.Details
                liste.Columns.Add("Planet", 90) : liste.Columns.Add("Position", 110) : liste.Columns.Add("Haus", 45)
            End If
            For Each i In ChartData.Nummern
                liste.Items.Add(New ListViewItem({ChartData.Namen(i), ChartData.Text(chart.Planet(i)), chart.HausVon(chart.Planet(i)).ToString()}))
            Next
            liste.Items.Add(New ListViewItem({"AC", ChartData.Text(chart.AC), "1"}))
            liste.Items.Add(New ListViewItem({"MC", ChartData.Text(chart.MC), "10"}))
        End Sub

        ''' <summary>The aspects of a table as lines such as "Sonne Trigon Mond".</summary>
        Public Shared Function Aspekte(ByVal tabelle As Single(,)) As List(Of String)
            Dim zeilen As New List(Of String)
            For Each i In ChartData.Nummern
                For Each j In ChartData.Nummern
                    If tabelle(i, j) >= 0 Then zeilen.Add(Aspektzeile(i, tabelle(i, j), j))
                Next
            Next
            Return zeilen
        End Function

        ''' <summary>One aspect as a line such as "Saturn Quadrat Sonne": planet i, the aspect of that angle, planet j.</summary>
        Public Shared Function Aspektzeile(ByVal i As Integer, ByVal winkel As Single, ByVal j As Integer) As String
            Return ChartData.Namen(i) & " " & ChartData.Aspektnamen(Array.IndexOf(ChartData.Aspektwinkel, CInt(winkel))) & " " & ChartData.Namen(j)
        End Function

        ''' <summary>Shows the aspects of a table in a tree view or a list view.</summary>
        Public Shared Sub Aspekte(ByVal anzeige As Control, ByVal tabelle As Single(,))
            Dim zeilen = Aspekte(tabelle)
            If TypeOf anzeige Is TreeView Then
                CType(anzeige, TreeView).Nodes.Clear()
                zeilen.ForEach(Sub(z) CType(anzeige, TreeView).Nodes.Add(z))
            Else
                CType(anzeige, ListView).Items.Clear()
                CType(anzeige, ListView).View = View.List
                zeilen.ForEach(Sub(z) CType(anzeige, ListView).Items.Add(z))
            End If
        End Sub
    End Class

End Namespace
