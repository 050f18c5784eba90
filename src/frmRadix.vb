' Shows one chart in a window: the chart picture fills the left side, and the place labels, the
' positions list and the aspects tree sit in a column on the right. InitializeComponent places the
' chart box at 560 by 560, anchored on all four sides, in a client area 870 wide. The chart
' therefore stretches with the window, the right column stays pinned to the right edge, and the
' aspects tree also grows downward. Ort looks up a place by ID, keeps it in _ort and shows its
' fields. Zeichnung then uses that stored place and fHoroskop to compute the chart and hands it,
' with the aspect table and three controls, to Horoskopfenster.Zeigen. Ort has to run before
' Zeichnung, because _ort is assigned nowhere else in this class.
Imports dbAutoTrack.PDFWriter

Partial Public Class frmRadix
    Inherits System.Windows.Forms.Form

#Region " Vom Windows Form Designer generierter Code "

    Private _components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets handler methods bind to these controls with Handles clauses.
    ''' InitializeComponent creates only chartPictureBox, positionsListView, aspectsTreeView and the
    ''' six place labels. Every other control field here holds Nothing until something assigns it,
    ''' so code that reaches one of them first must allow for that.
    ''' </summary>
    Friend WithEvents mainToolBar As System.Windows.Forms.ToolBar
    Friend WithEvents angle0Button As System.Windows.Forms.ToolBarButton
    Friend WithEvents angle45Button As System.Windows.Forms.ToolBarButton
    Friend WithEvents angle30Button As System.Windows.Forms.ToolBarButton
    Friend WithEvents angle60Button As System.Windows.Forms.ToolBarButton
    Friend WithEvents angle90Button As System.Windows.Forms.ToolBarButton
    Friend WithEvents angle120Button As System.Windows.Forms.ToolBarButton
    Friend WithEvents angle150Button As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolBarImages As System.Windows.Forms.ImageList
    Friend WithEvents angle180Button As System.Windows.Forms.ToolBarButton
    Friend WithEvents firstToolBarButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents planet0Button As System.Windows.Forms.ToolBarButton
    Friend WithEvents planet20Button As System.Windows.Forms.ToolBarButton
    Friend WithEvents planet1Button As System.Windows.Forms.ToolBarButton
    Friend WithEvents planet2Button As System.Windows.Forms.ToolBarButton
    Friend WithEvents planet3Button As System.Windows.Forms.ToolBarButton
    Friend WithEvents planet4Button As System.Windows.Forms.ToolBarButton
    Friend WithEvents planet5Button As System.Windows.Forms.ToolBarButton
    Friend WithEvents planet6Button As System.Windows.Forms.ToolBarButton
    Friend WithEvents planet7Button As System.Windows.Forms.ToolBarButton
    Friend WithEvents planet8Button As System.Windows.Forms.ToolBarButton
    Friend WithEvents planet9Button As System.Windows.Forms.ToolBarButton
    Friend WithEvents planet10Button As System.Windows.Forms.ToolBarButton
    Friend WithEvents planet15Button As System.Windows.Forms.ToolBarButton
    Friend WithEvents secondToolBarButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents allPlanetsButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents allAnglesButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents fourthToolBarButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents chartPrintDocument As System.Drawing.Printing.PrintDocument
    Friend WithEvents refreshTimer As System.Windows.Forms.Timer
    Friend WithEvents printDialog As System.Windows.Forms.PrintDialog
    Friend WithEvents printButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents printPreviewButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents dataSheetButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents tablePrintDocument As System.Drawing.Printing.PrintDocument
    Friend WithEvents planet12Button As System.Windows.Forms.ToolBarButton
    Friend WithEvents fileButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents saveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents pdfButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolTip As System.Windows.Forms.ToolTip
    Friend WithEvents planet11Button As System.Windows.Forms.ToolBarButton
    Friend WithEvents angle135Button As System.Windows.Forms.ToolBarButton
    Friend WithEvents sectionGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents mainTreeView As System.Windows.Forms.TreeView
    Friend WithEvents listGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents thirdListView As System.Windows.Forms.ListView
    Friend WithEvents thirdListFirstColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents thirdListSecondColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents optionsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents mainCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents orbisLabel As System.Windows.Forms.Label
    Friend WithEvents mainComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents mainSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents dataGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents dataTabControl As System.Windows.Forms.TabControl
    Friend WithEvents positionsTabPage As System.Windows.Forms.TabPage
    Friend WithEvents positionsFirstColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents positionsSecondColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents positionsThirdColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents aspectsTabPage As System.Windows.Forms.TabPage
    Friend WithEvents weightingsTabPage As System.Windows.Forms.TabPage
    Friend WithEvents weightGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents weightOptionsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents weightPanel As System.Windows.Forms.Panel
    Friend WithEvents weightRadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents weightRadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents weightRadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents rhythmsTabPage As System.Windows.Forms.TabPage
    Friend WithEvents rhythmGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents rhythmAgeLabel As System.Windows.Forms.Label
    Friend WithEvents rhythmCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents rhythmPanel As System.Windows.Forms.Panel
    Friend WithEvents backRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents forwardRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents rhythmComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents rhythmLabel As System.Windows.Forms.Label
    Friend WithEvents mirrorPointTabPage As System.Windows.Forms.TabPage
    Friend WithEvents mirrorPointGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents mirrorPointCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents mirrorPointLabel As System.Windows.Forms.Label
    Friend WithEvents mirrorPointComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents halfSumsTabPage As System.Windows.Forms.TabPage
    Friend WithEvents halfSumsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents halfSumsFirstLabel As System.Windows.Forms.Label
    Friend WithEvents halfSumsSecondLabel As System.Windows.Forms.Label
    Friend WithEvents halfSumsOrbisComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents directionsTabPage As System.Windows.Forms.TabPage
    Friend WithEvents directionsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents directionsLabel As System.Windows.Forms.Label
    Friend WithEvents directionsComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents progressionDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents ageLabel As System.Windows.Forms.Label
    Friend WithEvents directionsDateLabel As System.Windows.Forms.Label
    Friend WithEvents directionsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents chainTabPage As System.Windows.Forms.TabPage
    Friend WithEvents chainGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents modeLabel As System.Windows.Forms.Label
    Friend WithEvents modeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents pointsTabPage As System.Windows.Forms.TabPage
    Friend WithEvents pointsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents pointsTextCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents pointsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents harmonicsTabPage As System.Windows.Forms.TabPage
    Friend WithEvents harmonicsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents harmonicsLabel As System.Windows.Forms.Label
    Friend WithEvents harmonicsComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents astroClockTabPage As System.Windows.Forms.TabPage
    Friend WithEvents astroClockGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents zodiacLabel As System.Windows.Forms.Label
    Friend WithEvents zodiacComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents placeLabel As System.Windows.Forms.Label
    Friend WithEvents placeNameLabel As System.Windows.Forms.Label
    Friend WithEvents countryLabel As System.Windows.Forms.Label
    Friend WithEvents placeSearchButton As System.Windows.Forms.Button
    Friend WithEvents timeZoneLabel As System.Windows.Forms.Label
    Friend WithEvents deltaGmtLabel As System.Windows.Forms.Label
    Friend WithEvents zoneOwLabel As System.Windows.Forms.Label
    Friend WithEvents timePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents datePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents firstLabel As System.Windows.Forms.Label
    Friend WithEvents secondLabel As System.Windows.Forms.Label
    Friend WithEvents thirdLabel As System.Windows.Forms.Label
    Friend WithEvents beatComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents fourthLabel As System.Windows.Forms.Label
    Friend WithEvents eleventhLabel As System.Windows.Forms.Label
    Friend WithEvents astroClockCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents intervalComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents thirdButton As System.Windows.Forms.Button
    Friend WithEvents firstButton As System.Windows.Forms.Button
    Friend WithEvents fourthButton As System.Windows.Forms.Button
    Friend WithEvents secondButton As System.Windows.Forms.Button
    Friend WithEvents placeIdLabel As System.Windows.Forms.Label
    Friend WithEvents secondPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents showHideDataButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents aspectsCurrentCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents aspectsSeparator As System.Windows.Forms.ToolBarButton
    Friend WithEvents aspectsRadioCurrentCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents currentPositionCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents asteroidButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents mundaneButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents aspectsTreeView As System.Windows.Forms.TreeView
    ''' <summary>
    ''' The one control anchored to all four window edges, so it is the part that grows when the
    ''' form is resized. It is the drawing target passed to Horoskopfenster.Zeigen.
    ''' </summary>
    Friend WithEvents chartPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents pointsListView As System.Windows.Forms.ListView
    Friend WithEvents pointsColumn60 As System.Windows.Forms.ColumnHeader
    Friend WithEvents pointsColumn57 As System.Windows.Forms.ColumnHeader
    Friend WithEvents pointsColumn58 As System.Windows.Forms.ColumnHeader
    Friend WithEvents pointsColumn59 As System.Windows.Forms.ColumnHeader
    Friend WithEvents listRefreshView As System.Windows.Forms.ListView
    Friend WithEvents listColumn9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents listColumn10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents listColumn11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents firstListView As System.Windows.Forms.ListView
    Friend WithEvents firstListColumn1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents firstListColumn2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents firstListColumn3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents listColumn12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents listColumn13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents listColumn14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents listColumn15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents listColumn16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents listColumn17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents listColumn18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents listColumn19 As System.Windows.Forms.ColumnHeader
    Friend WithEvents listColumn20 As System.Windows.Forms.ColumnHeader
    Friend WithEvents listColumn21 As System.Windows.Forms.ColumnHeader
    Friend WithEvents listColumn22 As System.Windows.Forms.ColumnHeader
    Friend WithEvents listColumn23 As System.Windows.Forms.ColumnHeader
    Friend WithEvents listColumn24 As System.Windows.Forms.ColumnHeader
    Friend WithEvents listColumn25 As System.Windows.Forms.ColumnHeader
    Friend WithEvents listColumn26 As System.Windows.Forms.ColumnHeader
    Friend WithEvents listColumn27 As System.Windows.Forms.ColumnHeader
    Friend WithEvents listColumn28 As System.Windows.Forms.ColumnHeader
    Friend WithEvents listColumn29 As System.Windows.Forms.ColumnHeader
    Friend WithEvents listColumn30 As System.Windows.Forms.ColumnHeader
    Friend WithEvents listColumn31 As System.Windows.Forms.ColumnHeader
    Friend WithEvents rhythmsTreeView As System.Windows.Forms.TreeView
    Friend WithEvents chainTreeView As System.Windows.Forms.TreeView
    Friend WithEvents chainTitleLabel As System.Windows.Forms.Label
    Friend WithEvents secondSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents dataListView As System.Windows.Forms.ListView
    Friend WithEvents dataColumn6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents dataColumn7 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' Passed to Horoskopfenster.Zeigen together with aspectsTreeView. Both are fixed at width 290
    ''' in the right-hand column and keep their distance from the right edge on resize.
    ''' </summary>
    Friend WithEvents positionsListView As System.Windows.Forms.ListView
    Friend WithEvents secondDataColumn65 As System.Windows.Forms.ColumnHeader
    Friend WithEvents secondDataColumn66 As System.Windows.Forms.ColumnHeader
    Friend WithEvents secondDataColumn67 As System.Windows.Forms.ColumnHeader
    Friend WithEvents thirdSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents specialPointsListView As System.Windows.Forms.ListView
    Friend WithEvents specialPointsColumn55 As System.Windows.Forms.ColumnHeader
    Friend WithEvents specialPointsColumn56 As System.Windows.Forms.ColumnHeader
    Friend WithEvents specialPointsTreeView As System.Windows.Forms.TreeView
    Friend WithEvents fourthSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents progressionListView As System.Windows.Forms.ListView
    Friend WithEvents progressionColumn32 As System.Windows.Forms.ColumnHeader
    Friend WithEvents progressionColumn33 As System.Windows.Forms.ColumnHeader
    Friend WithEvents progressionTreeView As System.Windows.Forms.TreeView
    Friend WithEvents chartPanel As System.Windows.Forms.Panel
    Friend WithEvents fifthSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents harmonicsListView As System.Windows.Forms.ListView
    Friend WithEvents harmonicsColumn63 As System.Windows.Forms.ColumnHeader
    Friend WithEvents harmonicsColumn64 As System.Windows.Forms.ColumnHeader
    Friend WithEvents harmonicsTreeView As System.Windows.Forms.TreeView
    Friend WithEvents thirdPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents gradLabel As System.Windows.Forms.Label
    Friend WithEvents mirrorPointDegreeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents classicCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents harmonicIntersectionsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents wordButton As System.Windows.Forms.ToolBarButton

#End Region

#Region "Programm Variablen"
    Private _stateFlag14 As Boolean
    Private _stateFlag1 As Boolean
    Private _stateFlag2 As Boolean
    Private _stateFlag3 As Boolean
    Private _stateFlag4 As Boolean
    Private _stateFlag5 As Boolean
    Private _stateFlag6 As Boolean
    Private _stateFlag7 As Boolean
    Private _stateFlag8 As Boolean
    Private _stateFlag9 As Boolean
    Private _stateFlag10 As Boolean
    Private _stateFlag11 As Boolean
    Private _stateCounter As Integer
    Private _stateFlag12 As Boolean
    Private _stateIndex As Integer
    Private _stateFlag13 As Boolean
    ''' <summary>
    ''' Set to True in InitializeComponent after the Resize and Closing handlers are attached and
    ''' just before the first RefreshRadix call. That order means the flag already reads True during
    ''' that initial refresh.
    ''' </summary>
    Private _radixActive As Boolean
    ''' <summary>
    ''' Public, so the form's owner supplies it. InitializeComponent reads OrtID(1) from it for the
    ''' initial place ID label, and Zeichnung calls its Horoskop method. It must therefore be set
    ''' before either of those runs.
    ''' </summary>
    Public fHoroskop As frmHoroskopdaten
    Private _pageCounter As Integer
    Private _printPageNumber As Integer
    Private _stateFlag15 As Boolean
#End Region

    ''' <summary>The chart cast in the window, and its aspects.</summary>
    Public Horoskop As Astrology.Chart.ChartData
    ''' <summary>
    ''' In Visual Basic the bounds given are upper bounds, so this is 23 by 23 = 529 Single cells,
    ''' indexed 0 through 22 in each dimension. Arrays are reference types, so
    ''' Horoskopfenster.Zeigen receives this same instance on each draw, not a copy. Anything it
    ''' writes into the table is visible here afterward.
    ''' </summary>
    Public Radixaspekttabelle(22, 22) As Single
    ''' <summary>
    ''' Written only by Ort and read by Zeichnung. If Zeichnung runs before any Ort call, it passes
    ''' this field's default value to fHoroskop.Horoskop.
    ''' </summary>
    Private _ort As Ortsdaten

    Private Sub InitializeComponent()
        Me.chartPictureBox = New System.Windows.Forms.PictureBox()
        Me.positionsListView = New System.Windows.Forms.ListView()
        Me.aspectsTreeView = New System.Windows.Forms.TreeView()
        Me.placeIdLabel = New System.Windows.Forms.Label()
        Me.placeNameLabel = New System.Windows.Forms.Label()
        Me.countryLabel = New System.Windows.Forms.Label()
        Me.timeZoneLabel = New System.Windows.Forms.Label()
        Me.deltaGmtLabel = New System.Windows.Forms.Label()
        Me.zoneOwLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        Me.chartPictureBox.SetBounds(0, 0, 560, 560)
        Me.chartPictureBox.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Bottom Or AnchorStyles.Right
        Me.placeNameLabel.SetBounds(570, 8, 180, 18)
        Me.countryLabel.SetBounds(570, 28, 180, 18)
        Me.placeIdLabel.SetBounds(760, 8, 80, 18)
        Me.timeZoneLabel.SetBounds(570, 48, 70, 18)
        Me.deltaGmtLabel.SetBounds(650, 48, 50, 18)
        Me.zoneOwLabel.SetBounds(710, 48, 40, 18)
        Me.positionsListView.SetBounds(570, 72, 290, 300)
        Me.aspectsTreeView.SetBounds(570, 380, 290, 180)
        For Each c As Control In New Control() {Me.placeNameLabel, Me.countryLabel, Me.placeIdLabel, Me.timeZoneLabel, Me.deltaGmtLabel, Me.zoneOwLabel, Me.positionsListView, Me.aspectsTreeView}
            c.Anchor = AnchorStyles.Top Or AnchorStyles.Right
            Me.Controls.Add(c)
        Next
        Me.aspectsTreeView.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Right
        Me.Controls.Add(Me.chartPictureBox)
        Me.ClientSize = New System.Drawing.Size(870, 560)
        Me.Name = "frmRadix"
        Me.Text = "Radix"
        Me.ResumeLayout(False)
        Me.placeIdLabel.Text = fHoroskop.OrtID(1)
        ' Resize lädt den Ort neu und zeichnet neu; Closing setzt Menü und Knopf zurück.
        AddHandler Me.Resize, AddressOf RefreshRadix
        AddHandler Me.Closing, AddressOf OnRadixClosing
        _radixActive = True
        RefreshRadix(Me, EventArgs.Empty)
    End Sub

    ''' <summary>Fills the place labels from the catalog and sets the place the chart is cast for.</summary>
    Public Sub Ort(ByVal id As String)
        ' The catalog record is stored first, so the six labels below and any later Zeichnung call
        ' all use the same place. What NachID returns for an unknown ID decides whether the
        ' property reads that follow can succeed.
        _ort = Ortskatalog.NachID(id)
        ' Shows the ID held on the catalog record, not the string passed in. This replaces the
        ' value InitializeComponent copied from fHoroskop.OrtID(1).
        placeIdLabel.Text = _ort.ID
        placeNameLabel.Text = _ort.Name
        countryLabel.Text = _ort.Land
        timeZoneLabel.Text = _ort.Zeitzone
        ' Label.Text takes a String, so the offset is converted here with ToString. The other
        ' fields are assigned to their labels as they come from the record.
        deltaGmtLabel.Text = _ort.DeltaGMT.ToString()
        zoneOwLabel.Text = _ort.Zone_OW
    End Sub

    ''' <summary>Computes person 1's chart at the place and draws it with its positions and aspects.</summary>
    Public Sub Zeichnung()
        ' Person index 1 matches the OrtID(1) used for the initial label, so the chart and the
        ' first place shown come from the same entry. The place argument is whatever Ort stored
        ' last, so calling Ort with a new ID and then Zeichnung recasts the chart for the new
        ' place.
        Horoskop = fHoroskop.Horoskop(1, _ort)
        ' Gets the new chart, the shared aspect table and the three display controls in one call.
        ' Drawing the picture and filling the positions list and aspects tree all happen inside
        ' Zeigen, not in this form.
        Horoskopfenster.Zeigen(Horoskop, Radixaspekttabelle, chartPictureBox, positionsListView, aspectsTreeView)
    End Sub

End Class
