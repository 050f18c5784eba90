''' <summary>The pieces that the connection string of the statement texts is built from.</summary>
Public Module Konstanten
    Public Const JET_VERBINDUNG As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source = "
    Public Const ORDNER_TEXTE As String = "\Texte\"
End Module
