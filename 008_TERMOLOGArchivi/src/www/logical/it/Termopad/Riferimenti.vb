' Defines the record types and the completion-result types used when exchanging data with an XML
' web service. The record classes are property bags: XmlSerializer creates them through their
' implicit parameterless constructor and maps each public property to an XML element of the same
' name inside the namespace given in its XmlType attribute. Each completion-arguments class holds
' the object array produced by one asynchronous operation together with its error and cancellation
' state. Reading Result first rethrows failure or cancellation through the base class, and only
' then casts slot 0 to that operation's return type: a plain value, a string array, one record or
' an array of records.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace www.logical.it.Termopad
    
    ''' <summary>
    ''' Records of this class come back in arrays from four of the completion-argument types below.
    ''' Only public read/write properties are mapped, so each private field reaches the XML through
    ''' its property, and renaming a property renames its element and breaks agreement with the
    ''' service schema.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.softwarehouse.example/Ws_Termo/")>  _
    Public Class cl_termopad_progetto
        
        ''' <summary>
        ''' Integer default is 0, both when never assigned and when the incoming XML has no id
        ''' element, so 0 cannot be told apart from a missing value.
        ''' </summary>
        Private idField As Integer
        
        Private id_tabella_registratiField As Integer
        
        Private nomeProgettoField As String
        
        ''' <summary>
        ''' Stays Nothing when its element is absent; code reading tipo or dati must cope with
        ''' Nothing as well as with text.
        ''' </summary>
        Private tipoField As String
        
        Private datiField As String
        
        ''' <summary>
        ''' Boolean defaults to False, so a record whose XML lacks this element reads the same as
        ''' one that sends False.
        ''' </summary>
        Private eliminatoField As Boolean
        
        ''' <summary>
        ''' Date is a value type: an absent or unset timestamp holds Date's default value rather
        ''' than Nothing, and code comparing timestamps will treat it as a real, very early date.
        ''' </summary>
        Private dataCreazioneField As Date
        
        ''' <summary>
        ''' Set independently of dataCreazione; nothing in this class keeps the two timestamps in
        ''' any order.
        ''' </summary>
        Private dataUltimaModificaField As Date
        
        ''' <summary>
        ''' Plain get/set with no checks or conversion; whatever XmlSerializer or a caller assigns
        ''' is stored unchanged.
        ''' </summary>
        Public Property id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property id_tabella_registrati() As Integer
            Get
                Return Me.id_tabella_registratiField
            End Get
            Set
                Me.id_tabella_registratiField = value
            End Set
        End Property
        
        Public Property nomeProgetto() As String
            Get
                Return Me.nomeProgettoField
            End Get
            Set
                Me.nomeProgettoField = value
            End Set
        End Property
        
        Public Property tipo() As String
            Get
                Return Me.tipoField
            End Get
            Set
                Me.tipoField = value
            End Set
        End Property
        
        Public Property dati() As String
            Get
                Return Me.datiField
            End Get
            Set
                Me.datiField = value
            End Set
        End Property
        
        Public Property eliminato() As Boolean
            Get
                Return Me.eliminatoField
            End Get
            Set
                Me.eliminatoField = value
            End Set
        End Property
        
        Public Property dataCreazione() As Date
            Get
                Return Me.dataCreazioneField
            End Get
            Set
                Me.dataCreazioneField = value
            End Set
        End Property
        
        Public Property dataUltimaModifica() As Date
            Get
                Return Me.dataUltimaModificaField
            End Get
            Set
                Me.dataUltimaModificaField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Account record returned singly, not in an array, by ottieni_info_dettagliate_utente's
    ''' completion arguments. Apart from two Integers and three Booleans every property is a String,
    ''' so each text element the XML omits leaves its property Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.softwarehouse.example/Ws_Termo/")>  _
    Public Class cl_utente
        
        Private idUtenteField As Integer
        
        Private codiceClienteField As Integer
        
        Private nonewsletterField As Boolean
        
        Private userNameField As String
        
        ''' <summary>
        ''' Reached through the property Eliminato with a capital E, while the other record classes
        ''' expose eliminato; XML names are case-sensitive, so the two spellings map to different
        ''' elements.
        ''' </summary>
        Private eliminatoField As Boolean
        
        Private passWordField As String
        
        Private emailField As String
        
        Private nomeField As String
        
        Private cognomeField As String
        
        Private indirizzoField As String
        
        Private cittaField As String
        
        ''' <summary>
        ''' Only the property name CAP appears in the XML; this field's own spelling never does.
        ''' </summary>
        Private cAPField As String
        
        Private provinciaField As String
        
        Private telefonoField As String
        
        Private faxField As String
        
        ''' <summary>
        ''' Like the other Boolean flags, reads False when its element is missing.
        ''' </summary>
        Private accAttivatoField As Boolean
        
        Private tipoCliente2Field As String
        
        Private professioneField As String
        
        Private provieneField As String
        
        Private ragioneSocialeField As String
        
        Private codiceFiscaleField As String
        
        Private partitaIvaField As String
        
        ''' <summary>
        ''' Same no-check accessor pattern as the other records; an Integer key left at 0 reads the
        ''' same as one that was never sent.
        ''' </summary>
        Public Property idUtente() As Integer
            Get
                Return Me.idUtenteField
            End Get
            Set
                Me.idUtenteField = value
            End Set
        End Property
        
        Public Property codiceCliente() As Integer
            Get
                Return Me.codiceClienteField
            End Get
            Set
                Me.codiceClienteField = value
            End Set
        End Property
        
        Public Property nonewsletter() As Boolean
            Get
                Return Me.nonewsletterField
            End Get
            Set
                Me.nonewsletterField = value
            End Set
        End Property
        
        Public Property userName() As String
            Get
                Return Me.userNameField
            End Get
            Set
                Me.userNameField = value
            End Set
        End Property
        
        Public Property Eliminato() As Boolean
            Get
                Return Me.eliminatoField
            End Get
            Set
                Me.eliminatoField = value
            End Set
        End Property
        
        Public Property passWord() As String
            Get
                Return Me.passWordField
            End Get
            Set
                Me.passWordField = value
            End Set
        End Property
        
        Public Property email() As String
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = value
            End Set
        End Property
        
        Public Property Nome() As String
            Get
                Return Me.nomeField
            End Get
            Set
                Me.nomeField = value
            End Set
        End Property
        
        Public Property Cognome() As String
            Get
                Return Me.cognomeField
            End Get
            Set
                Me.cognomeField = value
            End Set
        End Property
        
        Public Property Indirizzo() As String
            Get
                Return Me.indirizzoField
            End Get
            Set
                Me.indirizzoField = value
            End Set
        End Property
        
        Public Property Citta() As String
            Get
                Return Me.cittaField
            End Get
            Set
                Me.cittaField = value
            End Set
        End Property
        
        Public Property CAP() As String
            Get
                Return Me.cAPField
            End Get
            Set
                Me.cAPField = value
            End Set
        End Property
        
        Public Property Provincia() As String
            Get
                Return Me.provinciaField
            End Get
            Set
                Me.provinciaField = value
            End Set
        End Property
        
        Public Property Telefono() As String
            Get
                Return Me.telefonoField
            End Get
            Set
                Me.telefonoField = value
            End Set
        End Property
        
        Public Property Fax() As String
            Get
                Return Me.faxField
            End Get
            Set
                Me.faxField = value
            End Set
        End Property
        
        Public Property AccAttivato() As Boolean
            Get
                Return Me.accAttivatoField
            End Get
            Set
                Me.accAttivatoField = value
            End Set
        End Property
        
        Public Property TipoCliente2() As String
            Get
                Return Me.tipoCliente2Field
            End Get
            Set
                Me.tipoCliente2Field = value
            End Set
        End Property
        
        Public Property professione() As String
            Get
                Return Me.professioneField
            End Get
            Set
                Me.professioneField = value
            End Set
        End Property
        
        Public Property proviene() As String
            Get
                Return Me.provieneField
            End Get
            Set
                Me.provieneField = value
            End Set
        End Property
        
        Public Property RagioneSociale() As String
            Get
                Return Me.ragioneSocialeField
            End Get
            Set
                Me.ragioneSocialeField = value
            End Set
        End Property
        
        Public Property CodiceFiscale() As String
            Get
                Return Me.codiceFiscaleField
            End Get
            Set
                Me.codiceFiscaleField = value
            End Set
        End Property
        
        Public Property PartitaIva() As String
            Get
                Return Me.partitaIvaField
            End Get
            Set
                Me.partitaIvaField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Returned as a single object, not an array, by scrivo_db_piantine's completion arguments. It
    ''' shares id, id_tabella_registrati, nomeProgetto, eliminato and the two Date properties with
    ''' the other record classes, so the default-value rules noted there apply unchanged.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.softwarehouse.example/Ws_Termo/")>  _
    Public Class cl_termopad_piantina
        
        Private idField As Integer
        
        Private id_tabella_registratiField As Integer
        
        Private nomeProgettoField As String
        
        Private descrizioneField As String
        
        ''' <summary>
        ''' Stored and returned as plain text; nothing in this class checks its form or whether it
        ''' is empty.
        ''' </summary>
        Private linkPiantinaField As String
        
        Private linkThumbField As String
        
        Private eliminatoField As Boolean
        
        Private dataCreazioneField As Date
        
        Private dataUltimaModificaField As Date
        
        ''' <summary>
        ''' Nothing in these record classes ties one record to another; matching values in
        ''' id_tabella_registrati or nomeProgetto carry no meaning inside this code.
        ''' </summary>
        Public Property id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property id_tabella_registrati() As Integer
            Get
                Return Me.id_tabella_registratiField
            End Get
            Set
                Me.id_tabella_registratiField = value
            End Set
        End Property
        
        Public Property nomeProgetto() As String
            Get
                Return Me.nomeProgettoField
            End Get
            Set
                Me.nomeProgettoField = value
            End Set
        End Property
        
        Public Property descrizione() As String
            Get
                Return Me.descrizioneField
            End Get
            Set
                Me.descrizioneField = value
            End Set
        End Property
        
        Public Property linkPiantina() As String
            Get
                Return Me.linkPiantinaField
            End Get
            Set
                Me.linkPiantinaField = value
            End Set
        End Property
        
        Public Property linkThumb() As String
            Get
                Return Me.linkThumbField
            End Get
            Set
                Me.linkThumbField = value
            End Set
        End Property
        
        Public Property eliminato() As Boolean
            Get
                Return Me.eliminatoField
            End Get
            Set
                Me.eliminatoField = value
            End Set
        End Property
        
        Public Property dataCreazione() As Date
            Get
                Return Me.dataCreazioneField
            End Get
            Set
                Me.dataCreazioneField = value
            End Set
        End Property
        
        Public Property dataUltimaModifica() As Date
            Get
                Return Me.dataUltimaModificaField
            End Get
            Set
                Me.dataUltimaModificaField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Arrives in arrays through three of the completion-argument types below. Its immagine
    ''' property is an ordinary String, so it travels as a text element and needs no special
    ''' handling here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.softwarehouse.example/Ws_Termo/")>  _
    Public Class cl_termopad_immagine
        
        Private idField As Integer
        
        Private id_tabella_registratiField As Integer
        
        Private nomeProgettoField As String
        
        Private tipoField As String
        
        ''' <summary>
        ''' Reads 0 both when unset and when missing from the XML, so a numbering that itself starts
        ''' at 0 cannot show whether the value was sent.
        ''' </summary>
        Private numeroImmagineField As Integer
        
        Private immagineField As String
        
        Private eliminatoField As Boolean
        
        Private dataCreazioneField As Date
        
        Private dataUltimaModificaField As Date
        
        Public Property id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property id_tabella_registrati() As Integer
            Get
                Return Me.id_tabella_registratiField
            End Get
            Set
                Me.id_tabella_registratiField = value
            End Set
        End Property
        
        Public Property nomeProgetto() As String
            Get
                Return Me.nomeProgettoField
            End Get
            Set
                Me.nomeProgettoField = value
            End Set
        End Property
        
        Public Property tipo() As String
            Get
                Return Me.tipoField
            End Get
            Set
                Me.tipoField = value
            End Set
        End Property
        
        Public Property numeroImmagine() As Integer
            Get
                Return Me.numeroImmagineField
            End Get
            Set
                Me.numeroImmagineField = value
            End Set
        End Property
        
        Public Property immagine() As String
            Get
                Return Me.immagineField
            End Get
            Set
                Me.immagineField = value
            End Set
        End Property
        
        Public Property eliminato() As Boolean
            Get
                Return Me.eliminatoField
            End Get
            Set
                Me.eliminatoField = value
            End Set
        End Property
        
        Public Property dataCreazione() As Date
            Get
                Return Me.dataCreazioneField
            End Get
            Set
                Me.dataCreazioneField = value
            End Set
        End Property
        
        Public Property dataUltimaModifica() As Date
            Get
                Return Me.dataUltimaModificaField
            End Get
            Set
                Me.dataUltimaModificaField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for inviaEmail_Dimenticata_PW; the Boolean outcome is read through
    ''' Result, while Error, Cancelled and UserState come from the AsyncCompletedEventArgs base
    ''' class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class inviaEmail_Dimenticata_PWCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The call's raw return values; only slot 0 is read, and the array reference is kept as
        ''' passed, not copied.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code inside this assembly can build one; exception and cancelled are
        ''' handed to the base class, which is where RaiseExceptionIfNecessary later looks.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws before any cast: a TargetInvocationException wrapping Error when the call
                ' failed, or an InvalidOperationException when it was cancelled. A handler should
                ' check Error or Cancelled before touching Result.
                Me.RaiseExceptionIfNecessary
                ' With Option Strict Off, CType on Nothing gives False, so an empty slot 0 and a
                ' real False answer are indistinguishable; a boxed non-Boolean is converted by VB
                ' rules, for example the string "True" becomes True.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same layout as the previous class, with a Boolean Result for inviaEmail_AttivazioneAccount
    ''' whose cast follows the same Nothing-to-False rule.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class inviaEmail_AttivazioneAccountCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                ' Because this check runs first, a cancelled instance throws even when results is
                ' Nothing, and the array is never indexed.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Boolean-result arguments for inviaEmailAStaff_RegistrazioneNonRiuscita, built and read
    ''' exactly like the two classes above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class inviaEmailAStaff_RegistrazioneNonRiuscitaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' A successful call whose results array is empty fails here with
                ' IndexOutOfRangeException, since only errors and cancellation are screened
                ' beforehand.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' The Result for fai_login is a String, so unlike the Boolean classes a Nothing in slot 0
    ''' stays Nothing instead of turning into a default value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class fai_loginCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Under Option Strict Off a non-String value is converted rather than rejected: a
                ' boxed Integer 5, for example, comes back as "5".
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps an array of cl_termopad_progetto records for chiedo_elenco_progetti_per_cliente.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class chiedo_elenco_progetti_per_clienteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As cl_termopad_progetto()
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast is a reference conversion, so every read of Result returns the same
                ' array object and a change one handler makes to it is seen by the next. Nothing
                ' passes through as Nothing, which differs from an array of length 0; a slot
                ' holding another type throws InvalidCastException.
                Return CType(Me.results(0),cl_termopad_progetto())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Returns the same array type as the class above, but as a separate class a handler parameter
    ''' typed for one of them cannot receive the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class chiedo_elenco_progetti_per_clienteNewCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As cl_termopad_progetto()
            Get
                Me.RaiseExceptionIfNecessary
                ' No element-by-element conversion happens, so the stored array must already be a
                ' cl_termopad_progetto() or the cast throws.
                Return CType(Me.results(0),cl_termopad_progetto())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Also yields cl_termopad_progetto(); any record property the XML leaves out keeps its default
    ''' (0, False, Nothing or Date's default value), so callers cannot tell omitted fields from
    ''' genuine defaults.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class chiedo_elenco_progetti_per_cliente_FASTCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As cl_termopad_progetto()
            Get
                Me.RaiseExceptionIfNecessary
                ' Reading Result does not copy the array; sort or filter a copy if other handlers
                ' read the same instance.
                Return CType(Me.results(0),cl_termopad_progetto())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Result is an array here too, so a caller after one record must check that it is not Nothing
    ''' and that Length is above 0 before reading index 0, which otherwise throws.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class chiedo_progettoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As cl_termopad_progetto()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),cl_termopad_progetto())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Array of cl_termopad_immagine records; the cast rules match the project arrays: the same
    ''' object on every read, Nothing kept as Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class chiedo_immagini_per_cliente_e_progettoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As cl_termopad_immagine()
            Get
                Me.RaiseExceptionIfNecessary
                ' Items inside the array may themselves be Nothing; the cast checks only the
                ' array's type, not its elements.
                Return CType(Me.results(0),cl_termopad_immagine())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same Result type as chiedo_immagini_per_cliente_e_progetto, kept as a separate class for its
    ''' own operation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class chiedo_immagini_per_cliente_e_progettoNewCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As cl_termopad_immagine()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),cl_termopad_immagine())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Third class yielding cl_termopad_immagine(); error and cancellation are screened in the
    ''' getter exactly as in the other two.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class chiedo_immagini_per_cliente_e_progetto_generaliCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As cl_termopad_immagine()
            Get
                Me.RaiseExceptionIfNecessary
                ' On a failed call this line throws TargetInvocationException, and the exception
                ' the call reported is its InnerException.
                Return CType(Me.results(0),cl_termopad_immagine())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Unlike the listing operations, scrivo_db_piantine hands back one cl_termopad_piantina object
    ''' instead of an array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class scrivo_db_piantineCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As cl_termopad_piantina
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing in slot 0 returns Nothing, so callers that read properties off the
                ' result need a Nothing check first.
                Return CType(Me.results(0),cl_termopad_piantina)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Integer result for elimina_immagine_progetto.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class elimina_immagine_progettoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' CType of Nothing to Integer gives 0, and a boxed numeric string such as "3"
                ' converts to 3 under Option Strict Off; a non-numeric string throws
                ' InvalidCastException.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' String result for elimina_piantina_progetto; Nothing in slot 0 is returned unchanged.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class elimina_piantina_progettoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Same conversion rules as fai_login's Result: Nothing stays Nothing, a boxed
                ' number becomes its text.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' elimina_progetto also reports through a String, read with the same conversion rules as
    ''' fai_login's Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class elimina_progettoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' A cancelled call throws InvalidOperationException here rather than returning
                ' Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps a String array for ottieni_elenco_piantine_per_cliente.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ottieni_elenco_piantine_per_clienteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String()
            Get
                Me.RaiseExceptionIfNecessary
                ' Only an actual String() or Nothing casts here; another array type, such as an
                ' Object() holding strings, throws InvalidCastException rather than being
                ' converted element by element.
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps the single cl_utente record for ottieni_info_dettagliate_utente.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ottieni_info_dettagliate_utenteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As cl_utente
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the record object held in slot 0 itself, so edits made to it through one
                ' read are visible through the next.
                Return CType(Me.results(0),cl_utente)
            End Get
        End Property
    End Class
    
End Namespace
