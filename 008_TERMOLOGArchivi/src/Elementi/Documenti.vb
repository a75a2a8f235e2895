' Keeps the list of files linked to one archive element, and loads or saves that list in the
' Link_File table of a SQL CE database. The rows are keyed by a table key, which dammiTabella
' derives from the element kind, and by the element id. readFromDB adds rows to the list.
' writeFromDB replaces every stored row for the element with the current list.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Strumenti

Namespace Elementi
  Public Class Documento
    Public Property Nome As String
    Public Property NomeFile As String

    Public Sub New()

    End Sub

    ''' <summary>
    ''' The file name comes first and the display name second; readFromDB depends on this order when
    ''' it passes column 0 (nomefile) and then column 1 (nome).
    ''' </summary>
    Public Sub New(_NomeFile As String, _Nome As String)
      Me.Nome = _Nome
      Me.NomeFile = _NomeFile
    End Sub

  End Class

  Public Class Documenti
    Inherits System.Collections.Generic.List(Of Documento)

    Public Enum E_ELEMENTO
      E_DATIGENERALI = 0
      E_PONTI_TERMICI = 1
      E_COMUNI = 2
      E_FINESTRE = 3
      E_PAVIMENTI = 4
      E_PRECALCOLATE = 5
      E_PARETI = 6
      E_COPERTURE = 7
      E_VETRI = 8
      E_PORTE = 9
      E_MATERIALI = 10
      E_PAVIMENTOSUTERRENO = 11
      E_GENERATORE = 12
      E_OPACHE = 13
      ' named by 021's thermal-bridge window (the documents box before a bridge is shown)
      NESSUNO = 14
    End Enum

    Public Sub New()
      MyBase.New()
    End Sub

    ''' <summary>
    ''' Rows are added to whatever the list already holds, sorted by name. Any failing statement is
    ''' skipped and the next one runs, so a failed read can leave the list empty or partly filled.
    ''' </summary>
    Public Sub readFromDB(nomeDB As String, idElemento As Integer,
                      tipoElemento As E_ELEMENTO)
      On Error Resume Next

      Dim tabella As String = ""
      tabella = dammiTabella(tipoElemento)

      Dim conn As SqlCeConnection = clHelperDBSqlCE.getConnection(nomeDB)

      Using cmd As SqlCeCommand = conn.CreateCommand()
        cmd.CommandText = String.Format("SELECT nomefile,nome FROM Link_File WHERE Tabella='{0}' AND idElemento={1} ORDER BY Nome",
                                        tabella, idElemento.ToString())
        Dim reader As SqlCeDataReader = cmd.ExecuteReader

        Do While reader.Read
          Me.Add(New Documento(CStr(reader.Item(0)), CStr(reader.Item(1))))
        Loop
        reader.Close()

      End Using
      conn.Close()

    End Sub

    Public Sub writeFromDB(nomeDB As String, idElemento As Integer,
                      tipoElemento As E_ELEMENTO)

      On Error Resume Next

      Dim tabella As String = ""
      tabella = dammiTabella(tipoElemento)

      Dim conn As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)

      ' Pulisco!
      Using cmd As SqlCeCommand = conn.CreateCommand()
        ' Every existing link for the element is deleted first, so after the inserts the table
        ' holds exactly the current list. An empty list just clears the element's links.
        cmd.CommandText = String.Format("DELETE FROM Link_File WHERE Tabella='{0}' AND idElemento={1}",
                                        tabella, idElemento.ToString())
        cmd.ExecuteNonQuery()

        For Each d As Documento In Me
          cmd.CommandText = "INSERT INTO Link_File (tabella,idelemento,nome,nomefile) VALUES (@tabella,@idelemento,@nome,@nomefile)"
          ' The same command is reused for every row, so the previous row's parameters must be
          ' removed before new ones are added.
          cmd.Parameters.Clear()
          cmd.Parameters.AddWithValue("@tabella", If(tabella, ""))
          cmd.Parameters.AddWithValue("@idelemento", idElemento)
          cmd.Parameters.AddWithValue("@nome", If(d.Nome, ""))
          cmd.Parameters.AddWithValue("@nomefile", If(d.NomeFile, ""))
          cmd.ExecuteNonQuery()
        Next d

      End Using
      conn.Close()

    End Sub

    ''' <summary>
    ''' Nine of the fifteen kinds have a case, and E_PAVIMENTOSUTERRENO uses the key "Pavimenti".
    ''' Any other kind returns Nothing, which both queries then treat as an empty table key.
    ''' </summary>
    Private Shared Function dammiTabella(tipoElemento As E_ELEMENTO) As String

      Select Case tipoElemento
        Case E_ELEMENTO.E_COMUNI
          Return "Comuni"
        Case E_ELEMENTO.E_FINESTRE
          Return "Finestre"
        Case E_ELEMENTO.E_MATERIALI
          Return "Materiali"
        Case E_ELEMENTO.E_PAVIMENTOSUTERRENO
          Return "Pavimenti"
        Case E_ELEMENTO.E_PONTI_TERMICI
          Return "PontiTermici"
        Case E_ELEMENTO.E_DATIGENERALI
          Return "Relazione"
        Case E_ELEMENTO.E_GENERATORE
          Return "Caldaie"
        Case E_ELEMENTO.E_OPACHE
          Return "Struttura"
        Case E_ELEMENTO.E_PRECALCOLATE
          Return "Precalcolate"

      End Select

      Return Nothing
    End Function

  End Class
End Namespace
