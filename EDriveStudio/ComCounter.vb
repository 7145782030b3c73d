''' <summary>
''' Holds eight public numeric fields with no behavior of their own, all starting at zero.
''' </summary>
Public Class ComCounter
    Public gesendeteDatenanforderungen As UInt32
    Public empfangeneDatenpakete As UInt32
    Public fehlerhafteCRC8 As UInt32
    Public ohneAntwort As UInt32
    Public empfangenOK As UInt32
    Public FehlerAdresse As UInt32
    Public FehlerDatenlaenge As UInt32
    Public Fehlerzaehler As Integer
End Class
