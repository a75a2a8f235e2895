''' <summary>
''' Holds the plant table: eight lists, all with TabellaImpiantiRiscJSON as row type whatever the
''' group name, plus energy strings suffixed H, W, C, V, L and T. The lists are created with the
''' object. Each row carries three GUID strings, a category, descriptive strings and three flags,
''' and its full constructor turns a Nothing year or cadastral code into an empty string.
''' </summary>
Public Class TabellaImpiantiJSON
    Public risc As New List(Of TabellaImpiantiRiscJSON)
    Public raff As New List(Of TabellaImpiantiRiscJSON)
    Public acs As New List(Of TabellaImpiantiRiscJSON)
    Public fer As New List(Of TabellaImpiantiRiscJSON)
    Public tras As New List(Of TabellaImpiantiRiscJSON)
    Public vent As New List(Of TabellaImpiantiRiscJSON)
    Public ill As New List(Of TabellaImpiantiRiscJSON)
    Public com As New List(Of TabellaImpiantiRiscJSON)
    ''' <summary>
    ''' ems, epren and epnren exist for H, W and C; V, L and T have only epren and epnren.
    ''' </summary>
    Public emsH As String
    Public eprenH As String
    Public epnrenH As String

    Public emsW As String
    Public eprenW As String
    Public epnrenW As String

    Public emsC As String
    Public eprenC As String
    Public epnrenC As String

    Public eprenV As String
    Public epnrenV As String

    Public eprenL As String
    Public epnrenL As String

    Public eprenT As String
    Public epnrenT As String
    ''' <summary>
    ''' This cened flag is separate from APE_generali.cened; nothing here keeps the two equal.
    ''' </summary>
    Public cened As Boolean
    Public noSincro As Boolean
End Class

Public Class TabellaImpiantiRiscJSON
    Public GUID_GEN As String
    Public GUID_CEN As String
    Public GUID_REV As String
    Public categoria As Integer
    Public tipo As String
    Public annoInstallazione As String
    Public annoManutenzione As String
    Public codiceCatasto As String
    Public vettore As String
    Public potenzaNom As String
    Public checked As Boolean
    Public bloccato As Boolean
    Public noInput As Boolean
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Parameter order differs from field order: GUID_REV comes last as optional guidRev,
    ''' defaulting to an empty string, so a call with twelve arguments still binds.
    ''' </summary>
    Public Sub New(GUID_GEN As String, GUID_CEN As String, categoria As Integer, tipo As String, annoInstallazione As String, annoManutenzione As String, codiceCatasto As String, vettore As String, potenzaNom As String, checked As Boolean, bloccato As Boolean, noInput As Boolean, Optional guidRev As String = "")
        Me.GUID_GEN = GUID_GEN
        Me.GUID_CEN = GUID_CEN
        Me.GUID_REV = guidRev
        Me.categoria = categoria
        Me.tipo = tipo
        ' Only the two years and codiceCatasto are normalized: passing Nothing for
        ' annoManutenzione stores "", while tipo, vettore and potenzaNom keep Nothing as given.
        If Not IsNothing(annoInstallazione) Then
            Me.annoInstallazione = annoInstallazione
        Else
            Me.annoInstallazione = ""
        End If
        If Not IsNothing(annoManutenzione) Then
            Me.annoManutenzione = annoManutenzione
        Else
            Me.annoManutenzione = ""
        End If
        If Not IsNothing(codiceCatasto) Then
            Me.codiceCatasto = codiceCatasto
        Else
            Me.codiceCatasto = ""
        End If
        Me.vettore = vettore
        Me.potenzaNom = potenzaNom
        Me.checked = checked
        Me.bloccato = bloccato
        Me.noInput = noInput
    End Sub
End Class
