''' <summary>
''' Shows a table of counters with one row for each of seven fixed counters and one column for each
''' address key. Every cell starts empty so that later code can write values by row and column
''' index, and pressing F7 raises CloseKeyDown.
''' </summary>
Public Class FrmViewComCounter


  Public Event CloseKeyDown(ByVal senden As Object)

  Public Sub New(ByVal AdrListe As SortedList(Of Byte, Integer))

    ' Dieser Aufruf ist erforderlich.
    InitializeComponent()

    ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
    ' Spalten hinzufügen
    lvZaehlwerte.Columns.Add("", 180)

    ' Weitere Spalten anhand der Adressliste hinzufügen
    For Each AdrZeile As Byte In AdrListe.Keys
      ' SortedList keys come in ascending order, so the address at key position k goes in column
      ' k+1.
      lvZaehlwerte.Columns.Add(AdrZeile.ToString, 35)
    Next

    ' Zeilen hinzufügen
    lvZaehlwerte.Items.Add("gesendete Datenanforderungen")
    lvZaehlwerte.Items.Add("empfangene Datenpakete")
    lvZaehlwerte.Items.Add("ohne Antwort")
    lvZaehlwerte.Items.Add("fehlerhafte CRC8")
    lvZaehlwerte.Items.Add("Daten ok")
    lvZaehlwerte.Items.Add("Adresse falsch")
    lvZaehlwerte.Items.Add("Datenlaenge falsch")

    ' Felder hinzufügen
    For I As Integer = 0 To 6
      For J As Integer = 0 To AdrListe.Count - 1
        ' With three addresses, each row ends up with four sub-items: the label plus three blanks.
        lvZaehlwerte.Items(I).SubItems.Add("")
      Next
    Next

  End Sub

  Private Sub FrmViewComCounter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown, lvZaehlwerte.KeyDown
    ' KeyData includes modifier keys, so Shift+F7 does not match.
    If e.KeyData = Keys.F7 Then
      RaiseEvent CloseKeyDown(Me)
    End If
  End Sub

End Class
