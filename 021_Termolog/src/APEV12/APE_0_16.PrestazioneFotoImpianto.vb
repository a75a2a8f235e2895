Imports System.Xml.Serialization

Namespace APEV12
' The pieces of the national APE schema (v12) that APE_0_16.vb names but does not hold, written with the
' members the same xsd types carry in the other certificate schemas of the program (SACE2016, APEV5).

''' <summary>
''' Energy class on the A4-A1-B-C-D-E-F-G scale, written by name as the element's text.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
    System.SerializableAttribute(), _
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Enum typeClasseEnergeticaClasseEnergetica
    A4
    A3
    A2
    A1
    B
    C
    D
    E
    F
    G
End Enum

''' <summary>
''' Quality codes of the building envelope for winter and summer.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code"), _
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class typePrestazioneGlobalePrestazioneEnergeticaFabbricato

    Private invernoField As Byte

    Private estateField As Byte

    Public Property inverno() As Byte
        Get
            Return Me.invernoField
        End Get
        Set(ByVal value As Byte)
            Me.invernoField = value
        End Set
    End Property

    Public Property estate() As Byte
        Get
            Return Me.estateField
        End Get
        Set(ByVal value As Byte)
            Me.estateField = value
        End Set
    End Property
End Class

''' <summary>
''' The global performance: nearly zero energy building flag and the energy class.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code"), _
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class typePrestazioneGlobalePrestazioneEnergeticaGlobale

    Private edificioEnergiaQuasiZeroField As Boolean

    Private classificazioneField As typeClasseEnergetica

    Public Property edificioEnergiaQuasiZero() As Boolean
        Get
            Return Me.edificioEnergiaQuasiZeroField
        End Get
        Set(ByVal value As Boolean)
            Me.edificioEnergiaQuasiZeroField = value
        End Set
    End Property

    Public Property classificazione() As typeClasseEnergetica
        Get
            Return Me.classificazioneField
        End Get
        Set(ByVal value As typeClasseEnergetica)
            Me.classificazioneField = value
        End Set
    End Property
End Class

''' <summary>
''' The reference classes: the same building as a new one and as an existing one.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code"), _
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class typePrestazioneGlobaleRiferimenti

    Private classificazioneNuoviField As typeClasseEnergetica

    Private classificazioneEsistentiField As typeClasseEnergetica

    Public Property classificazioneNuovi() As typeClasseEnergetica
        Get
            Return Me.classificazioneNuoviField
        End Get
        Set(ByVal value As typeClasseEnergetica)
            Me.classificazioneNuoviField = value
        End Set
    End Property

    Public Property classificazioneEsistenti() As typeClasseEnergetica
        Get
            Return Me.classificazioneEsistentiField
        End Get
        Set(ByVal value As typeClasseEnergetica)
            Me.classificazioneEsistentiField = value
        End Set
    End Property
End Class

''' <summary>
''' The building's photo, written as base64 text, and its format (JPG unless set).
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code"), _
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class typeDatiGeneraliDatiIdentificativiFotoEdificio

    Private immagineField() As Byte

    Private formatoImmagineField As String = "JPG"

    <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> _
    Public Property immagine() As Byte()
        Get
            Return Me.immagineField
        End Get
        Set(ByVal value As Byte())
            Me.immagineField = value
        End Set
    End Property

    Public Property formatoImmagine() As String
        Get
            Return Me.formatoImmagineField
        End Get
        Set(ByVal value As String)
            Me.formatoImmagineField = value
        End Set
    End Property
End Class
' One plant of the certificate's plant table (the members the plant table fills).
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class typeImpianto
    Public Property tipoImpianto As Byte
    Public Property descrizioneImpianto As String
    Public Property annoInstallazione As UInteger
    Public Property codiceCatastoRegionaleImpiantiTermici As String
    <System.Xml.Serialization.XmlArrayAttribute(), _
     System.Xml.Serialization.XmlArrayItemAttribute("vettore", IsNullable:=False)> _
    Public Property vettoriEnergeticiUtilizzati As Byte()
    Public Property potenzaNominale As Decimal
End Class

' The document sections that no caller fills yet (their writers are not in the repository): written bare.
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class typeDatiEnergetici
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class typeDatiFabbricato
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class typeDatiImpianti
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class typeSoggettoCertificatore
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class typeSoftwareUtilizzato
End Class
End Namespace
