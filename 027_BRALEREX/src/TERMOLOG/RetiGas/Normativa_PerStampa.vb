' Fills the standards section of a gas network report. Check-box fields in a Word template get an
' "X" or a blank, depending on the loss calculation method chosen for the network and on the
' standards its appliances follow. Stampa loads the template, scans every tree node for appliances
' and sets the chapter number and the four marks. It then adds header and footer and saves the
' document under the temporary folder. The Try/Finally disposes the text control even when a step
' throws, and the exception then reaches the caller.
Imports TXTextControl
Imports BRALEREX.Strumenti
Imports BRALEREX.Archivi
Imports Newtonsoft.Json

Namespace TERMOLOG.RetiGas
Public Class Normativa_PerStampa

    Private p_Capitolo As String
    Private p_cartellaTEMP As String
    Private settings As New JsonSerializerSettings()
    Private _tv As TreeView

    Private _nomeTemplate As String = ""
    Private _nomeFileFinale As String
    Private _datigenerali As ctrDatiGenerali
    ReadOnly Property nomeFileFinale As String
        Get
            Return _nomeFileFinale
        End Get
    End Property

    Public Function nomeTemplate() As String
        Return IO.Path.Combine(Programma.Folder_Templates, "GAS_Relazione_dim_riferimenti_3.docx")
    End Function

    Public Sub New(cartellaTEMP As String, tv As TreeView, datigenerali As ctrDatiGenerali, Optional ByVal capitolo As String = "")
        On Error Resume Next
        _tv = tv
        _datigenerali = datigenerali

        If capitolo = "" Then capitolo = "1"
        p_Capitolo = capitolo
        p_cartellaTEMP = cartellaTEMP

        _nomeTemplate = nomeTemplate()
        _nomeFileFinale = IO.Path.Combine(p_cartellaTEMP, "Scheda_normativa.doc")


    End Sub

    ''' <summary>
    ''' Collects every node in depth-first pre-order, each parent before its children.
    ''' </summary>
    Private Function GetAllNodes() As List(Of TreeNode)
        Dim ris As New List(Of TreeNode)
        For i As Integer = 0 To _tv.Nodes.Count - 1
            GetAllNodes(_tv.Nodes(i), ris)
        Next
        Return ris
    End Function

    Private Sub GetAllNodes(ByVal subRoot As TreeNode, ByVal allNodes As List(Of TreeNode))
        If (subRoot Is Nothing) Then Return
        allNodes.Add(subRoot)
        For i As Integer = 0 To subRoot.Nodes.Count - 1
            GetAllNodes(subRoot.Nodes(i), allNodes)
        Next
    End Sub
    Public Sub Stampa()
        Dim tx As New TXTextControl.TextControl
        Try
        tx.CreateControl()

        CaricaFile(tx, _nomeTemplate, False)
        ' The first root node must carry the meter object.
        Dim cont As tContatore = _tv.Nodes(0).Tag
        Dim g As c_gas = cont.gas
        Dim all As List(Of TreeNode) = GetAllNodes()
        Dim allut As New List(Of TreeNode)
        Dim patate_UNI11528 As Boolean
        Dim patate_UNI7129 As Boolean

        For Each x As TreeNode In all
            Dim cIN As tElemento = x.Tag

            ' Each appliance sets one of the two flags from its UNI7129 setting, so a network with
            ' both kinds of appliance marks both standards.
            If TypeOf cIN Is tUtilizzatore Or TypeOf cIN Is tCaldaia Or TypeOf cIN Is tCucina Or TypeOf cIN Is tScaldabagno Or TypeOf cIN Is tStufa Then
                If CType(cIN, tCaldaia).UNI7129 Then
                    patate_UNI7129 = True
                Else
                    patate_UNI11528 = True
                End If
                allut.Add(x)

            End If
        Next

        Dim FieldsE As TextFieldCollectionBase.TextFieldEnumerator = tx.ApplicationFields.GetEnumerator()
        While FieldsE.MoveNext()
            Dim applicationField As ApplicationField = DirectCast(FieldsE.Current, ApplicationField)

            ' Field names are compared upper-cased; a field that matches no case keeps its
            ' template text.
            Select Case applicationField.Parameters(0).ToUpper
                Case "ncap".ToUpper
                    applicationField.Text = p_Capitolo

                Case "CalcPerdColebrook_SI".ToUpper
                    ' The two calculation-method fields are complementary: exactly one of them
                    ' gets "X" and the other a blank.
                    If laReteGas.perditeColebrook Then
                        applicationField.Text = "X"
                    Else
                        applicationField.Text = " "
                    End If
                Case "CalcPerdUNI7129_SI".ToUpper
                    If Not laReteGas.perditeColebrook Then
                        applicationField.Text = "X"
                    Else
                        applicationField.Text = " "
                    End If
                Case "VerUni7129_SI".ToUpper

                    ' Marked when at least one appliance follows UNI7129.
                    If patate_UNI7129 Then
                        applicationField.Text = "X"
                    Else
                        applicationField.Text = " "
                    End If

                Case "VerUni11528_SI".ToUpper

                    If patate_UNI11528 Then
                        applicationField.Text = "X"
                    Else
                        applicationField.Text = " "
                    End If


            End Select

        End While
        Aggiungi_Intestazione_PieDiPagina(tx, True, "")
        SalvaDOC(tx, _nomeFileFinale)
        Finally
            tx.Dispose()
        End Try
    End Sub
End Class
End Namespace
