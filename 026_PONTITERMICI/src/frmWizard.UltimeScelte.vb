' Remembers the last structure id chosen for each pair of thermal-bridge type and section, in the
' LiteDB file pontifem.db in the program's INI folder. SalvaUltimeScelte writes one record per
' pair, and LeggiUltimeScelte reads it back. Each call opens and closes the database itself, so
' the calls need no set order.
Imports System.ComponentModel, System.IO
Imports LiteDB
Imports TERMOLOG.Archivi.PontiTermici
Imports TERMOLOG.Strumenti

Partial Public Class frmWizard
    Inherits RensaTra.LogicalForm


#Region "Ultima Scelta"

    Public Sub LeggiUltimeScelte(_tipoPonte As E_ARCHETIPO_PONTE_TERMICO, _sezione As E_SEZIONE, ByRef id As Integer)

        ' Zero comes back through the ByRef id when no record matches or when the query throws.
        id = 0
        Dim path As String = System.IO.Path.Combine(Programma.Folder_INI(), "pontifem.db")

        Using db As LiteDatabase = New LiteDatabase(path)

            Dim col As ILiteCollection(Of UltimaScelta) = db.GetCollection(Of UltimaScelta)()
            col.EnsureIndex("tipoPonte")

            Try
                ' Only the first match is used, because saving keeps one record per pair.
                Dim s = col.Query().Where(Function(x) x.tipoPonte = _tipoPonte And x.sezione = _sezione).FirstOrDefault()
                If (s IsNot Nothing) Then
                    id = s.idStruttura
                End If

            Catch ex As Exception

            End Try

        End Using

    End Sub

    Public Sub SalvaUltimeScelte(_tipoPonte As E_ARCHETIPO_PONTE_TERMICO, _sezione As E_SEZIONE, id As Integer)

        Dim path As String = System.IO.Path.Combine(Programma.Folder_INI(), "pontifem.db")

        Using db As LiteDatabase = New LiteDatabase(path)

            Dim col As ILiteCollection(Of UltimaScelta) = db.GetCollection(Of UltimaScelta)()
            col.EnsureIndex("tipoPonte")

            ' Reusing the found record keeps its _id, so Upsert updates it instead of adding a
            ' duplicate for the same pair.
            Dim s = col.Query().Where(Function(x) x.tipoPonte = _tipoPonte And x.sezione = _sezione).FirstOrDefault()
            If (s Is Nothing) Then s = New UltimaScelta
            s.tipoPonte = _tipoPonte
            s.sezione = _sezione
            s.idStruttura = id

            col.Upsert(s)

        End Using

    End Sub

#End Region


    Private Sub btnCarica_Load(sender As Object, e As System.EventArgs) Handles btnVelux.Load

    End Sub

End Class

Public Enum E_SEZIONE
    E_STRUTTURA_1
    E_STRUTTURA_2
    E_STRUTTURA_3
    E_BALCONE
    E_MURETTO 'solo balconi
    E_VETRO 'solo balconi
End Enum

''' <summary>
''' The stored record, keyed by tipoPonte plus sezione, with idStruttura as the remembered choice.
''' </summary>
Public Class UltimaScelta
    Public Property _id As ObjectId
    Public Property idStruttura As Integer
    Public Property tipoPonte As E_ARCHETIPO_PONTE_TERMICO = CType(16, E_ARCHETIPO_PONTE_TERMICO)
    Public Property sezione As E_SEZIONE = E_SEZIONE.E_STRUTTURA_1
End Class
