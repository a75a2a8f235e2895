Namespace Edificio

Partial Public Class clZonaRiscaldata_11300

    ''' <summary>
    ''' The zone's subclassification as the index of the subclassification combo (named by 021's zone panel; written
    ''' on SubClassificazione_DaEnum_aIndex).
    ''' </summary>
    Public ReadOnly Property SubClassificazioneIndex As Integer
        Get
            Return SubClassificazione_DaEnum_aIndex(SubClassificazione)
        End Get
    End Property

End Class

End Namespace
