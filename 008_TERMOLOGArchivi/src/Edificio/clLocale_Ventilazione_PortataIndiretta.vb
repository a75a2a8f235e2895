Imports System.Collections.Generic
Imports RensaTra

Namespace Edificio


    <Serializable()> _
     <Xml.Serialization.XmlRootAttribute("LVPIs")> _
    Public Class clLocale_Collezione_Ventilazione_PortataIndiretta
        Inherits List(Of clLocale_Ventilazione_PortataIndiretta)


        ''' <summary>
        ''' Effettua la rimozione della portata indiretta
        ''' Si utilizza il GUID perchè il Nome nel corso del tempo poträ cambiare
        ''' </summary>
        ''' <param name="GUID">GUID da cercare</param>
        ''' <returns>True, => rimosso; False, Non esiste la portata indiretta richiesta</returns>
        ''' <remarks></remarks>
        Public Overloads Function RemoveByGUID(ByVal GUID As String) As Boolean
            ' The method returns as soon as it removes an item, so the index loop never runs over
            ' a shortened list. Only the first item with this GUID is removed.
            For i As Integer = 0 To Me.Count - 1
                If Me(i).GUID = GUID Then
                    Return ReMove(Me(i))
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' Cerca la portata indiretta per il GUID
        ''' </summary>
        ''' <param name="GUID">GUID della portata indiretta</param>
        ''' <returns>La portata indiretta, altrimenti Nothing</returns>
        ''' <remarks></remarks>
        Public Function FindByGUID(ByVal GUID As String) As clLocale_Ventilazione_PortataIndiretta
            ' The GUID is the lookup key because Nome may change. The first match is returned.
            For Each Pind As clLocale_Ventilazione_PortataIndiretta In Me
                If Pind.GUID = GUID Then Return Pind
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Cerca la portata indiretta per il Nome
        ''' NB, non è eseguito controllo di univocità!
        ''' </summary>
        ''' <param name="Nome">Nome della portata indiretta</param>
        ''' <returns>La portata indiretta, altrimenti Nothing</returns>
        ''' <remarks></remarks>
        Public Overloads Function FindByNome(ByVal Nome As String) As clLocale_Ventilazione_PortataIndiretta
            For Each Pind As clLocale_Ventilazione_PortataIndiretta In Me
                If Pind.Nome = Nome Then Return Pind
            Next

            Return Nothing
        End Function
    End Class


    ''' <summary>
    ''' Portata indiretta correlata ad una zona termica
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    <Xml.Serialization.XmlRootAttribute("LVPI")> _
    Public Class clLocale_Ventilazione_PortataIndiretta
        Inherits clLocale_Ventilazione_Portata
        Implements ICloneable

        ''' <summary>
        ''' ReadXml converts the stored text with CInt(Val(...)), so saved files map onto these
        ''' numeric values. Renumbering changes what existing files load as.
        ''' </summary>
        Public Enum E_Tipologia
            ZNR_SERRA = 0
            MURO_TROMBE = 1
            ' named by 021's UNI/TS 11300 calculation
            L_RicambioAria = 2
            ' named by 021's envelope report (clXLS_Involucro)
            ZONA_esterna = 3
            NUMERICA = 4
        End Enum

        <Xml.Serialization.XmlAttributeAttribute("pi1")> _
        Public Property ID As Integer

        <Xml.Serialization.XmlAttributeAttribute("pi2")> _
        Public Property Tipologia As E_Tipologia

        ''' <summary>
        ''' Elementi posizionati a seguito dei serramenti apribili
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlAttribute("pi3")> _
        Public Property Aw As Double

        ''' <summary>
        ''' La gestione della meccanica prevede la gestione della meccanica su TUTTI gli ambienti e passare dall'ambiente schieramneto al punto t di controllo
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlElementAttribute("mec")> _
        Public Property PortataMeccanica As New clLocale_Ventilazione_PortataMeccanica

        <Xml.Serialization.XmlElement("out_i")> _
        Public Property outVENT_Ind As New clLocale_OUTPUT_INV_Ventilazione_PortataIndiretta


        Public Overrides Sub ReadXml(ByVal reader As System.Xml.XmlReader)
            On Error Resume Next
            ' Unlike the direct flow, only the PortataIndiretta tag is accepted here, which is the
            ' tag WriteXml writes.
            reader.ReadStartElement("PortataIndiretta")
            MyBase.ReadXml(reader)
            ' Elements are read only when they are the current node, so missing ones keep their
            ' values. The order must match WriteXml.
            If reader.Name = "ID" Then ID = CInt(Val(reader.ReadElementString("ID")))
            If reader.Name = "Tipologia" Then Tipologia = CType(CInt(Val(reader.ReadElementString("Tipologia"))), E_Tipologia)
            If reader.Name = "Aw" Then Aw = Val(reader.ReadElementString("Aw"))
            ' A GUID element at this position is consumed and discarded so the following reads
            ' line up. The GUID is taken only from the base read.
            If reader.Name = "GUID" Then reader.ReadElementString("GUID")
            PortataMeccanica.ReadXml(reader)
            MyBase.outVENT.ReadXml(reader)
            outVENT_Ind.ReadXml(reader)
            reader.ReadEndElement()
        End Sub

        Public Overrides Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
            On Error Resume Next
            writer.WriteStartElement("PortataIndiretta")
            MyBase.WriteXml(writer)
            ' Str writes numbers with a period and Val reads it, independent of culture.
            writer.WriteElementString("ID", Str(ID))
            writer.WriteElementString("Tipologia", Str(Tipologia))
            writer.WriteElementString("Aw", Str(Aw))
            PortataMeccanica.WriteXml(writer)
            MyBase.outVENT.WriteXml(writer)
            outVENT_Ind.WriteXml(writer)

            writer.WriteEndElement()
        End Sub

        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return Serializzatore.Serializzatore.Clone(Me, GetType(clLocale_Ventilazione_PortataIndiretta))
        End Function
    End Class


End Namespace
