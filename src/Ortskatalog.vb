Imports System.Globalization
Imports System.IO

''' <summary>
''' One place of the catalog Orte.csv: its id, name, country, latitude and longitude (east
''' positive), time zone name, hours from GMT and east (O) or west (W) of Greenwich.
''' </summary>
Public Class Ortsdaten
    Public ID As String
    Public Name As String
    Public Land As String
    Public Breite As Double
    Public Laenge As Double
    Public Zeitzone As String
    Public DeltaGMT As Double
    Public Zone_OW As String

    Public Overrides Function ToString() As String
        Return Name & ", " & Land
    End Function

    ''' <summary>Universal time of a local clock time at this place.</summary>
    Public Function Weltzeit(ByVal lokal As Date) As Date
        Return lokal.AddHours(If(Zone_OW = "O", -DeltaGMT, DeltaGMT))
    End Function
End Class

''' <summary>The shared lookup of the place catalog, by place and country and by id.</summary>
Public Module Ortskatalog
    Private _orte As List(Of Ortsdaten)

    ''' <summary>Shows a message to the user; the windows tell of an unknown place through it.</summary>
    Public Meldung As Action(Of String) = Sub(text) MessageBox.Show(text, "vbsweph")

    Public Function Alle() As List(Of Ortsdaten)
        If _orte Is Nothing Then
            Dim inv = CultureInfo.InvariantCulture
            _orte = New List(Of Ortsdaten)
            For Each zeile In File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Orte.csv")).Skip(1)
                Dim f = zeile.Split(";"c)
                _orte.Add(New Ortsdaten With {.ID = f(0), .Name = f(1), .Land = f(2),
                    .Breite = Double.Parse(f(3), inv), .Laenge = Double.Parse(f(4), inv),
                    .Zeitzone = f(5), .DeltaGMT = Double.Parse(f(6), inv), .Zone_OW = f(7)})
            Next
        End If
        Return _orte
    End Function

    ''' <summary>The place of that name in that country, or Nothing where the catalog lacks it.</summary>
    Public Function Suche(ByVal ort As String, ByVal land As String) As Ortsdaten
        Return Alle().FirstOrDefault(Function(o) String.Equals(o.Name, Trim(ort), StringComparison.OrdinalIgnoreCase) AndAlso
                                         String.Equals(o.Land, Trim(land), StringComparison.OrdinalIgnoreCase))
    End Function

    ''' <summary>
    ''' Looks up a typed place and country: writes the place's id into the id box, or, where the
    ''' catalog lacks it, gives a message and leaves the id as it was.
    ''' </summary>
    Public Function Suche(ByVal ort As String, ByVal land As String, ByVal id As Control) As Ortsdaten
        Dim gefunden = Suche(ort, land)
        If gefunden Is Nothing Then
            Meldung("Der Ort " & ort & " (" & land & ") fehlt im Ortskatalog.")
        Else
            id.Text = gefunden.ID
        End If
        Return gefunden
    End Function

    Public Function NachID(ByVal id As String) As Ortsdaten
        Return Alle().FirstOrDefault(Function(o) o.ID = Trim(id))
    End Function

    ''' <summary>The countries of the catalog, for the country boxes.</summary>
    Public Function Laender() As Object()
        Return Alle().Select(Function(o) o.Land).Distinct().OrderBy(Function(l) l).ToArray()
    End Function
End Module
