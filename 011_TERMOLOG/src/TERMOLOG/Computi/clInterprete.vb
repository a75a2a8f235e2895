' Turns formula text lines into a computed value. Each line becomes one operation appended to a
' clFormulaComputo, built from either three space-separated tokens (operand, operator, operand) or
' a single token. Operand tokens are numbers, property names looked up in dizionarioProprietà, or
' name(arg) forms whose operator comes from clOperazione.operatoreDaStringa. A LINK form reads the
' risultato of an earlier line by its 1-based position, so line order matters. interpreta must run
' before risultato means anything.
Imports System.Linq.Expressions
Namespace TERMOLOG.Computi
Public Class clInterprete

    Public Property GUIDIntervento As String

    Public formulaString As List(Of String) 'lista delle righe della formula, come sono scritte sulla form
    Private formula As clFormulaComputo
    ''' <summary>
    ''' Codes are lowercased before lookup, so keys must be stored in lowercase to be found.
    ''' </summary>
    Public dizionarioProprietà As Dictionary(Of String, Single) 'valori delle proprietà associate alla formula
    ''' <summary>
    ''' Gives 0, the Single default, while no formula has been built yet.
    ''' </summary>
    Public ReadOnly Property risultato As Single
        Get
            Dim res As Single
            If Not IsNothing(formula) Then
                res = formula.risultato

            End If
            Return res
        End Get
    End Property
    Public Sub New(formulaStr As List(Of String), dizionarioProprietà As Dictionary(Of String, Single))
        Me.formulaString = formulaStr
        Me.dizionarioProprietà = dizionarioProprietà
    End Sub
    ''' <summary>
    ''' Each call replaces any previous formula and rebuilds it from formulaString in list order. A
    ''' link can only reach lines already added.
    ''' </summary>
    Public Sub interpreta()

        formula = New clFormulaComputo

        For Each riga As String In formulaString
            interpretaRiga(riga)
        Next
        ' calcola leaves the last operation's risultato as the formula result.
        formula.calcola()

    End Sub

    ''' <summary>
    ''' Example: "tot * 0.5" with tot = 10 in the dictionary gives operands 10 and 0.5, combined by
    ''' the operator mapped from "*". The operation is resolved and then appended.
    ''' </summary>
    Private Sub interpretaRiga(riga As String)
        Try
            ' Only single spaces separate tokens. "tot  * 0.5" yields four tokens, matches neither
            ' branch, and adds nothing.
            Dim righeDivise() As String = riga.Split(" ")
            Dim sOperando1, sOperando2, sOperatore As String
            Dim operando1, operando2 As Single
            If righeDivise.Length = 3 Then
                'formula con 3 parametri. es. (sottotot * 0.5)

                sOperando1 = righeDivise(0)
                sOperatore = righeDivise(1)
                sOperando2 = righeDivise(2)

                Dim operazioneNumero1 As clOperazione
                Dim operazioneNumero2 As clOperazione
                Dim operazione As clOperazione

                'prendo il 1° numero
                If isUnario(sOperando1) Then
                    'righe del tipo: righe(x)
                    Dim tmp() As String = sOperando1.Split("(")
                    ' For a token like name(3), "3)" loses its ")" and 3 - 1 selects
                    ' formula.operazioni(2). An index past the list throws, which is caught below.
                    If clOperazione.operatoreDaStringa(tmp(0)) = clOperazione.E_OPERATORE.LINK Then
                        'righe del tipo: righe(x) con x = riferimento ad un altra riga
                        operazioneNumero1 = New clOperazione(clOperazione.E_OPERATORE.LINK, formula.operazioni(CInt(Val(tmp(1).Replace(")", "")) - 1)).risultato, 0)

                    Else
                        ' The parenthesised argument is read as a number or property, and the
                        ' second parameter is 0.
                        operazioneNumero1 = New clOperazione(clOperazione.operatoreDaStringa(tmp(0)), interpretaCodice(tmp(1).Replace(")", "")), 0)
                    End If
                    ' The nested operation is only resolved for its value and is never appended,
                    ' so it takes no line index.
                    operazioneNumero1.risolvi()
                    operando1 = operazioneNumero1.risultato
                Else
                    'altrimenti è una normalizzazione del tipo: proprietà*2
                    operando1 = interpretaCodice(sOperando1)
                End If
                'prendo il 2° numero
                If isUnario(sOperando2) Then

                    Dim tmp() As String = sOperando2.Split("(")
                    If clOperazione.operatoreDaStringa(tmp(0)) = clOperazione.E_OPERATORE.LINK Then
                        'righe del tipo: righe(x) con x = riferimento ad un altra riga
                        operazioneNumero2 = New clOperazione(clOperazione.E_OPERATORE.LINK, formula.operazioni(CInt(Val(tmp(1).Replace(")", "")) - 1)).risultato, 0)
                    Else
                        operazioneNumero2 = New clOperazione(clOperazione.operatoreDaStringa(tmp(0)), interpretaCodice(tmp(1).Replace(")", "")), 0)
                    End If
                    operazioneNumero2.risolvi()
                    operando2 = operazioneNumero2.risultato
                Else
                    'altrimenti è una proprietà
                    operando2 = interpretaCodice(sOperando2)
                End If
                operazione = New clOperazione(clOperazione.operatoreDaStringa(sOperatore), operando1, operando2)

                ' Resolved before storing so that later link lines can read its risultato.
                formula.aggiungiOperazione(operazione, True)
            ElseIf righeDivise.Length = 1 Then
                'formula semplice... in singola parola. I casi possibili sono:
                ' tot, specie, rifG() , rifM() 
                righeDivise = riga.Split("(")
                Dim operazioneProp As clOperazione
                ' With no "(" the word must be a number or property, stored as a VALORE operation.
                If righeDivise.Length = 1 Then

                    'accettabile solo se è una proprietà
                    operando1 = interpretaCodice(righeDivise(0))
                    operazioneProp = New clOperazione(clOperazione.E_OPERATORE.VALORE, operando1, 0)
                Else
                    sOperatore = righeDivise(0)
                    sOperando1 = righeDivise(1).Replace(")", "")
                    operando1 = interpretaCodice(sOperando1)
                    ' interpretaCodice above has already run on the argument, but a link ignores
                    ' that value and uses Val(sOperando1) as the line index.
                    If clOperazione.operatoreDaStringa(righeDivise(0)) = clOperazione.E_OPERATORE.LINK Then
                        'riga del tipo: righe(1)
                        operazioneProp = New clOperazione(clOperazione.E_OPERATORE.LINK, formula.operazioni(CInt(Val(sOperando1) - 1)).risultato, 0)

                    Else
                        'riga del tipo qta(..)
                        operazioneProp = New clOperazione(clOperazione.operatoreDaStringa(sOperatore), operando1, 0)
                    End If

                End If
                formula.aggiungiOperazione(operazioneProp, True)
            End If
        Catch ex As Exception
            ' A failing line adds no operation, so later operations sit one position earlier than
            ' their written line numbers.
            Console.WriteLine("Errore: " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Any "(" anywhere in the token counts as a function-style operand.
    ''' </summary>
    Private Function isUnario(op As String) As Boolean
        If op.Contains("(") Then
            Return True
        End If
        Return False

    End Function
    ''' <summary>
    ''' Numeric text goes through CSng. Unknown property names return 0 because res keeps its
    ''' default.
    ''' </summary>
    Private Function interpretaCodice(codice As String) As Single
        Dim res As Single

        If IsNumeric(codice) Then
            'è = a un intero allora operazione tra prorietà e numero. es. tot*10
            res = CSng(codice)
        Else
            'è una proprietà. es. tot*volume
            If dizionarioProprietà.ContainsKey(codice.ToLower) Then
                res = dizionarioProprietà(codice.ToLower)
            Else

            End If
        End If
        Return res

    End Function
End Class
End Namespace
