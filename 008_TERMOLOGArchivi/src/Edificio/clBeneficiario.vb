' Describes one beneficiary by its category, its title of possession, an optional registry id and
' a name, and gives Italian labels for display. ReadXml and WriteXml store all four as attributes
' of one Ben element. Both enums are written as integers, so the stored data depends on the member
' order of E_TIPO_BENEFICIARIO and E_TITOLO_POSSESSO.
Imports System.Xml
Imports System.Xml.Serialization
Namespace Edificio
Public Class clBeneficiario

    ''' <summary>
    ''' Codici:
    ''' 1) persone fisiche
    ''' 2) istituti autonomi per le case popolari (IACP)
    ''' 3) cooperative edilizie a proprieta’ indivisa
    ''' 4) organizzazioni non lucrative di utilita’ sociale (ONLUS), organizzazioni di volontariato e associazioni di promozione sociale iscritte nei registri previsti dalle leggi vigenti
    ''' 5) associazioni e societa’ sportive dilettantistiche iscritte nell’apposito registro istituito ai sensi della legge 27 dicembre 2002, n. 289
    ''' 6) altri soggetti
    ''' </summary>
    Enum E_TIPO_BENEFICIARIO

        ''' <summary>
        ''' Members are numbered from 0 in declaration order, one below the codes 1 to 6 in the
        ''' summary, so ONLUS is stored as 3.
        ''' </summary>
        PERSONAfISICA
        IACP
        COOPERATIVA
        ONLUS
        ASSOCIAZIONESPORTIVA
        ALTRO


    End Enum
    Enum E_TITOLO_POSSESSO
        PROPRIETARIO_COMPROPRIETARIO
        DETENTORE_CODETENTORE
        FAMILIARE_CONVIVENTE
    End Enum


    Public Property Tipo() As E_TIPO_BENEFICIARIO
    Public Property TitoloPossesso() As E_TITOLO_POSSESSO
    Public Property idAnagrafica() As Integer
    Public Property nome() As String


    Public Function GetTipo() As String
        Select Case Tipo
            Case E_TIPO_BENEFICIARIO.PERSONAfISICA

                Return "Persona fisica"


            Case E_TIPO_BENEFICIARIO.IACP

                Return "IACP"

            Case E_TIPO_BENEFICIARIO.COOPERATIVA

                Return " Cooperativa abitativa a proprietà indivisa "

            Case E_TIPO_BENEFICIARIO.ONLUS

                Return "Onlus"


            Case E_TIPO_BENEFICIARIO.ASSOCIAZIONESPORTIVA

                Return "Associazioni e società sportive"

            Case E_TIPO_BENEFICIARIO.ALTRO

                Return "Altri soggetti"


        End Select
        ' Reached only when Tipo holds an integer outside the enum, which the integer assignment
        ' in ReadXml allows.
        Return ""
    End Function
    Public Function GetTitoloPossesso() As String


        Select Case TitoloPossesso

            Case E_TITOLO_POSSESSO.FAMILIARE_CONVIVENTE
                Return "Familiare o convivente con il proprietario o detentore"
            Case E_TITOLO_POSSESSO.DETENTORE_CODETENTORE
                Return "Detentore o co-dententore"
            Case E_TITOLO_POSSESSO.PROPRIETARIO_COMPROPRIETARIO
                Return "Proprietario o comproprietario"


        End Select

        ' Reached only for an integer outside E_TITOLO_POSSESSO.
        Return ""

    End Function

    ''' <summary>
    ''' Both defaults are the 0 member of their enum.
    ''' </summary>
    Public Sub New()
        Me.Tipo = E_TIPO_BENEFICIARIO.PERSONAfISICA
        TitoloPossesso = E_TITOLO_POSSESSO.PROPRIETARIO_COMPROPRIETARIO
    End Sub

    Public Sub ReadXml(ByVal reader As XmlReader)
        On Error Resume Next

        If (reader.Name = ("Ben")) Then

            Tipo = CInt(reader.GetAttribute("t"))
            TitoloPossesso = CInt(reader.GetAttribute("p"))
            ' MoveToAttribute leaves the reader on the attribute node, but ReadStartElement below
            ' still works because it first moves back to the owning element.
            If reader.MoveToAttribute("id") Then
                idAnagrafica = CInt(reader.GetAttribute("id"))
            Else
                ' WriteXml omits id when it is 0, so a missing attribute maps back to 0.
                idAnagrafica = 0
            End If
            If reader.MoveToAttribute("n") Then
                nome = reader.GetAttribute("n")
            Else
                nome = ""
            End If
            ' WriteXml gives Ben no content, so it is self-closing and usually has no end tag left
            ' to read.
            reader.ReadStartElement("Ben")

            If (reader.Name = "Ben") AndAlso (reader.NodeType = XmlNodeType.EndElement) Then reader.ReadEndElement()
        End If
    End Sub


    Public Sub WriteXml(ByVal writer As XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("Ben")
        ' The integer is converted to a string for the attribute, so ASSOCIAZIONESPORTIVA is
        ' written as "4".
        writer.WriteAttributeString("t", CInt(Tipo))
        writer.WriteAttributeString("p", CInt(TitoloPossesso))
        If idAnagrafica <> 0 Then
            writer.WriteAttributeString("id", idAnagrafica.ToString)

        End If

        ' Unlike id, n is written even when the name is empty.
        writer.WriteAttributeString("n", nome)
        writer.WriteEndElement()

    End Sub
End Class
End Namespace
