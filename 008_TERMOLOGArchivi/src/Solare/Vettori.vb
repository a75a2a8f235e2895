Namespace Solare.Vettori
    ' Photovoltaic panel ventilation grade: the index of the grade chosen in the form (clSolarePhv.cmbGradoVentilazione).
    Public Enum E_GRADO_VENTILAZIONE
        NON_VENTILATI = 0
        MODERATAMENTE_VENTILATI = 1
        MOLTO_VENTILATI = 2
    End Enum

    ' Standard photovoltaic panel types (clSolarePhv.getCollettoreStandard): positive ids, in list order.
    Public Enum E_TIPO_COLLETTORE_TERMICO
        Silicio_monocristallino = 1
        Silicio_policristallino = 2
        Film_sottile_di_silicio_amorfo = 3
        Altri_strati_di_film_sottile = 4
        Film_sottile_Copper_Indium_Gallium_Diselenide = 5
        Film_sottile_di_Telluro_di_Cadmio = 6
    End Enum
End Namespace
