' Declares the callback signatures and one shared enumeration used when exchanging data with an
' XML web service. Each delegate takes the sender and a typed completion-arguments object, which
' is how a handler learns the outcome of an asynchronous service operation once it finishes. The
' enumeration carries XmlSerializer attributes for the service's XML namespace, so its member
' names are exchanged as text.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace it.logical.www
    
    ''' <summary>
    ''' A handler with this signature receives the sender and the matching completion arguments;
    ''' because it is a Sub, the outcome travels in e rather than as a return value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub Community_DeleteElementoCompletedEventHandler(ByVal sender As Object, ByVal e As Community_DeleteElementoCompletedEventArgs)
    
    ''' <summary>
    ''' XmlSerializer writes these values as their member names inside the given namespace, so a
    ''' rename here must match the service's schema or reading and writing fail.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.softwarehouse.example/WsCloud/")>  _
    Public Enum E_TIPO_ELEMENTI
        
        ''' <summary>
        ''' Implicit value 0, followed by 1 and 2; only the names cross the wire, not these numbers.
        ''' </summary>
        CreatiDaMe
        
        CreatiPerMe
        
        Tutti
    End Enum
    
    ''' <summary>
    ''' The Elementi delegates below share the same sender-plus-arguments form, each paired with its
    ''' own arguments type so that a handler gets a strongly typed result for that one operation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub Elementi_AddCompletedEventHandler(ByVal sender As Object, ByVal e As Elementi_AddCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub Elementi_AddNewCompletedEventHandler(ByVal sender As Object, ByVal e As Elementi_AddNewCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub Elementi_EliminaCompletedEventHandler(ByVal sender As Object, ByVal e As Elementi_EliminaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub Elementi_EsisteConGUIDCompletedEventHandler(ByVal sender As Object, ByVal e As Elementi_EsisteConGUIDCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub Elementi_EsisteConNomeCompletedEventHandler(ByVal sender As Object, ByVal e As Elementi_EsisteConNomeCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub Elementi_GetElencoCompletedEventHandler(ByVal sender As Object, ByVal e As Elementi_GetElencoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub Elementi_GetElenco_IOCompletedEventHandler(ByVal sender As Object, ByVal e As Elementi_GetElenco_IOCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub Elementi_GetElenco_TUTTICompletedEventHandler(ByVal sender As Object, ByVal e As Elementi_GetElenco_TUTTICompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub Elementi_GetModificatiCompletedEventHandler(ByVal sender As Object, ByVal e As Elementi_GetModificatiCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub Elementi_GetModificatiFromIDSCompletedEventHandler(ByVal sender As Object, ByVal e As Elementi_GetModificatiFromIDSCompletedEventArgs)
    
End Namespace
