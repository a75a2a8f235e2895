' Holds the reference-building plant figures for eight energy carriers, one
' Vettore_ImpiantoEdificioRiferimento per carrier, and exposes their summed CO2. The class
' overrides the clCENED_Log_csv members that name the CSV file and load a DataTable. The loaded
' table is handed unchanged to every carrier object, and each carrier is built in the constructor
' with its own COMBUSTIBILE_VETTORE value. The XmlRoot and XmlElement attributes fix the
' serialized names, so renaming a property in code does not change the XML it reads or writes.
Imports System.IO
Imports System.Xml.Serialization

Namespace CENED20


    <Serializable, XmlRoot("ImpEdRif")>
    Public Class clCENED_Log_ImpiantoEdificioRiferimento
        Inherits clCENED_Log_csv

        ''' <summary>
        ''' All eight carriers are created here, so CaricaDati and CO2 can dereference them on a
        ''' fresh instance without null checks.
        ''' </summary>
        Public Sub New()
            Gas_naturale = New Vettore_ImpiantoEdificioRiferimento(Vettore_ImpiantoEdificioRiferimento.COMBUSTIBILE_VETTORE.Gas_naturale)
            GPL = New Vettore_ImpiantoEdificioRiferimento(Vettore_ImpiantoEdificioRiferimento.COMBUSTIBILE_VETTORE.GPL)
            Gasolio = New Vettore_ImpiantoEdificioRiferimento(Vettore_ImpiantoEdificioRiferimento.COMBUSTIBILE_VETTORE.Gasolio)
            Biomasse_solide = New Vettore_ImpiantoEdificioRiferimento(Vettore_ImpiantoEdificioRiferimento.COMBUSTIBILE_VETTORE.Biomasse_solide)
            Biomasse_liquide_e_gassose = New Vettore_ImpiantoEdificioRiferimento(Vettore_ImpiantoEdificioRiferimento.COMBUSTIBILE_VETTORE.Biomasse_liquide_e_gassose)
            Energia_elettrica = New Vettore_ImpiantoEdificioRiferimento(Vettore_ImpiantoEdificioRiferimento.COMBUSTIBILE_VETTORE.Energia_elettrica)
            Teleriscaldamento = New Vettore_ImpiantoEdificioRiferimento(Vettore_ImpiantoEdificioRiferimento.COMBUSTIBILE_VETTORE.Teleriscaldamento)
            Teleraffrescamento = New Vettore_ImpiantoEdificioRiferimento(Vettore_ImpiantoEdificioRiferimento.COMBUSTIBILE_VETTORE.Teleraffrescamento)
        End Sub

        Protected Overrides ReadOnly Property FileCSV As String
            Get
                ' Path.Combine yields a relative path, for example
                ' "EdificioRiferimento\Impianto.2.csv" on Windows; where it is rooted is decided
                ' outside this class.
                Return Path.Combine("EdificioRiferimento", "Impianto.2.csv")
            End Get
        End Property


        Protected Overrides Sub CaricaDati(ByVal dati As DataTable)
            ' An error while one carrier loads does not stop the others: execution resumes at the
            ' next carrier, which may leave the failing carrier only partly loaded.
            On Error Resume Next
            Gas_naturale.CaricaDati(dati)
            GPL.CaricaDati(dati)
            Gasolio.CaricaDati(dati)
            Biomasse_solide.CaricaDati(dati)
            Biomasse_liquide_e_gassose.CaricaDati(dati)
            Energia_elettrica.CaricaDati(dati)
            Teleriscaldamento.CaricaDati(dati)
            Teleraffrescamento.CaricaDati(dati)
        End Sub

        ''' <summary>
        ''' Each carrier has a fixed element code, and the codes skip x104 and x105; changing a code
        ''' stops XML saved with the old code from mapping onto that property.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("x101")> Public Property Gas_naturale As Vettore_ImpiantoEdificioRiferimento
        <System.Xml.Serialization.XmlElement("x102")> Public Property GPL As Vettore_ImpiantoEdificioRiferimento
        <System.Xml.Serialization.XmlElement("x103")> Public Property Gasolio As Vettore_ImpiantoEdificioRiferimento
        <System.Xml.Serialization.XmlElement("x106")> Public Property Biomasse_solide As Vettore_ImpiantoEdificioRiferimento
        <System.Xml.Serialization.XmlElement("x107")> Public Property Biomasse_liquide_e_gassose As Vettore_ImpiantoEdificioRiferimento
        <System.Xml.Serialization.XmlElement("x108")> Public Property Energia_elettrica As Vettore_ImpiantoEdificioRiferimento
        <System.Xml.Serialization.XmlElement("x109")> Public Property Teleriscaldamento As Vettore_ImpiantoEdificioRiferimento
        <System.Xml.Serialization.XmlElement("x110")> Public Property Teleraffrescamento As Vettore_ImpiantoEdificioRiferimento

        Public ReadOnly Property CO2 As Single
            Get
                ' Summed over all eight carriers; a carrier property set to Nothing after
                ' construction makes this getter throw.
                Return Gas_naturale.CO2 + GPL.CO2 + Gasolio.CO2 + Biomasse_solide.CO2 + Biomasse_liquide_e_gassose.CO2 + Energia_elettrica.CO2 + Teleriscaldamento.CO2 + Teleraffrescamento.CO2
            End Get
        End Property

    End Class

End Namespace
