' Holds one CostoVAN record and moves it between the program database and its properties.
' RetrieveFromDb fetches a row by id and passes it to RecuperaDatiFromRow, which CostiVAN also
' uses when loading the whole list. WriteOnDB fills the parameters of the command supplied by
' DACostiVAN, then inserts or updates depending on whether Id is still 0.
Imports TERMOLOG.Archivi.ArchivioGenerale

Namespace Elementi
Public Class CostoVAN
    Inherits Base

    Public Const ORIGINE_APPENDICE_A As String = "UNI15459 Appendice A"

    ''' <summary>
    ''' Read once when the object is created, so a later change to Strumenti.Programma.Nome_db does
    ''' not redirect an existing instance.
    ''' </summary>
    Private nomeDB As String = Strumenti.Programma.Nome_db

    Sub New()
        MyBase.New()
        ' Id 0 marks a record not yet stored, and WriteOnDB relies on it to choose an insert.
        Id = 0
    End Sub
    'dati nel db
    Public Property VitaUtile As Integer
    Public Property Manutenzione As Decimal
    Public Property Smaltimento As Decimal

    Public Function RetrieveFromDb(IDCosto As Integer) As Boolean
        On Error Resume Next
        Dim row As DataRow = DACostiVAN.GetCosto(nomeDB, IDCosto)
        Return RecuperaDatiFromRow(row)
    End Function

    ''' <summary>
    ''' Friend so CostiVAN can fill items from the rows of one query. An error inside the Try is
    ''' logged and False is returned.
    ''' </summary>
    Friend Function RecuperaDatiFromRow(row As DataRow) As Boolean
        ' A missing row, or a table with no columns, leaves every property untouched and returns
        ' False.
        If row Is Nothing OrElse row.Table.Columns.Count = 0 Then Return False
        Try
            Me.Id = CInt(row("IDCosto"))
            'tab Generale
            Me.Nome = CStr(row("Descrizione"))
            Me.VitaUtile = CInt(row("Vita"))
            Me.Manutenzione = CDec(row("Manutenzione"))
            Me.Smaltimento = CDec(row("Smaltimento"))
            Me.RicavatoDa = CStr(row("Origine"))

        Catch ex As Exception
            Strumenti.LogWriter.Log.WriteException(ex)
            Return False
        End Try
        Return True
    End Function

    Public Function WriteOnDB() As Boolean
        On Error Resume Next
        ' Returns False only when the database file is absent. Under On Error Resume Next a later
        ' failing step is skipped, so the method still reaches Return True.
        If Not IO.File.Exists(nomeDB) Then Return False
        ' InsertNew's result becomes Id, so a second call on the same object updates instead of
        ' inserting again.
        Dim bIsNew As Boolean = Me.Id = 0
        Using commandParameters As SqlServerCe.SqlCeCommand = DACostiVAN.GetCommandParameters
            With commandParameters.Parameters
                'Tab Generale
                .Item("@Descrizione").Value = Me.Nome
                .Item("@Vita").Value = Me.VitaUtile
                .Item("@Manutenzione").Value = Me.Manutenzione
                .Item("@Smaltimento").Value = Me.Smaltimento
                .Item("@Origine").Value = Me.RicavatoDa

                If bIsNew Then
                    Me.Id = DACostiVAN.InsertNew(nomeDB, commandParameters)
                Else
                    .Item("@IDVaso").Value = Me.Id
                    DACostiVAN.Update(nomeDB, commandParameters)
                End If
            End With
        End Using
        Return True
    End Function


End Class
End Namespace
