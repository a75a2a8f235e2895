Imports TERMOLOG.Componenti
Imports TERMOLOG
Imports TERMOLOG.Archivi.IG
Imports Newtonsoft.Json

Namespace TERMOLOG.IG

    Partial Public Class IG
        Inherits UserControl


#Region "Eventi"
        'eventi su cui si deve piazzare il drop
        'Clic su compponenti dell'interfaccia Murali 
        'Clic su compponenti dell'interfaccia Non Murali 
#End Region

    End Class

End Namespace
