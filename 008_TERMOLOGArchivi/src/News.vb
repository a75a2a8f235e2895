''' <summary>
''' Holds the notifications built from an incoming array, keeping only those whose SonoTarget is
''' true, and exposes counts over their flags plus a lookup by Key. Ordina sorts the list in place
''' with NotificaCompare, which orders by DataInizio within a kind and otherwise by descending Cosa
''' value.
''' </summary>
Public Class Notifiche
    Inherits List(Of Notifica)
    Public Sub New()
    End Sub
    Public Sub New(news() As Strumenti.it.logical.www4.Notifica)
        For Each fo In news
            ' Each source item is wrapped in a new Archivi.Notifica, and items failing SonoTarget
            ' are dropped, so the list can end up empty.
            Dim n As New Archivi.Notifica(fo)
            If n.SonoTarget Then
                Me.Add(n)
            End If

        Next
    End Sub
    Public Function Find(Key As String) As Notifica
        ' When keys repeat the first match wins, and Nothing comes back both for an empty list and
        ' for no match.
        If Me.Count > 0 Then Return Me.Where(Function(n) n.Key = Key).FirstOrDefault
        Return Nothing
    End Function
    Public ReadOnly Property NonLette As Integer
        Get
            Return Me.Where(Function(n) Not n.Letta).Count
        End Get
    End Property
    Public ReadOnly Property Visibili As Integer
        Get
            Return Me.Where(Function(n) Not n.Eliminata).Count
        End Get
    End Property
    Public ReadOnly Property EventiVisibili As Integer
        Get
            Return Me.Where(Function(n) Not n.Eliminata AndAlso n.IsEvento).Count
        End Get
    End Property
    Public ReadOnly Property NonEventiVisibili As Integer
        Get
            Return Me.Where(Function(n) Not n.Eliminata AndAlso Not n.IsEvento).Count
        End Get
    End Property
    Public ReadOnly Property Nuove As Integer
        Get
            Return Me.Where(Function(n) n.Nuova).Count
        End Get
    End Property
    Public ReadOnly Property DaNotificare As Integer
        Get
            Return Me.Where(Function(n) n.DaNotificare).Count
        End Get
    End Property
    Public Sub Ordina()
        Sort(New NotificaCompare)
    End Sub
End Class
Public Class NotificaCompare
    Implements IComparer(Of Notifica)
    Public Function Compare(x As Notifica, y As Notifica) As Integer Implements IComparer(Of Notifica).Compare
        ' Two events compare only by start date, ascending, before any Cosa check, so events of
        ' different kinds still interleave by date.
        If x.IsEvento AndAlso y.IsEvento Then
            Return x.DataInizio.CompareTo(y.DataInizio)
        End If
        If x.Cosa = y.Cosa Then
            Select Case x.Cosa
                Case Notifica.E_COSA.Webinar, Notifica.E_COSA.Seminario
                    Return x.DataInizio.CompareTo(y.DataInizio)
                Case Notifica.E_COSA.News, Notifica.E_COSA.Focus, Notifica.E_COSA.Update, Notifica.E_COSA.Pubblicità
                    Return y.DataInizio.CompareTo(x.DataInizio)
                Case Else
                    Return 0
            End Select
        End If
        ' Different kinds sort by descending Cosa value, e.g. a Cosa of 3 comes before a Cosa of
        ' 1.
        Return y.Cosa.CompareTo(x.Cosa)
    End Function
End Class
