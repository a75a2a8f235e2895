' Builds JSON text by hand in a shared StringBuilder from the tables of a SQL Server CE
' connection. Each section method runs a SELECT and writes a quoted key followed by an array of
' row objects. Machines, phases, tools and the Cantiere record also get nested arrays from linked
' tables. Every column goes through riga, which either appends a `"name": value` pair and returns
' True, or appends nothing and returns False; callers use that result to decide whether to add the
' comma and newline. The section methods add no separator before or after themselves, so whoever
' combines sections must insert the commas between them.
Imports System.Data.SqlServerCe
Imports Newtonsoft

Namespace My
Partial Friend Class MyApplication
    ''' <summary>
    ''' Writes the "Comune" key with an array holding at most one object, because the row is read
    ''' with If rather than While.
    ''' </summary>
    Private Shared Sub Comune(s As System.Text.StringBuilder, cnn As SqlCeConnection)
        Dim cmd = cnn.CreateCommand
        cmd.CommandText = "SELECT *  FROM Comune ORDER BY DataCreazione DESC"
        Dim rs = cmd.executereader
        s.AppendLine($"""Comune"": [")
        Dim f = False
        ' Rows are sorted by DataCreazione descending, so the single row read is the one with the
        ' latest DataCreazione; with no rows the array is written empty as "[]".
        If rs.Read Then
            If f Then s.Append(",")
            f = True
            s.Append("{")
            For i = 0 To rs.FieldCount - 1
                ' When riga skips a column, Continue For also skips that column's comma and
                ' newline, so the previous field's trailing comma stays in place.
                If Not riga(rs, i, s) Then Continue For
                If i < rs.FieldCount - 1 Then s.Append(",")
                s.AppendLine()
            Next
            ' AppendLine ends each field with a two-character CR LF, so index Length-3 is the
            ' character just before it. Example: columns id, nome, immagine give `"nome": "x",`
            ' plus CR LF, then immagine is skipped; the comma at Length-3 becomes a space, leaving
            ' valid JSON.
            If s(s.Length - 3) = "," Then s(s.Length - 3) = " "
            s.Append("}")
        End If
        s.AppendLine("]")
    End Sub
    ''' <summary>
    ''' Serializes every row of the table named by nome, which is joined straight into the SQL text.
    ''' Set singolo True to omit the brackets; the output is then a single JSON value only when the
    ''' table yields at most one row.
    ''' </summary>
    Private Shared Sub generico(nome As String, s As System.Text.StringBuilder, cnn As SqlCeConnection, Optional singolo As Boolean = False)
        Dim cmd = cnn.CreateCommand
        cmd.CommandText = "SELECT *  FROM " & nome
        Dim rs = cmd.executereader
        s.AppendLine($"""{nome}"": ")
        If Not singolo Then s.Append("[")
        Dim f = False
        ' Flag f is False only before the first row, so commas go between objects and never before
        ' the first one.
        While rs.Read
            If f Then s.Append(",")
            f = True
            s.Append("{")
            For i = 0 To rs.FieldCount - 1
                If Not riga(rs, i, s) Then Continue For
                If i < rs.FieldCount - 1 Then s.Append(",")
                s.AppendLine()
            Next
            If s(s.Length - 3) = "," Then s(s.Length - 3) = " "
            s.Append("}")
        End While
        ' No line break is appended after the closing bracket, unlike the other section methods.
        If Not singolo Then s.Append("]")
    End Sub
    ''' <summary>
    ''' Same row-to-object pattern as generico, with the "DPI" key fixed and the array always
    ''' bracketed.
    ''' </summary>
    Private Shared Sub DPI(s As System.Text.StringBuilder, cnn As SqlCeConnection)
        Dim cmd = cnn.CreateCommand
        cmd.CommandText = "SELECT *  FROM DPI"
        Dim rs = cmd.executereader
        s.AppendLine($"""DPI"": [")
        Dim f = False
        While rs.Read
            If f Then s.Append(",")
            f = True
            s.Append("{")
            For i = 0 To rs.FieldCount - 1
                If Not riga(rs, i, s) Then Continue For
                If i < rs.FieldCount - 1 Then s.Append(",")
                s.AppendLine()
            Next
            If s(s.Length - 3) = "," Then s(s.Length - 3) = " "
            s.Append("}")
        End While
        s.AppendLine("]")
    End Sub
    ''' <summary>
    ''' Same row-to-object pattern, writing every row of Imprese under the "Imprese" key.
    ''' </summary>
    Private Shared Sub Imprese(s As System.Text.StringBuilder, cnn As SqlCeConnection)
        Dim cmd = cnn.CreateCommand
        cmd.CommandText = "SELECT *  FROM Imprese"
        Dim rs = cmd.executereader
        s.AppendLine($"""Imprese"": [")
        Dim f = False
        While rs.Read
            If f Then s.Append(",")
            f = True
            s.Append("{")
            For i = 0 To rs.FieldCount - 1
                If Not riga(rs, i, s) Then Continue For
                If i < rs.FieldCount - 1 Then s.Append(",")
                s.AppendLine()
            Next
            If s(s.Length - 3) = "," Then s(s.Length - 3) = " "
            s.Append("}")
        End While
        s.AppendLine("]")
    End Sub
    ''' <summary>
    ''' Same row-to-object pattern, writing every row of Apprestamenti under the "Apprestamenti"
    ''' key.
    ''' </summary>
    Private Shared Sub Apprestamenti(s As System.Text.StringBuilder, cnn As SqlCeConnection)
        Dim cmd = cnn.CreateCommand
        cmd.CommandText = "SELECT *  FROM Apprestamenti"
        Dim rs = cmd.executereader
        s.AppendLine($"""Apprestamenti"": [")
        Dim f = False
        While rs.Read
            If f Then s.Append(",")
            f = True
            s.Append("{")
            For i = 0 To rs.FieldCount - 1
                If Not riga(rs, i, s) Then Continue For
                If i < rs.FieldCount - 1 Then s.Append(",")
                s.AppendLine()
            Next
            If s(s.Length - 3) = "," Then s(s.Length - 3) = " "
            s.Append("}")
        End While
        s.AppendLine("]")
    End Sub
    ''' <summary>
    ''' For each machine row, writes its own columns and then two nested arrays, "Rischi" and "DPI",
    ''' each read by a second query filtered on that row's id.
    ''' </summary>
    Private Shared Sub Macchine(s As System.Text.StringBuilder, cnn As SqlCeConnection)
        Dim cmd = cnn.CreateCommand
        cmd.CommandText = "SELECT *  FROM Macchine"
        Dim rs = cmd.executereader
        s.AppendLine($"""Macchine"": [")
        Dim f = False
        While rs.Read
            If f Then s.Append(",")
            f = True
            s.Append("{")
            For i = 0 To rs.FieldCount - 1
                If Not riga(rs, i, s) Then Continue For
                If i < rs.FieldCount - 1 Then s.Append(",")
                s.AppendLine()
            Next
            If s(s.Length - 3) <> "," Then s.AppendLine(",")
            s.AppendLine($"""Rischi"": [")
            Dim cmdi = cnn.CreateCommand
            ' Each nested risk object carries the risk's nome and guid plus prob and grav taken
            ' from the link table.
            cmdi.CommandText = "SELECT rischi.nome,rischi.guid,Macchine_Rischi.prob,Macchine_Rischi.grav  FROM Macchine_Rischi INNER JOIN Rischi ON Macchine_rischi.Idrischio = rischi.id WHERE idMAcchina=@id"
            cmdi.Parameters.AddWithValue("@id", rs!id)
            Dim rsi = cmdi.executereader
            While rsi.Read
                s.Append("{")
                For j = 0 To rsi.FieldCount - 1
                    If Not riga(rsi, j, s) Then Continue For
                    If j < rsi.FieldCount - 1 Then s.Append(",")
                    s.AppendLine()
                Next
                If s(s.Length - 3) = "," Then s(s.Length - 3) = " "
                ' Every nested object is closed with "}," and the last comma is removed
                ' afterwards. This avoids having to know in advance which row is the last one.
                s.Append("},")
            End While
            rsi.Close()
            cmdi.Dispose()
            ' Replaces the final comma with a space. With no linked rows, the last character is
            ' instead the newline after "[", and replacing it is harmless whitespace.
            s(s.Length - 1) = " "

            s.AppendLine("]") 'rischi
            ' Separates the "Rischi" array from the "DPI" key that follows inside the same machine
            ' object.
            s.AppendLine(",")

            s.AppendLine($"""DPI"": [")
            Dim cmdk = cnn.CreateCommand
            cmdk.CommandText = "SELECT DPI.nome,DPI.guid  FROM Macchine_DPI INNER JOIN DPI ON Macchine_DPI.IdDPI = DPI.id WHERE idMAcchina=@id"
            cmdk.Parameters.AddWithValue("@id", rs!id)
            Dim rsk = cmdk.executereader
            While rsk.Read
                s.Append("{")
                For j = 0 To rsk.FieldCount - 1
                    If Not riga(rsk, j, s) Then Continue For
                    If j < rsk.FieldCount - 1 Then s.Append(",")
                    s.AppendLine()
                Next
                s.Append("},")
            End While
            rsk.Close()
            cmdk.Dispose()
            s(s.Length - 1) = " "

            s.AppendLine("]") 'dpi
            ' Closes the machine object; the comma before the next machine comes from flag f at
            ' the top of the loop.
            s.Append("}")
        End While
        s.AppendLine("]")
    End Sub
    ''' <summary>
    ''' For each phase row, writes its columns followed by nine nested arrays: Rischi, DPI,
    ''' Apprestamenti, Attrezzi, Impianti, Macchine, Mansioni, Preparati and Sostanze. Each array
    ''' comes from a join on the phase's id, and the same close-with-"}," then blank-the-last-comma
    ''' technique is used throughout.
    ''' </summary>
    Private Shared Sub Fasi(s As System.Text.StringBuilder, cnn As SqlCeConnection)
        Dim cmd = cnn.CreateCommand
        cmd.CommandText = "SELECT *  FROM Fasi"
        Dim rs = cmd.executereader
        s.AppendLine($"""Fasi"": [")
        Dim f = False
        While rs.Read
            If f Then s.Append(",")
            f = True
            s.Append("{")
            For i = 0 To rs.FieldCount - 1
                If Not riga(rs, i, s) Then Continue For
                If i < rs.FieldCount - 1 Then s.Append(",")
                s.AppendLine()
            Next
            ' Guarantees exactly one comma between the phase's last scalar field and the "Rischi"
            ' key, as in Macchine.
            If s(s.Length - 3) <> "," Then s.AppendLine(",")

            s.AppendLine($"""Rischi"": [")
            Dim cmdi = cnn.CreateCommand
            cmdi.CommandText = "SELECT rischi.nome,rischi.guid,Fasi_Rischi.prob,Fasi_Rischi.grav  FROM Fasi_Rischi INNER JOIN Rischi ON Fasi_rischi.Idrischio = rischi.id WHERE idfase=@id"
            cmdi.Parameters.AddWithValue("@id", rs!id)
            Dim rsi = cmdi.executereader
            While rsi.Read
                s.Append("{")
                For j = 0 To rsi.FieldCount - 1
                    If Not riga(rsi, j, s) Then Continue For
                    If j < rsi.FieldCount - 1 Then s.Append(",")
                    s.AppendLine()
                Next
                If s(s.Length - 3) = "," Then s(s.Length - 3) = " "
                s.Append("},")
            End While
            ' Turns the comma after the last risk object into a space, or blanks a newline when
            ' the phase has no risks.
            s(s.Length - 1) = " "

            s.AppendLine("]") 'rischi
            s.AppendLine(",")

            s.AppendLine($"""DPI"": [")
            Dim cmdk = cnn.CreateCommand
            cmdk.CommandText = "SELECT DPI.nome,DPI.guid  FROM Fasi_DPI INNER JOIN DPI ON Fasi_DPI.IdDPI = DPI.id WHERE idFase=@id"
            cmdk.Parameters.AddWithValue("@id", rs!id)
            Dim rsk = cmdk.executereader
            While rsk.Read
                s.Append("{")
                For j = 0 To rsk.FieldCount - 1
                    If Not riga(rsk, j, s) Then Continue For
                    If j < rsk.FieldCount - 1 Then s.Append(",")
                    s.AppendLine()
                Next
                s.Append("},")
            End While
            s(s.Length - 1) = " "

            s.AppendLine("]") 'dpi
            ' Every nested array except the last is followed by a comma, because each phase object
            ' holds the arrays as consecutive properties.
            s.AppendLine(",")

            s.AppendLine($"""Apprestamenti"": [")
            Dim cmdz = cnn.CreateCommand
            cmdz.CommandText = "SELECT Apprestamenti.nome,Apprestamenti.guid  FROM Fasi_Apprestamenti INNER JOIN Apprestamenti ON Fasi_Apprestamenti.IdApprestamento = Apprestamenti.id WHERE idFase=@id"
            cmdz.Parameters.AddWithValue("@id", rs!id)
            Dim rsz = cmdz.executereader
            While rsz.Read
                s.Append("{")
                For j = 0 To rsz.FieldCount - 1
                    If Not riga(rsz, j, s) Then Continue For
                    If j < rsz.FieldCount - 1 Then s.Append(",")
                    s.AppendLine()
                Next
                s.Append("},")
            End While
            s(s.Length - 1) = " "

            s.AppendLine("]") 'apprestamenti
            s.AppendLine(",")

            s.AppendLine($"""Attrezzi"": [")
            Dim cmdx = cnn.CreateCommand
            cmdx.CommandText = "SELECT Attrezzi.nome,Attrezzi.guid  FROM Fasi_Attrezzi INNER JOIN Attrezzi ON Fasi_Attrezzi.IdAttrezzo = Attrezzi.id WHERE idFase=@id"
            cmdx.Parameters.AddWithValue("@id", rs!id)
            Dim rsx = cmdx.executereader
            While rsx.Read
                s.Append("{")
                For j = 0 To rsx.FieldCount - 1
                    If Not riga(rsx, j, s) Then Continue For
                    If j < rsx.FieldCount - 1 Then s.Append(",")
                    s.AppendLine()
                Next
                s.Append("},")
            End While
            s(s.Length - 1) = " "

            s.AppendLine("]") 'attrezzi
            s.AppendLine(",")

            s.AppendLine($"""Impianti"": [")
            Dim cmdc = cnn.CreateCommand
            cmdc.CommandText = "SELECT Impianti.nome,Impianti.guid  FROM Fasi_Impianti INNER JOIN Impianti ON Fasi_Impianti.IdImpianto = Impianti.id WHERE idFase=@id"
            cmdc.Parameters.AddWithValue("@id", rs!id)
            Dim rsc = cmdc.executereader
            While rsc.Read
                s.Append("{")
                For j = 0 To rsc.FieldCount - 1
                    If Not riga(rsc, j, s) Then Continue For
                    If j < rsc.FieldCount - 1 Then s.Append(",")
                    s.AppendLine()
                Next
                s.Append("},")
            End While
            s(s.Length - 1) = " "

            s.AppendLine("]") 'impianti
            s.AppendLine(",")

            s.AppendLine($"""Macchine"": [")
            Dim cmdm = cnn.CreateCommand
            cmdm.CommandText = "SELECT Macchine.nome,Macchine.guid  FROM Fasi_Macchine INNER JOIN Macchine ON Fasi_Macchine.IdMacchina = Macchine.id WHERE idFase=@id"
            cmdm.Parameters.AddWithValue("@id", rs!id)
            Dim rsm = cmdm.executereader
            While rsm.Read
                s.Append("{")
                For j = 0 To rsm.FieldCount - 1
                    If Not riga(rsm, j, s) Then Continue For
                    If j < rsm.FieldCount - 1 Then s.Append(",")
                    s.AppendLine()
                Next
                s.Append("},")
            End While
            s(s.Length - 1) = " "

            s.AppendLine("]") 'macchine
            s.AppendLine(",")

            s.AppendLine($"""Mansioni"": [")
            ' cmdm and rsm are reassigned here and for Preparati and Sostanze, so each query runs
            ' on a fresh command while the names stay the same.
            cmdm = cnn.CreateCommand
            cmdm.CommandText = "SELECT Mansioni.nome,Mansioni.guid  FROM Fasi_Mansioni INNER JOIN Mansioni ON Fasi_Mansioni.IdMansione = Mansioni.id WHERE idFase=@id"
            cmdm.Parameters.AddWithValue("@id", rs!id)
            rsm = cmdm.executereader
            While rsm.Read
                s.Append("{")
                For j = 0 To rsm.FieldCount - 1
                    If Not riga(rsm, j, s) Then Continue For
                    If j < rsm.FieldCount - 1 Then s.Append(",")
                    s.AppendLine()
                Next
                s.Append("},")
            End While
            s(s.Length - 1) = " "

            s.AppendLine("]") 'mansioni
            s.AppendLine(",")

            s.AppendLine($"""Preparati"": [")
            cmdm = cnn.CreateCommand
            cmdm.CommandText = "SELECT Preparati.nome,Preparati.guid  FROM Fasi_Preparati INNER JOIN Preparati ON Fasi_Preparati.IdPreparato = Preparati.id WHERE idFase=@id"
            cmdm.Parameters.AddWithValue("@id", rs!id)
            rsm = cmdm.executereader
            While rsm.Read
                s.Append("{")
                For j = 0 To rsm.FieldCount - 1
                    If Not riga(rsm, j, s) Then Continue For
                    If j < rsm.FieldCount - 1 Then s.Append(",")
                    s.AppendLine()
                Next
                s.Append("},")
            End While
            s(s.Length - 1) = " "

            s.AppendLine("]") 'preparati
            s.AppendLine(",")

            s.AppendLine($"""Sostanze"": [")
            cmdm = cnn.CreateCommand
            cmdm.CommandText = "SELECT Sostanze.nome,Sostanze.guid  FROM Fasi_Sostanze INNER JOIN Sostanze ON Fasi_Sostanze.IdSostanza = Sostanze.id WHERE idFase=@id"
            cmdm.Parameters.AddWithValue("@id", rs!id)
            rsm = cmdm.executereader
            While rsm.Read
                s.Append("{")
                For j = 0 To rsm.FieldCount - 1
                    If Not riga(rsm, j, s) Then Continue For
                    If j < rsm.FieldCount - 1 Then s.Append(",")
                    s.AppendLine()
                Next
                s.Append("},")
            End While
            s(s.Length - 1) = " "

            s.AppendLine("]") 'sostanze
            ' Closes the phase object after the "Sostanze" array, which, being last, gets no
            ' trailing comma.
            s.Append("}")
        End While
        s.AppendLine("]")
    End Sub
    ''' <summary>
    ''' Same layout as Macchine: each tool row's columns followed by nested "Rischi" and "DPI"
    ''' arrays selected through idattrezzo.
    ''' </summary>
    Private Shared Sub Attrezzi(s As System.Text.StringBuilder, cnn As SqlCeConnection)
        Dim cmd = cnn.CreateCommand
        cmd.CommandText = "SELECT *  FROM Attrezzi"
        Dim rs = cmd.executereader
        s.AppendLine($"""Attrezzi"": [")
        Dim f = False
        While rs.Read
            If f Then s.Append(",")
            f = True
            s.Append("{")
            For i = 0 To rs.FieldCount - 1
                If Not riga(rs, i, s) Then Continue For
                If i < rs.FieldCount - 1 Then s.Append(",")
                s.AppendLine()
            Next
            If s(s.Length - 3) <> "," Then s.AppendLine(",")
            s.AppendLine($"""Rischi"": [")
            Dim cmdi = cnn.CreateCommand
            cmdi.CommandText = "SELECT rischi.nome,rischi.guid,Attrezzi_Rischi.prob,Attrezzi_Rischi.grav  FROM Attrezzi_Rischi INNER JOIN Rischi ON attrezzi_rischi.Idrischio = rischi.id WHERE idattrezzo=@id"
            cmdi.Parameters.AddWithValue("@id", rs!id)
            Dim rsi = cmdi.executereader
            While rsi.Read
                s.Append("{")
                For j = 0 To rsi.FieldCount - 1
                    If Not riga(rsi, j, s) Then Continue For
                    If j < rsi.FieldCount - 1 Then s.Append(",")
                    s.AppendLine()
                Next
                If s(s.Length - 3) = "," Then s(s.Length - 3) = " "
                s.Append("},")
            End While
            s(s.Length - 1) = " "

            s.AppendLine("]") 'rischi
            s.AppendLine(",")

            s.AppendLine($"""DPI"": [")
            Dim cmdk = cnn.CreateCommand
            cmdk.CommandText = "SELECT DPI.nome,DPI.guid  FROM Attrezzi_DPI INNER JOIN DPI ON attrezzi_DPI.IdDPI = DPI.id WHERE idattrezzo=@id"
            cmdk.Parameters.AddWithValue("@id", rs!id)
            Dim rsk = cmdk.executereader
            While rsk.Read
                s.Append("{")
                For j = 0 To rsk.FieldCount - 1
                    If Not riga(rsk, j, s) Then Continue For
                    If j < rsk.FieldCount - 1 Then s.Append(",")
                    s.AppendLine()
                Next
                s.Append("},")
            End While
            s(s.Length - 1) = " "

            s.AppendLine("]") 'dpi
            s.Append("}")
        End While
        s.AppendLine("]")
    End Sub
    ''' <summary>
    ''' Writes "Cantiere" as a single object rather than an array. It holds the first row's columns
    ''' plus one array property for each name in cs, read from the table named "Cantiere_" followed
    ''' by that name.
    ''' </summary>
    Private Shared Sub Cantiere(s As System.Text.StringBuilder, cnn As SqlCeConnection)
        Dim cs As New List(Of String)
        cs.Add("Comunicazioni")
        cs.Add("Contesto")
        cs.Add("Coordinamento")
        cs.Add("Emergenze")
        cs.Add("Incarichi")
        cs.Add("Organizzazione")
        cs.Add("Rischi")
        cs.Add("Tavole")
        cs.Add("Trasmissione")
        Dim cmd = cnn.CreateCommand
        cmd.CommandText = "SELECT *  FROM Cantiere"
        Dim rs = cmd.executereader
        s.AppendLine($"""Cantiere"": ")
        ' The result of Read is not checked, so the fields below are read from the first row; the
        ' table is expected to hold at least one row.
        rs.Read()
        s.Append("{")
        Dim i As Integer
        For i = 0 To rs.FieldCount - 1
            If Not riga(rs, i, s) Then Continue For
            If i < rs.FieldCount - 1 Then s.Append(",")
            s.AppendLine()
        Next
        ' Removes a leftover comma when the last Cantiere column was skipped, so the child arrays
        ' can then be introduced with their own leading comma.
        If s(s.Length - 3) = "," Then s(s.Length - 3) = " "

        For Each itm In cs
            s.AppendLine(",")
            s.AppendLine($"""{itm}"": [")
            Dim cmdf = cnn.CreateCommand
            cmdf.CommandText = "SELECT * FROM Cantiere_" & itm
            Dim rsf = cmdf.executereader
            While rsf.Read
                s.Append("{")

                For z = 0 To rsf.FieldCount - 1
                    If Not riga(rsf, z, s) Then Continue For
                    If z < rsf.FieldCount - 1 Then s.Append(",")
                    s.AppendLine()
                Next
                ' Removes the comma left when the last column of a child row was skipped, before
                ' the object is closed.
                If s(s.Length - 3) = "," Then s(s.Length - 3) = " "

                s.Append("},")
            End While
            ' Blanks the comma after the last child object, or the newline after "[" when the
            ' child table is empty.
            s(s.Length - 1) = " "
            s.AppendLine("]") 'end
        Next
        ' No newline follows the closing brace, so the caller's next append continues on the same
        ' line.
        s.Append("}")
    End Sub
    ''' <summary>
    ''' Appends one column of the current row as a `"name": value` pair and returns True, or appends
    ''' nothing and returns False. Callers depend on this result to decide whether to write a
    ''' separator.
    ''' </summary>
    Private Shared Function riga(rs As SqlCeDataReader, i As Integer, ByRef s As System.Text.StringBuilder)
        ' Names are compared lower-cased, so these six columns are dropped whatever their case in
        ' the schema.
        If rs.GetName(i).ToLower = "immagine" Then Return False
        If rs.GetName(i).ToLower = "autore" Then Return False
        If rs.GetName(i).ToLower = "percorso" Then Return False
        If rs.GetName(i).ToLower = "preferito" Then Return False
        If rs.GetName(i).ToLower = "protetto" Then Return False
        If rs.GetName(i).ToLower = "programma" Then Return False
        ' Only the fixed-value branches below use this lower-cased key. The typed branches further
        ' down keep the column name's original case.
        Dim str = """" & rs.GetName(i).ToLower & """"
        If rs.GetName(i).ToLower = "email" Then
            ' The column's content is never read here; the same literal is written for every row,
            ' even when the column is null.
            s.Append(str & ": ""email@email.it""")
            Return True
        End If
        If rs.GetName(i).ToLower = "pec" Then
            s.Append(str & ": ""email@email.it""")
            Return True
        End If
        If rs.GetName(i).ToLower = "pec_studio" Then
            s.Append(str & ": ""email@email.it""")
            Return True
        End If

        If rs.GetName(i).ToLower = "cf" Then
            s.Append(str & ": ""POTMIE87A12E897N""")
            Return True
        End If
        If rs.GetName(i).ToLower = "piva" Then
            s.Append(str & ": ""12345678912""")
            Return True
        End If
        If rs.GetName(i).ToLower = "cognome" Then
            s.Append(str & ": ""Rossi""")
            Return True
        End If
        If rs.GetName(i).ToLower = "data_nascita" Then
            s.Append(str & ": ""20/05/1970 12:00""")
            Return True
        End If
        If rs.GetName(i).ToLower = "indirizzo_residenza" Then
            s.Append(str & ": ""Via Puccini""")
            Return True
        End If
        If rs.GetName(i).ToLower = "indirizzo_studio" Then
            s.Append(str & ": ""Via Rossini""")
            Return True
        End If
        If rs.GetName(i).ToLower = "nralboprof" Then
            s.Append(str & ": ""555""")
            Return True
        End If
        If rs.GetName(i).ToLower = "nralbocert" Then
            s.Append(str & ": ""444""")
            Return True
        End If
        If rs.GetName(i).ToLower = "email_studio" Then
            s.Append(str & ": ""email@email.it""")
            Return True
        End If
        ' Matches by prefix, so every column whose name starts with tel_ or cell_ gets the same
        ' literal.
        If rs.GetName(i).ToLower.StartsWith("tel_") Then
            s.Append(str & ": ""02222222""")
            Return True
        End If
        If rs.GetName(i).ToLower.StartsWith("cell_") Then
            s.Append(str & ": ""348777777""")
            Return True
        End If

        ' Null check comes after the fixed-value branches, so the columns listed above are written
        ' even when null, while any other null column is omitted entirely.
        If rs(i) Is DBNull.Value Then Return False
        Select Case True
            Case rs.GetFieldType(i).Name = "String"
                ' JsonConvert.ToString returns the text already quoted and escaped, so quotes or
                ' backslashes in the data cannot break the output.
                Dim t = Json.JsonConvert.ToString(rs(i).ToString())
                s.Append(""""c & rs.GetName(i) & """: " & t)
            Case rs.GetFieldType(i).Name = "Boolean"
                ' Booleans are written as quoted text from Boolean.ToString, e.g. "True", not as
                ' JSON true or false.
                s.Append(""""c & rs.GetName(i) & """: """ & rs(i).ToString & """")
            Case rs.GetFieldType(i).Name = "Single", rs.GetFieldType(i).Name = "Double", rs.GetFieldType(i).Name = "Decimal"
                ' Str always uses a period as decimal separator and prefixes non-negative values
                ' with a space. For example, 3.5 becomes " 3.5" and -2 becomes "-2", both valid
                ' JSON numbers.
                s.Append(""""c & rs.GetName(i) & """: " & Str(rs(i)))
            Case rs.GetFieldType(i).Name = "DateTime"
                ' Dates are quoted and formatted by ToString under the current culture, so the
                ' text depends on the machine's regional settings.
                s.Append(""""c & rs.GetName(i) & """: """ & rs(i).ToString & """")
            Case rs.GetFieldType(i).Name = "Int32", rs.GetFieldType(i).Name = "Integer", rs.GetFieldType(i).Name = "Long", rs.GetFieldType(i).Name = "Int64", rs.GetFieldType(i).Name = "Int16"
                s.Append(""""c & rs.GetName(i) & """: " & Str(rs(i)))
            Case rs.GetFieldType(i).Name = "Byte"
                s.Append(""""c & rs.GetName(i) & """: " & Str(rs(i)))
            ' Any other field type, such as binary or Guid columns, is skipped and reported as not
            ' written.
            Case Else
                Return False
        End Select
        Return True
    End Function
End Class
End Namespace
