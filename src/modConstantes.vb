''' <summary>
''' Single definition of the separator label text used when splitting.
''' </summary>
Module modConstantes

    ' --- Separateurs pour la decoupe ---
    Public Const SEPARATEUR As String = "--- Séparateur ---"

End Module
