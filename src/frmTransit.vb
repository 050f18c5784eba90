Imports System.Globalization
Imports Microsoft.Win32
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Math
Imports dbAutoTrack
Imports System.Drawing.Imaging


<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmTransit
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets methods in any part of this partial class attach to these controls' events
    ''' through Handles clauses. Assigning a new instance to one of these fields moves those
    ''' handlers to the new object and detaches them from the old one.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' Holds the Integer years 1900 to 2100, so Zeichnung can convert SelectedItem with CInt. Its
    ''' SelectedIndexChanged redraws the chart, but only after the form has loaded.
    ''' </summary>
    Friend WithEvents cbJahr As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Holds the twelve German month names. Zeichnung turns SelectedIndex 0 to 11 into months 1 to
    ''' 12.
    ''' </summary>
    Friend WithEvents cbMonat As System.Windows.Forms.ComboBox
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' When checked, the period is one month; otherwise it is a whole year. Only this button's
    ''' CheckedChanged is handled, which is enough: both buttons share one container, so picking
    ''' RadioButton2 unchecks this one and raises its event.
    ''' </summary>
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents tb0 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tb30 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tb45 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tb60 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tb90 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tb120 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tb135 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tb150 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tb180 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tballe As System.Windows.Forms.ToolBarButton
    Friend WithEvents sepAsp As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl0 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl8 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl10 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl12 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl15 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl20 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pl11 As System.Windows.Forms.ToolBarButton
    Friend WithEvents plAlle As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Druckansicht As System.Windows.Forms.ToolBarButton
    Friend WithEvents Drucken As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbPDF As System.Windows.Forms.ToolBarButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Sits inside Panel1, which has AutoScroll on. Balken sizes this box to the bitmap, so a wide
    ''' year chart or a long transit list becomes scrollable.
    ''' </summary>
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Zeitzone As System.Windows.Forms.TextBox
    Friend WithEvents Zone_OW As System.Windows.Forms.TextBox
    Friend WithEvents DeltaGMT As System.Windows.Forms.TextBox
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbTabelle As System.Windows.Forms.ToolBarButton
    Friend WithEvents PlAC As System.Windows.Forms.ToolBarButton
    Friend WithEvents PlMC As System.Windows.Forms.ToolBarButton
    Friend WithEvents RadixHaus As System.Windows.Forms.ToolBarButton

    ''' <summary>
    ''' Must be set before the form loads, because Load reads OrtID(1) and Zeichnung reads
    ''' Horoskop(1) from it.
    ''' </summary>
    Public fHoroskop As frmHoroskopdaten
    Public lastPlanet As Double
    ''' <summary>
    ''' A Boolean field starts as False, so blnLoaded reads False until code assigns it.
    ''' </summary>
    Dim blnLoaded As Boolean
    Dim intValue1 As Integer, intValue2 As Integer, intValue3 As Integer
    Dim intValue4 As Integer, intValue5 As Integer
    Dim objValue As Object
    ''' <summary>
    ''' datValue starts as the default Date, midnight on 1 January of year 1, not Nothing.
    ''' </summary>
    Dim datValue As Date
    Dim strValue1 As String, strValue2 As String
    Dim dblValue1 As Double
    Dim dblValue2 As Double
    ''' <summary>
    ''' cultureInfo is Nothing until it is assigned, so reading its members before then throws a
    ''' NullReferenceException.
    ''' </summary>
    Dim cultureInfo As System.Globalization.CultureInfo

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components stays Nothing unless the designer added a component that needs it. When
            ' disposing is False, this call comes from the finalizer, where other managed objects
            ' must not be touched, so only the True path releases them.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This sits in the Finally block so the form's own handle and child controls are still
            ' released if disposing the container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>Each transit of the period, e.g. "Saturn Quadrat Sonne", with the days on which it is in orb.</summary>
    Public Transite As Dictionary(Of String, List(Of Date))
    ''' <summary>
    ''' First day of the shown period. Balken measures every bar's position as days from this date.
    ''' </summary>
    Private _beginn As Date
    ''' <summary>
    ''' Number of days in the period: 28 to 31 for a month, 365 or 366 for a year.
    ''' </summary>
    Private _tage As Integer

    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbJahr = New System.Windows.Forms.ComboBox()
        Me.cbMonat = New System.Windows.Forms.ComboBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Zeitzone = New System.Windows.Forms.TextBox()
        Me.DeltaGMT = New System.Windows.Forms.TextBox()
        Me.Zone_OW = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        Me.Label1.SetBounds(8, 10, 60, 18)
        Me.Label1.Text = "Zeitraum"
        Me.cbMonat.SetBounds(70, 6, 110, 22)
        Me.cbMonat.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cbMonat.Items.AddRange(System.Globalization.CultureInfo.GetCultureInfo("de-DE").DateTimeFormat.MonthNames.Take(12).ToArray())
        Me.cbMonat.SelectedIndex = Date.Now.Month - 1
        Me.cbJahr.SetBounds(186, 6, 70, 22)
        Me.cbJahr.DropDownStyle = ComboBoxStyle.DropDownList
        For jahr = 1900 To 2100
            Me.cbJahr.Items.Add(jahr)
        Next
        Me.cbJahr.SelectedItem = Date.Now.Year
        Me.RadioButton1.SetBounds(266, 6, 70, 22)
        Me.RadioButton1.Text = "Monat"
        Me.RadioButton1.Checked = True
        Me.RadioButton2.SetBounds(336, 6, 60, 22)
        Me.RadioButton2.Text = "Jahr"
        Me.ProgressBar1.SetBounds(400, 8, 150, 18)
        Me.Zeitzone.SetBounds(560, 6, 60, 22)
        Me.DeltaGMT.SetBounds(624, 6, 40, 22)
        Me.Zone_OW.SetBounds(668, 6, 30, 22)
        Me.Panel1.SetBounds(0, 34, 900, 526)
        Me.Panel1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Bottom Or AnchorStyles.Right
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Controls.AddRange(New Control() {Me.Label1, Me.cbMonat, Me.cbJahr, Me.RadioButton1, Me.RadioButton2, Me.ProgressBar1, Me.Zeitzone, Me.DeltaGMT, Me.Zone_OW, Me.Panel1})
        Me.ClientSize = New System.Drawing.Size(900, 560)
        Me.Name = "frmTransit"
        Me.Text = "Transit"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmTransit_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim geburtsort = vbsweph.Ortskatalog.NachID(fHoroskop.OrtID(1))
        Zeitzone.Text = geburtsort.Zeitzone
        DeltaGMT.Text = geburtsort.DeltaGMT.ToString()
        Zone_OW.Text = geburtsort.Zone_OW
        ' Setting SelectedIndex and SelectedItem in InitializeComponent already raises
        ' Zeitraum_Changed. This flag, False until here, keeps those early events from drawing
        ' before the birthplace data are in place.
        blnLoaded = True
        Zeichnung()
    End Sub

    ''' <summary>
    ''' Redraws the chart whenever the month, the year or the period mode changes.
    ''' </summary>
    Private Sub Zeitraum_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles cbJahr.SelectedIndexChanged, cbMonat.SelectedIndexChanged, RadioButton1.CheckedChanged
        If blnLoaded Then Zeichnung()
    End Sub

    ''' <summary>
    ''' For each day of the month or year, at noon at the birthplace, the aspects within 1° that Sun
    ''' to Pluto make to person 1's natal planets; one row per transit with a bar over its days.
    ''' </summary>
    Public Sub Zeichnung()
        Dim radix = fHoroskop.Horoskop(1), geburtsort = vbsweph.Ortskatalog.NachID(fHoroskop.OrtID(1))
        ' In month mode, March 2024 gives SelectedIndex 2, so the start is 1 March 2024. In year
        ' mode the start is always 1 January.
        _beginn = New Date(CInt(cbJahr.SelectedItem), If(RadioButton1.Checked, cbMonat.SelectedIndex + 1, 1), 1)
        ' Takes the span to the next month or year, so leap years come out right. February 2024
        ' gives 29 days, and the year 2024 gives 366.
        _tage = (If(RadioButton1.Checked, _beginn.AddMonths(1), _beginn.AddYears(1)) - _beginn).Days
        ' A new dictionary on each run drops the transits of the previous period.
        Transite = New Dictionary(Of String, List(Of Date))
        ProgressBar1.Maximum = _tage
        For tagNr = 0 To _tage - 1
            ' Noon local time on each day is converted to universal time through the birthplace,
            ' then to a Julian day.
            Dim jd = Astrology.Chart.ChartData.JulTag(geburtsort.Weltzeit(_beginn.AddDays(tagNr).AddHours(12)))
            For planet = 0 To 9
                Dim laenge = Astrology.Chart.ChartData.Position(jd, planet)
                For Each n In Astrology.Chart.ChartData.Nummern
                    ' The third argument is the orb of 1. Only a result of 0 or more is taken as
                    ' an aspect and recorded.
                    Dim aspekt = Astrology.Chart.ChartData.Aspekt(laenge, radix.Planet(n), 1)
                    If aspekt >= 0 Then
                        Dim name = Astrology.Chart.Horoskopzeichnung.Aspektzeile(planet, aspekt, n)
                        ' The key is created on the first day the aspect appears. Because the day
                        ' loop runs forward, each list of days is in ascending order.
                        If Not Transite.ContainsKey(name) Then Transite(name) = New List(Of Date)
                        Transite(name).Add(_beginn.AddDays(tagNr))
                    End If
                Next
            Next
            ' After the last day, Value equals Maximum, which was set to _tage.
            ProgressBar1.Value = tagNr + 1
            ' The loop runs on the UI thread without pumping messages, so Refresh forces the bar
            ' to repaint on each day.
            ProgressBar1.Refresh()
        Next
        Balken()
    End Sub

    Private Sub Balken()
        ' The first 190 pixels hold the transit names, and each row, header included, is 16 pixels
        ' high.
        Const links As Integer = 190, zeile As Integer = 16
        ' Gives at least 2 pixels per day; otherwise the chart fills the panel. A 366-day year
        ' needs 190 + 732 = 922 pixels, while a 30-day month in an 880-pixel panel uses 880.
        Dim breite = Math.Max(Panel1.ClientSize.Width - 20, links + _tage * 2)
        ' Division with / yields a Double. For example, (880 − 190) / 30 = 23 pixels per day.
        Dim tagBreite = (breite - links) / _tage
        ' One header row plus one row per transit, plus 4 pixels of margin. Ten transits give 16 ×
        ' 11 + 4 = 180 pixels.
        Dim bmp As New Bitmap(breite, zeile * (Transite.Count + 1) + 4)
        Using g = Graphics.FromImage(bmp), schrift As New Font("Sans Serif", 8)
            g.Clear(Color.White)
            For tagNr = 0 To _tage - 1
                Dim datum = _beginn.AddDays(tagNr)
                ' Month mode labels every day with its day number. Year mode labels only the first
                ' of each month, with the month number, and draws a grid line there.
                If RadioButton1.Checked OrElse datum.Day = 1 Then
                    g.DrawString(If(RadioButton1.Checked, datum.Day, datum.Month).ToString(), schrift, Brushes.Black, CSng(links + tagNr * tagBreite), 0)
                    g.DrawLine(Pens.LightGray, CSng(links + tagNr * tagBreite), zeile, CSng(links + tagNr * tagBreite), bmp.Height)
                End If
            Next
            ' Row 0 is the date header, so the transit rows start at 1.
            Dim reihe = 1
            For Each transit In Transite
                g.DrawString(transit.Key, schrift, Brushes.Black, 2, reihe * zeile + 1)
                For Each datum In transit.Value
                    ' Each day in orb fills one day-wide cell, never narrower than 1 pixel. The
                    ' height of zeile − 6 leaves 3 pixels above and below the bar.
                    g.FillRectangle(Brushes.SteelBlue, CSng(links + (datum - _beginn).Days * tagBreite), reihe * zeile + 3, CSng(Math.Max(tagBreite, 1)), zeile - 6)
                Next
                reihe += 1
            Next
        End Using
        ' Frees the previous chart's bitmap before it is replaced. The new bitmap is not disposed
        ' here, because the picture box still displays it.
        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
        ' Matching the bitmap's size lets Panel1 show scroll bars when the chart is larger than
        ' the panel.
        PictureBox1.Size = bmp.Size
        PictureBox1.Image = bmp
    End Sub

End Class
