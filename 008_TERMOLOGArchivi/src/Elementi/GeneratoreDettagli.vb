' Holds a flat set of Double values and one Boolean flag as a serializable record, where each
' public property simply reads and writes its own private field. No member computes, validates or
' links one value to another, so the class only carries numbers between the code that fills it and
' the code that reads it. Most quantities come in three numbered variants kept in separate fields
' rather than an array, so adding a fourth means a new field and a new property each time. No call
' order is needed: any property can be set or read at any time.
Namespace Elementi

    ''' <summary>
    ''' Formatters that honour this attribute store the private fields by name, so renaming,
    ''' removing or retyping a field can stop instances saved earlier from loading again.
    ''' </summary>
    <Serializable()>
    Public Class GeneratoreDettagli
        ''' <summary>
        ''' Defaults to False, and every Double field defaults to 0.0, so an instance made with New
        ''' and never filled reads as all zeros.
        ''' </summary>
        Private pContributiSeparati As Boolean
        ''' <summary>
        ''' The EtaMin fields are independent of the Eta_1 to Eta_3 fields, and nothing here keeps a
        ''' minimum at or below its matching value.
        ''' </summary>
        Private pEtaMin_1 As Double
        Private pEtaMin_2 As Double
        Private pEtaMin_3 As Double

        Private pPerditaMantelloCaricoMinimo As Double

        Private pEta_1 As Double
        Private pEta_2 As Double
        Private pEta_3 As Double

        ''' <summary>
        ''' Index n of Portata, Potenza and PotenzaMinima match only by name, and the class never
        ''' checks, for example, that PotenzaMinima1 is no larger than Potenza1.
        ''' </summary>
        Private pPortata1 As Double
        Private pPortata2 As Double
        Private pPortata3 As Double

        Private pPotenza1 As Double
        Private pPotenza2 As Double
        Private pPotenza3 As Double


        Private pPotenzaMinima1 As Double
        Private pPotenzaMinima2 As Double
        Private pPotenzaMinima3 As Double

        ''' <summary>
        ''' ON and OFF are two separately stored numbers, and neither is derived from the other.
        ''' </summary>
        Private pPerditeCaminoON As Double
        Private pPerditeCaminoOFF As Double

        Private pPotenzaPersaStandBy As Double
        Private pPerditeMantello As Double
        ''' <summary>
        ''' Stored exactly as given. Setting WBruciatore to 40 and WPompa to 10 leaves WTot at its
        ''' earlier value, such as 0, because no property recomputes it.
        ''' </summary>
        Private pWTot As Double
        Private pWBruciatore As Double
        Private pWPompa As Double

        ''' <summary>
        ''' Setting this flag changes no other value in the class. Any effect it has comes from code
        ''' that reads it.
        ''' </summary>
        Public Property ContributiSeparati As Boolean
            Get
                Return pContributiSeparati
            End Get
            Set(value As Boolean)
                pContributiSeparati = value
            End Set
        End Property

        ''' <summary>
        ''' This setter and every other setter accept any Double, including negatives, NaN and
        ''' infinities, with no check or rounding. Callers that need a range must enforce it
        ''' themselves.
        ''' </summary>
        Public Property EtaMin_1 As Double
            Get
                Return pEtaMin_1
            End Get
            Set(value As Double)
                pEtaMin_1 = value
            End Set
        End Property

        Public Property EtaMin_2 As Double
            Get
                Return pEtaMin_2
            End Get
            Set(value As Double)
                pEtaMin_2 = value
            End Set
        End Property

        Public Property EtaMin_3 As Double
            Get
                Return pEtaMin_3
            End Get
            Set(value As Double)
                pEtaMin_3 = value
            End Set
        End Property

        Public Property PerditaMantelloCaricoMinimo As Double
            Get
                Return pPerditaMantelloCaricoMinimo
            End Get
            Set(value As Double)
                pPerditaMantelloCaricoMinimo = value
            End Set
        End Property

        Public Property Eta_1 As Double
            Get
                Return pEta_1
            End Get
            Set(value As Double)
                pEta_1 = value
            End Set
        End Property

        Public Property Eta_2 As Double
            Get
                Return pEta_2
            End Get
            Set(value As Double)
                pEta_2 = value
            End Set
        End Property

        Public Property Eta_3 As Double
            Get
                Return pEta_3
            End Get
            Set(value As Double)
                pEta_3 = value
            End Set
        End Property

        Public Property Portata1 As Double
            Get
                Return pPortata1
            End Get
            Set(value As Double)
                pPortata1 = value
            End Set
        End Property

        Public Property Portata2 As Double
            Get
                Return pPortata2
            End Get
            Set(value As Double)
                pPortata2 = value
            End Set
        End Property

        Public Property Portata3 As Double
            Get
                Return pPortata3
            End Get
            Set(value As Double)
                pPortata3 = value
            End Set
        End Property

        Public Property Potenza1 As Double
            Get
                Return pPotenza1
            End Get
            Set(value As Double)
                pPotenza1 = value
            End Set
        End Property

        Public Property Potenza2 As Double
            Get
                Return pPotenza2
            End Get
            Set(value As Double)
                pPotenza2 = value
            End Set
        End Property

        Public Property Potenza3 As Double
            Get
                Return pPotenza3
            End Get
            Set(value As Double)
                pPotenza3 = value
            End Set
        End Property


        Public Property PotenzaMinima1 As Double
            Get
                Return pPotenzaMinima1
            End Get
            Set(value As Double)
                pPotenzaMinima1 = value
            End Set
        End Property

        Public Property PotenzaMinima2 As Double
            Get
                Return pPotenzaMinima2
            End Get
            Set(value As Double)
                pPotenzaMinima2 = value
            End Set
        End Property

        Public Property PotenzaMinima3 As Double
            Get
                Return pPotenzaMinima3
            End Get
            Set(value As Double)
                pPotenzaMinima3 = value
            End Set
        End Property

        Public Property PerditeCaminoON As Double
            Get
                Return pPerditeCaminoON
            End Get
            Set(value As Double)
                pPerditeCaminoON = value
            End Set
        End Property

        Public Property PerditeCaminoOFF As Double
            Get
                Return pPerditeCaminoOFF
            End Get
            Set(value As Double)
                pPerditeCaminoOFF = value
            End Set
        End Property

        Public Property PotenzaPersaStandBy As Double
            Get
                Return pPotenzaPersaStandBy
            End Get
            Set(value As Double)
                pPotenzaPersaStandBy = value
            End Set
        End Property

        Public Property PerditeMantello As Double
            Get
                Return pPerditeMantello
            End Get
            Set(value As Double)
                pPerditeMantello = value
            End Set
        End Property

        Public Property WTot As Double
            Get
                Return pWTot
            End Get
            Set(value As Double)
                pWTot = value
            End Set
        End Property

        Public Property WBruciatore As Double
            Get
                Return pWBruciatore
            End Get
            Set(value As Double)
                pWBruciatore = value
            End Set
        End Property

        ''' <summary>
        ''' Like every other property here it passes the value straight through, so a breakpoint in
        ''' its setter catches each write to pWPompa made through the property.
        ''' </summary>
        Public Property WPompa As Double
            Get
                Return pWPompa
            End Get
            Set(value As Double)
                pWPompa = value
            End Set
        End Property
    End Class
End Namespace
