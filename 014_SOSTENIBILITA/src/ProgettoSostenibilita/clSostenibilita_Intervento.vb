Namespace ProgettoSostenibilita
    ' One renovation measure: 022 MotoreGreen's clSostenibilita_Intervento, under the name the program uses
    Public Class clSostenibilita_Intervento
        Inherits MotoreGreen.clSostenibilita_Intervento
    End Class
End Namespace
