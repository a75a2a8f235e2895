' Stores insulation layers, each with a name, position, thickness and material, and keeps the list
' in an XML file in the global temp folder named after a caller-supplied identifier. SalvaXML
' opens the file and hands a writer to WriteXml; CaricaDaXML opens it and lets ReadXml append
' Isolante objects back into the list. Both calls must receive the same identifier to meet on one
' file, and ReadXml expects elements in exactly the order WriteXml writes them.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Xml
Imports System.Drawing.Drawing2D
Imports Syncfusion.Windows.Forms
Imports TERMOLOG.Archivi


Public Class Isolante
    Private pnomestru As String
    Private pposizioneisolante As String
    Private pspessoreiso As Double
    Private pmaterialeiso As String

    Public Property Nome() As String
        Get
            Nome = pnomestru
        End Get
        Set(ByVal Value As String)
            pnomestru = Value
        End Set
    End Property

    Public Property Posizione() As String
        Get
            Posizione = pposizioneisolante
        End Get
        Set(ByVal Value As String)
            pposizioneisolante = Value
        End Set
    End Property
    Public Property Spessore() As Double
        Get
            Spessore = pspessoreiso
        End Get
        Set(ByVal _value As Double)
            pspessoreiso = _value
        End Set
    End Property
    Public Property Materiale() As String
        Get
            Materiale = pmaterialeiso
        End Get
        Set(ByVal Value As String)
            pmaterialeiso = Value
        End Set
    End Property

End Class
Public Class CollIsolante
    Inherits System.Collections.Generic.List(Of Isolante)

    Sub SalvaXML(ByVal guid_ui As String)

        Dim fileStrutture As String = System.IO.Path.Combine(ClGlobal.folderTemp, "Isolante_" & guid_ui & ".xml")

        ' The stream is closed in Finally so the file is released even if writing throws; the XML
        ' writer is closed first so its buffered output is flushed.
        Dim sw As New StreamWriter(fileStrutture)
        Try
            Dim writer As New XmlTextWriter(sw)
            Me.WriteXml(writer)

            writer.Close()
        Finally
            sw.Close()
        End Try

    End Sub

    Sub CaricaDaXML(ByVal guid_ui As String)
        On Error Resume Next

        Dim fileStrutture As String = System.IO.Path.Combine(ClGlobal.folderTemp, "Isolante_" & guid_ui & ".xml")

        Dim fi As New System.IO.FileInfo(fileStrutture)
        ' A missing file is not treated as an error: the list is left unchanged.
        If fi.Exists = False Then
            Exit Sub
        Else
            Dim sr As New StreamReader(fileStrutture)
            Dim reader As New XmlTextReader(sr)
            ' Clearing the resolver stops the reader from fetching external resources referenced
            ' by the file.
            reader.XmlResolver = Nothing
            ' Loaded items are appended to whatever the list already holds.
            Me.ReadXml(reader)

            reader.Close()
            sr.Close()
        End If

    End Sub
    Private Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        On Error Resume Next

        writer.WriteStartDocument()
        writer.WriteStartElement("DatiInput")

        ' Stores the last index, not the count: three items write 2 and an empty list writes -1,
        ' which the inclusive loop in ReadXml turns back into three and zero iterations.
        writer.WriteElementString("Strutturecount", Count - 1)
        For i As Integer = 0 To Count - 1
            writer.WriteElementString("key", i)
            writer.WriteElementString("Nome", Item(i).Nome)
            writer.WriteElementString("Posizione", Item(i).Posizione)
            writer.WriteElementString("Spessore", Item(i).Spessore)
            writer.WriteElementString("Materiale", Item(i).Materiale)

        Next
        writer.WriteEndElement()
    End Sub

    Private Sub ReadXml(ByVal reader As System.Xml.XmlReader)

        On Error Resume Next

        reader.ReadStartElement("DatiInput")
        Dim Strutturecount As Integer
        ' If this element is absent the count stays 0, so the loop still makes one pass.
        If reader.Name = "Strutturecount" Then
            Strutturecount = reader.ReadElementString("Strutturecount")
        End If

        For i = 0 To Strutturecount
            Dim lkey As Integer
            If reader.Name = "key" Then
                lkey = reader.ReadElementString("key")
            End If

            ' A record is added only when its key equals the loop index, which keeps file order
            ' and list order aligned.
            If lkey = i Then

                Dim pIso As New Isolante


                ' Each field is read only when the reader sits on that element, and
                ' ReadElementString moves past it, so a field written out of order is skipped.
                If reader.Name = "Nome" Then
                    pIso.Nome = reader.ReadElementString("Nome")
                End If


                If reader.Name = "Posizione" Then
                    pIso.Posizione = reader.ReadElementString("Posizione")
                End If

                If reader.Name = "Spessore" Then
                    ' The text is converted to Double implicitly, which Option Strict Off allows.
                    pIso.Spessore = reader.ReadElementString("Spessore")
                End If


                If reader.Name = "Materiale" Then
                    pIso.Materiale = reader.ReadElementString("Materiale")
                End If

                Me.Add(pIso)
            End If
        Next
    End Sub

End Class
