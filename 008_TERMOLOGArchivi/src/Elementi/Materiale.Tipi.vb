Namespace Elementi

    Partial Public Class Materiale

        ' Names the callers give to codes of Materiale.Tipo (see isAdduttanza, isIntonaco,
        ' isIntercapedine, isVetro). The layers a caller skips at the faces of a structure are the
        ' surface films (Tipo 0), as where the files test Materiali(0).Tipo = 0.
        Public Enum E_TIPO_MATERIALE
            E_ADDUTTANZA = 0
            RESISTENZA = 0
            ARIA_ADIACENTE = 0
            NON_OMOGENEO = 0
            AriaLibera = 0
            Vuoto_qualsiasi = 0
            Generico = 0
            CAMERA_VENTILATA = 0
            Sottostruttura = 0
            Intonaco = 1
            INTERCAPEDINE = 27
            intonacoNONPresente = 204
            ' named by the gbXML importer (016)
            STANDARD = 205
            ' used by 021 EstesoV5.vb: the fictitious layer its "valid layering" check skips; the same check
            ' with the same message in ctrApeHtml.Valida skips INTERCAPEDINE
            Materasso_Assorbente_R = 27
        End Enum

        ''' <summary>Layers of a glazing: films, panes (drawn with their coating) and gas gaps.</summary>
        Public Enum E_TIPO_P
            E_ADDUTTANZA = 0
            E_INTERVENTO_INTERNO = 101
            E_INTERVENTO_ARIA = 102
            E_INTERVENTO_STRUTTURALE = 201
            E_INTERVENTO_ESTERNO = 202
            E_INTERVENTO_RIVESTIMENTO = 203
        End Enum

        Public Enum E_TIPO
            camera_daria = 0
            ' named by the OCR structure wizard (021): a layer read from a table, category "Varie", as the PDF table wizard stores it
            [DEFAULT] = 99
            ' named by the structure window (021): surface films (Tipo 0, see isAdduttanza), the gas
            ' gaps of a glazing (102, as E_TIPO_P.E_INTERVENTO_ARIA) and the air layers (103)
            Nothing_ = 0
            Adduttanza = 0
            Gas = 102
            Aria = 103
        End Enum

        ''' <summary>Which property a layer is entered by: films (Tipo 0) by their conductance.</summary>
        Public Enum Proprieta
            Lambda = 0
        End Enum

        Public Enum TipoMateriale
            IntoncoFresco = 0
            ' the surface films (Tipo 0, see Proprieta)
            Indefinito = 0
        End Enum

        Public Enum EnumMaterialeTipo
            Distanziatore = 101
            aria_intercapedine = 102
        End Enum

    End Class

    ''' <summary>Layers that the bridge drawings leave out: surface films (Tipo 0).</summary>
    Public Enum E_TIPO_ISOLANTE
        NONDEFINITO = 0
    End Enum

End Namespace
