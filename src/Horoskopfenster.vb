Imports Astrology.Chart

''' <summary>What the chart windows share: the layout of wheel, place and lists, and showing a chart.</summary>
Public Module Horoskopfenster

    ''' <summary>
    ''' Places the wheel at the left, the choice of place, its name and id, the positions and the
    ''' aspects at the right. Choosing a place writes its id into the id label.
    ''' </summary>
    Public Sub Anordnen(ByVal fenster As Form, ByVal bild As PictureBox, ByVal ortswahl As ComboBox, ByVal ortsname As Label,
                        ByVal ortID As Label, ByVal positionen As ListView, ByVal aspekte As Control)
        bild.SetBounds(0, 0, 560, 560)
        bild.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Bottom Or AnchorStyles.Right
        ortswahl.SetBounds(570, 8, 200, 22)
        ortswahl.DropDownStyle = ComboBoxStyle.DropDownList
        ortswahl.Items.AddRange(Ortskatalog.Alle().ToArray())
        ortID.SetBounds(780, 10, 50, 20)
        ortsname.SetBounds(570, 36, 260, 20)
        positionen.SetBounds(570, 60, 270, 300)
        aspekte.SetBounds(570, 368, 270, 192)
        For Each c In New Control() {ortswahl, ortID, ortsname, positionen, aspekte}
            c.Anchor = AnchorStyles.Top Or AnchorStyles.Right
            fenster.Controls.Add(c)
        Next
        aspekte.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Right
        fenster.Controls.Add(bild)
        fenster.ClientSize = New Size(850, 560)
        AddHandler ortswahl.SelectionChangeCommitted, Sub() ortID.Text = CType(ortswahl.SelectedItem, Ortsdaten).ID
    End Sub

    ''' <summary>Reads a place of the catalog into the window: its name, and the choice of place.</summary>
    Public Function OrtLesen(ByVal id As String, ByVal ortsname As Label, ByVal ortswahl As ComboBox) As Ortsdaten
        Dim ort = Ortskatalog.NachID(id)
        ortsname.Text = ort.ToString()
        ortswahl.SelectedItem = ort
        Return ort
    End Function

    ''' <summary>Fills the chart's aspect table, draws its wheel and lists its positions and aspects.</summary>
    Public Sub Zeigen(ByVal chart As ChartData, ByVal tabelle As Single(,), ByVal bild As PictureBox, ByVal positionen As ListView,
                      Optional ByVal aspekte As Control = Nothing, Optional ByVal zweiter As Double() = Nothing, Optional ByVal zweiterInnen As Boolean = False)
        ChartData.Aspekttabelle(chart.Planet, chart.Planet, tabelle)
        Horoskopzeichnung.Zeichne(bild, chart, tabelle, zweiter, zweiterInnen, False)
        Horoskopzeichnung.Positionen(positionen, chart)
        If aspekte IsNot Nothing Then Horoskopzeichnung.Aspekte(aspekte, tabelle)
    End Sub
End Module
