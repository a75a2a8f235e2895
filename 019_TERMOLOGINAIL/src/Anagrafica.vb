''' <summary>
''' Holds one person's or firm's contact and identification details as plain strings: name, surname,
''' tax code, company name, VAT number, CCIAA code, an address split into street, house number,
''' town, CAP and province, plus phone, cell, fax, e-mail and a search label. Each property reads or
''' writes exactly one private field, with no checks or conversion. Any string, including Nothing or
''' an empty one, is stored as given, and every field stays Nothing until it is set.
''' </summary>
Public Class Anagrafica

#Region "Dichiarazioni"

    ''' <summary>
    ''' Nome
    ''' </summary>
    Private _nome As String


    ''' <summary>
    ''' Cognome
    ''' </summary>
    Private _cognome As String


    ''' <summary>
    ''' Etichetta x identificare e facilitare ricerche
    ''' </summary>
    Private _label As String


    ''' <summary>
    ''' Codice Fiscale
    ''' </summary>
    Private _cf As String


    ''' <summary>
    ''' Ragione sociale della DITTA
    ''' </summary>
    Private _ditta As String
    ''' <summary>
    ''' Partita Iva
    ''' </summary>
    Private _piva As String


    ''' <summary>
    ''' CCIAA
    ''' </summary>
    Private _cciaa As String
    ''' <summary>
    ''' indirizzo senza civico
    ''' </summary>
    Private _indirizzo As String
    ''' <summary>
    ''' comune
    ''' </summary>
    Private _comune As String
    ''' <summary>
    ''' numero civico
    ''' </summary>
    Private _ncivico As String
    ''' <summary>
    ''' Dichiarazione della Provincia
    ''' </summary>
    Private _prov As String
    ''' <summary>
    ''' Telefono
    ''' </summary>
    Private _tel As String
    ''' <summary>
    ''' Fax
    ''' </summary>
    Private _fax As String
    ''' <summary>
    ''' Dichiarazione dell'e-mail
    ''' </summary>
    Private _email As String

    ''' <summary>
    ''' Dichiarazione del CAP
    ''' </summary>
    Private _CAP As String
    ''' <summary>
    ''' Dichiarazione del cell
    ''' </summary>
    Private _cell As String


#End Region


#Region "Property"
    ''' <summary>
    ''' Indirizzo 
    ''' </summary>
    Public Property Indirizzo() As String
        Get
            ' Street only: the house number is kept apart in Civico, so a full address has to join
            ' Indirizzo and Civico.
            Return _indirizzo
        End Get
        Set(ByVal value As String)
            _indirizzo = value
        End Set
    End Property

    ''' <summary>
    ''' Cell and Tel are separate fields, and neither is checked for format or emptiness.
    ''' </summary>
    Public Property Cell() As String
        Get
            Return _cell
        End Get
        Set(ByVal value As String)
            _cell = value
        End Set
    End Property

    Public Property Comune() As String
        Get
            Return _comune
        End Get
        Set(ByVal value As String)
            _comune = value
        End Set
    End Property
    ''' <summary>
    ''' CAP is kept as text, so leading zeros such as 00100 survive where a numeric type would drop
    ''' them.
    ''' </summary>
    Public Property CAP() As String
        Get
            Return _CAP
        End Get
        Set(ByVal value As String)
            _CAP = value
        End Set
    End Property
    ''' <summary>
    ''' Civico is a String, so house numbers like "12/A" or "5 bis" are stored exactly as written.
    ''' </summary>
    Public Property Civico() As String
        Get
            Return _ncivico
        End Get
        Set(ByVal value As String)
            _ncivico = value
        End Set
    End Property

    Public Property Tel() As String
        Get
            Return _tel
        End Get
        Set(ByVal value As String)
            _tel = value
        End Set
    End Property

    Public Property Fax() As String
        Get
            Return _fax
        End Get
        Set(ByVal value As String)
            _fax = value
        End Set
    End Property

    Public Property email() As String
        Get
            Return _email
        End Get
        Set(ByVal value As String)
            _email = value
        End Set
    End Property

    ''' <summary>
    ''' The property name differs from its backing field _prov, so search for both when tracing
    ''' where the province is read or written.
    ''' </summary>
    Public Property Provincia() As String
        Get
            Return _prov
        End Get
        Set(ByVal value As String)
            _prov = value
        End Set
    End Property

    Public Property Nome() As String
        Get
            Return _nome
        End Get
        Set(ByVal value As String)
            _nome = value
        End Set
    End Property

    Public Property Cognome() As String
        Get
            Return _cognome
        End Get
        Set(ByVal value As String)
            _cognome = value
        End Set
    End Property

    Public Property CCIAA() As String
        Get
            Return _cciaa
        End Get
        Set(ByVal value As String)
            _cciaa = value
        End Set
    End Property
    ''' <summary>
    ''' Ditta and Piva describe a firm, while Nome, Cognome and cf describe a person; nothing here
    ''' requires either group to be filled.
    ''' </summary>
    Public Property Ditta() As String
        Get
            Return _ditta
        End Get
        Set(ByVal value As String)
            _ditta = value
        End Set
    End Property

    Public Property Piva() As String
        Get
            Return _piva
        End Get
        Set(ByVal value As String)
            _piva = value
        End Set
    End Property

    ''' <summary>
    ''' Meant to identify the record and ease searches, but nothing here makes it unique or
    ''' non-empty.
    ''' </summary>
    Public Property label() As String
        Get
            Return _label
        End Get
        Set(ByVal value As String)
            _label = value
        End Set
    End Property

    Public Property cf() As String
        Get
            Return _cf
        End Get
        Set(ByVal value As String)
            _cf = value
        End Set
    End Property
#End Region
End Class
