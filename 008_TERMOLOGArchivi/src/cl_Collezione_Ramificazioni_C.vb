' A generic list of cl_Ramificazione_C items that serializes to XML under the root element RamCs,
' with linear lookups by GUID or by either of two priority numbers.
Imports TERMOLOG.Archivi
Imports C = BRALEREX.Computi
Imports System.Xml.Serialization.XmlAttributeAttribute
Imports System.Xml.Serialization
Imports TERMOLOG.Strumenti

Namespace Global.TERMOLOG.Archivi

    <Serializable(), System.Xml.Serialization.XmlRoot("RamCs")> Public Class cl_Collezione_Ramificazioni_C
        Inherits System.Collections.Generic.List(Of cl_Ramificazione_C)

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Scans from index 0 and returns the first item whose GUID equals the argument, or Nothing
        ''' when the list is empty or nothing matches.
        ''' </summary>
        Public Function Find_ByGUID(ByVal GUID As String) As cl_Ramificazione_C
            For N As Integer = 0 To Me.Count - 1
                If Me(N).GUID = GUID Then Return Me(N)
            Next
            Return Nothing
        End Function
        ''' <summary>
        ''' Same first-match scan on NPriorita_SI_utilizzato, so any later item with the same number
        ''' is never returned.
        ''' </summary>
        Public Function Find_ByNPriorita_SI_utilizzato(ByVal NPriorita_SI_utilizzato As Integer) As cl_Ramificazione_C
            For N As Integer = 0 To Me.Count - 1
                If Me(N).NPriorita_SI_utilizzato = NPriorita_SI_utilizzato Then Return Me(N)
            Next
            Return Nothing
        End Function
        ''' <summary>
        ''' First-match scan on NPriorita_Ramificazione_sul_SI, returning Nothing when no item
        ''' matches.
        ''' </summary>
        Public Function Find_ByNPriorita_Ramificazione_sul_SI(ByVal NPriorita_Ramificazione_sul_SI As Integer) As cl_Ramificazione_C
            For N As Integer = 0 To Me.Count - 1
                If Me(N).NPriorita_Ramificazione_sul_SI = NPriorita_Ramificazione_sul_SI Then Return Me(N)
            Next
            Return Nothing
        End Function

    End Class

End Namespace
