' Holds the settings of one regulation entry: zone name, terminal name, regulation type, an app
' count, a description and a number of levels, each kept in its own private field with no checks
' or side effects.
Option Strict Off
Option Explicit On

Imports System.Drawing.Drawing2D
Imports Syncfusion.Windows.Forms
Imports TERMOLOG.Archivi


Public Class Regolazione
    Private pnomeZona As String
    Private pnomeTerminale As String
    Private ptiporeg As String
    Private pnumApp As Integer

    Private pdescrizione As String

    Private pnumerodeilivelli As Integer

    Public Property NomeZona() As String
        Get
            NomeZona = pnomeZona
        End Get
        Set(ByVal _value As String)
            pnomeZona = _value
        End Set
    End Property
    ''' <summary>
    ''' NomeSI reads and writes pnomeTerminale, so the property name and the field name differ.
    ''' </summary>
    Public Property NomeSI() As String
        Get
            NomeSI = pnomeTerminale
        End Get
        Set(ByVal _value As String)
            pnomeTerminale = _value
        End Set
    End Property
    Public Property Tiporeg() As String
        Get
            Tiporeg = ptiporeg
        End Get
        Set(ByVal _value As String)
            ptiporeg = _value
        End Set
    End Property

    Public Property NumApp() As Integer
        Get
            NumApp = pnumApp
        End Get
        Set(ByVal _value As Integer)
            pnumApp = _value
        End Set
    End Property

    Public Property Descrizione() As String
        Get
            Descrizione = pdescrizione
        End Get
        Set(ByVal _value As String)
            pdescrizione = _value
        End Set
    End Property

    ''' <summary>
    ''' Backed by pnumerodeilivelli; any integer is accepted, including zero and negatives.
    ''' </summary>
    Public Property NumeroLivelliprog() As Integer
        Get
            NumeroLivelliprog = pnumerodeilivelli
        End Get
        Set(ByVal _value As Integer)
            pnumerodeilivelli = _value
        End Set
    End Property

End Class
