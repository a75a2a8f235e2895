' Holds the data that archive elements share: identity (Id, GUID), naming, flags, provenance and a
' class classification. The class can also be read as a short printable code. A new instance gets
' a fresh GUID and starts visible, unprotected and unblocked, with an empty RicavatoDa.
Namespace Elementi

    <Serializable>
    Public Class Base
#Region "Enumeratori"

        Public Enum E_CLASS2
            CLASSI_I
            CLASS_E
            CLASS_IE
            CLASS_D
            CLASS_M
        End Enum
#End Region

#Region "P"

        ''' <summary>
        ''' Hidden from property browsing; ClasseStringa gives the displayable code.
        ''' </summary>
        <System.ComponentModel.Browsable(False)>
        Property Classe As E_CLASS2


        Property Cloud As Boolean

        Property Codice As String = ""

        Property Preferito As Boolean

        Property Nome As String

        Property FullName As String

        Property Id As Integer

        Property Protetto As Boolean

        Property Bloccato As Boolean

        Property Visibile As Boolean

        Property Note As String = ""

        Property GUID As String = ""

        Property Autore As String = ""

        Property Programma As String = ""

        Property RicavatoDa As String

        Property Percorso As String = ""

        ReadOnly Property ClasseStringa() As String
            Get
                Return classePerStampa(Classe)
            End Get
        End Property

        Public Sub New()
            ' Each instance built with New gets a new GUID, replacing the empty initializer.
            GUID = System.Guid.NewGuid.ToString
            RicavatoDa = ""
            Protetto = False
            Bloccato = False
            Visibile = True

        End Sub


        ''' <summary>
        ''' Has no declared return type, so it returns an Object holding a string. CLASS_IE gives
        ''' "IE" and CLASSI_I gives "I", while an integer outside the enum gives "".
        ''' </summary>
        Public Shared Function classePerStampa(ByVal Classe As Elementi.Base.E_CLASS2)
            Select Case Classe
                Case E_CLASS2.CLASSI_I
                    classePerStampa = "I"
                Case E_CLASS2.CLASS_D
                    classePerStampa = "D"
                Case E_CLASS2.CLASS_E
                    classePerStampa = "E"
                Case E_CLASS2.CLASS_IE
                    classePerStampa = "IE"
                Case E_CLASS2.CLASS_M
                    classePerStampa = "M"
                Case Else
                    classePerStampa = ""
            End Select
        End Function

#End Region
    End Class
End Namespace
