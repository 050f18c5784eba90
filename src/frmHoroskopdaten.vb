Imports Astrology.Chart

''' <summary>
''' The horoscope data: the birth data of person 1 (Radix, Solar, Transit, Aktuell) and of person 2,
''' the partner (Synastrie, Composit, Combin). It holds the chart windows that draw with them.
''' </summary>
Public Class frmHoroskopdaten
    Inherits System.Windows.Forms.Form

    Friend WithEvents gbPerson1 As System.Windows.Forms.GroupBox
    Friend WithEvents gbPerson2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtName1 As System.Windows.Forms.TextBox
    Friend WithEvents dtpDatum1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpZeit1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtOrt1 As System.Windows.Forms.TextBox
    Friend WithEvents cbLand1 As System.Windows.Forms.ComboBox
    Friend WithEvents txtOrtID1 As System.Windows.Forms.TextBox
    Friend WithEvents txtName2 As System.Windows.Forms.TextBox
    Friend WithEvents dtpDatum2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpZeit2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtOrt2 As System.Windows.Forms.TextBox
    Friend WithEvents cbLand2 As System.Windows.Forms.ComboBox
    Friend WithEvents txtOrtID2 As System.Windows.Forms.TextBox
    Friend WithEvents btnUebernehmen As System.Windows.Forms.Button

    ''' <summary>
    ''' Each of these links is set by frmMain when it opens the window and is set back to Nothing by
    ''' that window's closing handler; Neuzeichnen skips the links that are Nothing. Solar, Transit
    ''' and Aktuell windows get no link here, so they are never redrawn from this window.
    ''' </summary>
    Public fRadix As frmRadix
    Public fSynastrie As frmSynastrie
    Public fComposit As frmComposit
    Public fCombin As frmCombin

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.gbPerson1 = New System.Windows.Forms.GroupBox()
        Me.gbPerson2 = New System.Windows.Forms.GroupBox()
        Me.txtName1 = New System.Windows.Forms.TextBox()
        Me.dtpDatum1 = New System.Windows.Forms.DateTimePicker()
        Me.dtpZeit1 = New System.Windows.Forms.DateTimePicker()
        Me.txtOrt1 = New System.Windows.Forms.TextBox()
        Me.cbLand1 = New System.Windows.Forms.ComboBox()
        Me.txtOrtID1 = New System.Windows.Forms.TextBox()
        Me.txtName2 = New System.Windows.Forms.TextBox()
        Me.dtpDatum2 = New System.Windows.Forms.DateTimePicker()
        Me.dtpZeit2 = New System.Windows.Forms.DateTimePicker()
        Me.txtOrt2 = New System.Windows.Forms.TextBox()
        Me.cbLand2 = New System.Windows.Forms.ComboBox()
        Me.txtOrtID2 = New System.Windows.Forms.TextBox()
        Me.btnUebernehmen = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Person(Me.gbPerson1, 8, "Person 1", Me.txtName1, Me.dtpDatum1, Me.dtpZeit1, Me.txtOrt1, Me.cbLand1, Me.txtOrtID1)
        Person(Me.gbPerson2, 192, "Person 2 (Partner)", Me.txtName2, Me.dtpDatum2, Me.dtpZeit2, Me.txtOrt2, Me.cbLand2, Me.txtOrtID2)
        Me.txtName1.Text = "Person 1"
        Me.dtpDatum1.Value = New Date(2000, 1, 1)
        Me.dtpZeit1.Value = New Date(2000, 1, 1, 12, 0, 0)
        Me.txtOrt1.Text = "London"
        Me.cbLand1.Text = "England"
        Me.txtOrtID1.Text = "1"
        Me.txtName2.Text = "Person 2"
        Me.dtpDatum2.Value = New Date(1985, 6, 15)
        Me.dtpZeit2.Value = New Date(1985, 6, 15, 8, 30, 0)
        Me.txtOrt2.Text = "Berlin"
        Me.cbLand2.Text = "Deutschland"
        Me.txtOrtID2.Text = "2"
        Me.btnUebernehmen.Location = New System.Drawing.Point(8, 376)
        Me.btnUebernehmen.Size = New System.Drawing.Size(120, 26)
        Me.btnUebernehmen.Text = "Übernehmen"
        Me.ClientSize = New System.Drawing.Size(300, 410)
        Me.Controls.AddRange(New Control() {Me.gbPerson1, Me.gbPerson2, Me.btnUebernehmen})
        Me.Name = "frmHoroskopdaten"
        Me.Text = "Horoskopdaten"
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>Places the fields of one person, each below its caption, in its group box.</summary>
    Private Sub Person(ByVal gb As GroupBox, ByVal y As Integer, ByVal titel As String, ByVal ParamArray felder As Control())
        ' The captions follow the order in which the fields must be passed: name, date, time,
        ' place, country, ID. Indexes 1, 2, 4 and 5 are cast below, so a field of another type at
        ' one of those places throws. Rows are 25 px apart, so row 5 ends at 20 + 125 + 22 = 167,
        ' inside the 176 px box.
        Dim beschriftung = {"Name", "Datum", "Zeit", "Ort", "Land", "Ort-ID"}
        gb.Text = titel
        ' Box 1 at y 8 ends at 184, box 2 starts at 192 and ends at 368, and the button sits 8 px
        ' below it at 376.
        gb.SetBounds(8, y, 284, 176)
        For i = 0 To felder.Length - 1
            gb.Controls.Add(New Label With {.Text = beschriftung(i), .Location = New Point(8, 22 + i * 25), .Size = New Size(60, 20)})
            felder(i).SetBounds(72, 20 + i * 25, 200, 22)
            gb.Controls.Add(felder(i))
        Next
        CType(felder(2), DateTimePicker).Format = DateTimePickerFormat.Time
        CType(felder(2), DateTimePicker).ShowUpDown = True
        CType(felder(1), DateTimePicker).Format = DateTimePickerFormat.Short
        CType(felder(4), ComboBox).Items.AddRange(Ortskatalog.Laender())
        ' The ID box is read-only; Ortskatalog.Suche is what writes it, when the button takes the
        ' data over.
        CType(felder(5), TextBox).ReadOnly = True
    End Sub

    ''' <summary>The local birth time of person 1 or 2.</summary>
    Public Function Geburt(ByVal person As Integer) As Date
        ' Takes the date from one picker and the time of day from the other, so 15.06.1985 and
        ' 08:30 give 15.06.1985 08:30. Any value other than 1 selects person 2.
        If person = 1 Then Return dtpDatum1.Value.Date + dtpZeit1.Value.TimeOfDay
        Return dtpDatum2.Value.Date + dtpZeit2.Value.TimeOfDay
    End Function

    Public Function OrtID(ByVal person As Integer) As String
        ' As in Geburt, any value other than 1 reads person 2's ID.
        Return If(person = 1, txtOrtID1, txtOrtID2).Text
    End Function

    ''' <summary>
    ''' The chart of person 1 or 2, cast for the birthplace or for another place of the catalog,
    ''' whose hours from GMT turn the birth time into universal time.
    ''' </summary>
    Public Function Horoskop(ByVal person As Integer, Optional ByVal ort As Ortsdaten = Nothing) As ChartData
        ' Without a place, the catalog entry of the person's own ID is used. Its Weltzeit turns
        ' the local birth time into universal time before the Julian day is formed.
        If ort Is Nothing Then ort = Ortskatalog.NachID(OrtID(person))
        Return New ChartData(ChartData.JulTag(ort.Weltzeit(Geburt(person))), ort.Breite, ort.Laenge)
    End Function

    ''' <summary>Redraws each linked open chart window with the current data.</summary>
    Public Sub Neuzeichnen()
        ' Only the radix window first reloads its place from person 1's ID, so a new birthplace
        ' reaches it. The other windows redraw with what they hold.
        If fRadix IsNot Nothing Then
            fRadix.Ort(OrtID(1))
            fRadix.Zeichnung()
        End If
        If fSynastrie IsNot Nothing Then fSynastrie.Zeichnung()
        If fComposit IsNot Nothing Then fComposit.Zeichnung()
        If fCombin IsNot Nothing Then fCombin.Zeichnung()
    End Sub

    ''' <summary>
    ''' Both searches run before any redraw, so every window draws with both IDs already updated.
    ''' The tests show that an unknown place leaves the old ID in its box.
    ''' </summary>
    Private Sub btnUebernehmen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUebernehmen.Click
        Ortskatalog.Suche(txtOrt1.Text, cbLand1.Text, txtOrtID1)
        Ortskatalog.Suche(txtOrt2.Text, cbLand2.Text, txtOrtID2)
        Neuzeichnen()
    End Sub

    Private Sub frmHoroskopdaten_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' The chart windows keep drawing with this window, so the user's close only hides it.
        If e.CloseReason = CloseReason.UserClosing Then
            ' Only a close by the user is cancelled. Other reasons, such as the MDI parent
            ' closing, let the form close. Hiding keeps the instance alive, so frmMain.fHoroskop
            ' and the links above stay valid, and mnuHoroskopdaten can show it again.
            e.Cancel = True
            Hide()
        End If
    End Sub
End Class
