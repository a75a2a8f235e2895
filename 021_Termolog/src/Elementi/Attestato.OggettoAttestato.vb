' Translates the project's global APE2015 certificate-subject setting into the matching
' E_OGGETTO_ATTESTATO_LEGGE90 value, one case per subject kind.
Imports TERMOLOG.Archivi

Namespace Elementi
Partial Public Class Attestato

    Private Function OggettoAttestato() As Attestato.E_OGGETTO_ATTESTATO_LEGGE90

        ' Reads shared global project state on every call, so the result follows the current
        ' project.
        Select Case ClGlobal.prog.APE2015_OggettoAttestato
            Case clProgetto.E_OGGETTO_ATTESTATO_APE2015.EDIFICIO_INTERO
                Return Attestato.E_OGGETTO_ATTESTATO_LEGGE90.INTERO_EDIFICIO

            Case clProgetto.E_OGGETTO_ATTESTATO_APE2015.UNITA_IMMOBILIARE
                Return Attestato.E_OGGETTO_ATTESTATO_LEGGE90.UNITA_IMMOBILIARE

            Case clProgetto.E_OGGETTO_ATTESTATO_APE2015.GRUPPO_UNITA
                Return Attestato.E_OGGETTO_ATTESTATO_LEGGE90.GRUPPO_UI

            ' Any unmatched value falls back to INTERO_EDIFICIO, the same result as
            ' EDIFICIO_INTERO.
            Case Else
                Return Attestato.E_OGGETTO_ATTESTATO_LEGGE90.INTERO_EDIFICIO

        End Select

    End Function

End Class
End Namespace
