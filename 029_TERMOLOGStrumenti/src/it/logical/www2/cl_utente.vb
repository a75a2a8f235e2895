Namespace it.logical.www2

''' <summary>Profilo di un utente registrato, come lo restituisce ServiceLogical.</summary>
<System.Xml.Serialization.XmlType([Namespace]:=ServiceLogical.NS)>
Public Class cl_utente
    Public Property idUtente As Integer
    Public Property email As String
    Public Property passWord As String
    Public Property Nome As String
    Public Property Cognome As String
    Public Property Indirizzo As String
    Public Property Citta As String
    Public Property CAP As String
    Public Property Provincia As String
    Public Property Telefono As String
    Public Property Fax As String
    Public Property professione As String
    Public Property proviene As String
End Class

End Namespace
