' Holds the data entered for a "PIN 4" form (activity address, up to ten activity categories, two
' exception requests, payment details and five fee rows) and stores it as XML in the temp folder.
' Registra writes the current instance to PIN4.xml, and the shared Carica reads that same file
' back, so both methods must keep the same path.
Imports TERMOLOG.Archivi
Imports LOGICAL_Strumenti.Utility

<Serializable(), Xml.Serialization.XmlRoot(namespace:="PIN4")>
Public Class clPIN4 : Inherits clPIN
    Public Property Attivita As String
    Public Property Attivita_Indirizzo As String
    Public Property Attivita_Civico As String
    Public Property Attivita_CAP As String
    Public Property Attivita_Comune As String
    Public Property Attivita_Provincia As String
    Public Property Attivita_telefono As String
    ''' <summary>
    ''' Boolean fields start as False on a new instance, so an unsaved form reads as "not selected".
    ''' </summary>
    Public Property Deroga1 As Boolean
    Public Property Attivita1_Categoria As String

    Public Property Attivita2_Categoria As String

    Public Property Attivita3_Categoria As String
    Public Property Attivita4_Categoria As String
    Public Property Attivita5_Categoria As String
    Public Property Attivita6_Categoria As String
    Public Property Attivita7_Categoria As String
    Public Property Attivita8_Categoria As String

    Public Property Attivita9_Categoria As String
    Public Property Attivita10_Categoria As String
    Public Property Deroga2 As Boolean
    Public Property Deroga_Disposizione As String
    Public Property Deroga_Articolo As String
    Public Property Deroga_Descrizione As String
    Public Property Deroga_Caratteristiche As String
    Public Property Deroga_Valutazione As String
    Public Property Deroga_Misure As String
    Public Property Deroga2_Disposizione As String
    Public Property Deroga2_Articolo As String
    Public Property Deroga2_Descrizione As String
    Public Property Deroga2_Caratteristiche As String
    Public Property Deroga2_Valutazione As String
    Public Property Deroga2_Misure As String
    Public Property RTV As Boolean
    Public Property Deroga_nFascicoli As String
    Public Property Deroga_nElaborati As String
    Public Property Versamento As String
    ''' <summary>
    ''' Unlike Data_istanza, which is a String, this is a Date, so a new instance holds
    ''' Date.MinValue rather than an empty value.
    ''' </summary>
    Public Property Data_Versamento As Date
    Public Property Tesoreria_Versamento As String
    Public Property Totale_Versamento As String
    Public Property Deroga_Nattivita As String
    Public Property Categoria As String
    Public Property Ricorso As Boolean
    Public Property Euro_attivita As String
    Public Property Deroga2_Nattivita As String
    Public Property Categoria2 As String
    Public Property Ricorso2 As Boolean
    Public Property Euro2_attivita As String
    Public Property Deroga3_Nattivita As String
    Public Property Categoria3 As String
    Public Property Ricorso3 As Boolean
    Public Property Euro3_attivita As String
    Public Property Deroga4_Nattivita As String
    Public Property Categoria4 As String
    Public Property Ricorso4 As Boolean
    Public Property Euro4_attivita As String
    Public Property Deroga5_Nattivita As String
    Public Property Categoria5 As String
    Public Property Ricorso5 As Boolean
    Public Property Euro5_attivita As String
    Public Property Euro6 As String
    Public Property Euro7 As String

    Public Property Istanza_pagine As String

    Public Property Data_istanza As String

    ''' <summary>
    ''' Passes the label "PIN 4" to clPIN. A public parameterless constructor is also what
    ''' reflection-based deserialization needs to create the object.
    ''' </summary>
    Public Sub New()
        MyBase.New("PIN 4")
    End Sub

    ''' <summary>
    ''' Overwrites the same fixed file on every call, so the temp folder only ever holds the latest
    ''' saved PIN 4.
    ''' </summary>
    Public Sub Registra()
        Dim Pin4 As String = System.IO.Path.Combine(clGlobal.folderTemp, "PIN4.xml")
        Serializzatore.Serializzatore.Serialize(Me, Pin4)
    End Sub

    ''' <summary>
    ''' When no file exists yet, it returns a fresh empty instance instead of Nothing, so callers
    ''' can use the result without a null check in that case.
    ''' </summary>
    Public Shared Function Carica() As clPIN4
        Dim Pin4 As String = System.IO.Path.Combine(clGlobal.folderTemp, "PIN4.xml")
        If Not IO.File.Exists(Pin4) Then
            Return New clPIN4
        End If
        Return Serializzatore.Serializzatore.DeSerialize(GetType(clPIN4), Pin4)
    End Function
End Class
