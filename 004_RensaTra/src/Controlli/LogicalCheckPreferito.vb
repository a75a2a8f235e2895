Namespace Controlli

    ''' <summary>
    ''' Casella del preferito di un elemento d'archivio: EditControlBase la riempie con il Preferito dell'elemento
    ''' e lo rilegge da essa quando registra.
    ''' </summary>
    Public Class LogicalCheckPreferito
        Inherits DevComponents.DotNetBar.Controls.CheckBoxX

    End Class

End Namespace
