' Fills TX Text Control application fields in a print template with data from a condominium, a
' studio's registry record, a building or a housing unit. Each shared method takes the control,
' one field and a source object. It reads the field's first parameter in upper case as a key and
' writes the matching value into the field's text. Keys a method does not know leave the field
' untouched. Image keys clear the field and then insert a picture at the field's start through
' Strumenti.GestoreTxtControl.InserisciImmagine2.
Imports TERMOLOG.Archivi
Imports TERMOLOG.WordProcessor
Imports TXTextControl


Namespace TERMOLOG.Contabilizzazione

Public Class HelperStampa

  ''' <summary>
  ''' The private constructor blocks instantiation, so every member is called through the class.
  ''' </summary>
  Private Sub New()
  End Sub

  ''' <summary>
  ''' Resolves condominium keys, including its administrator and its plant manager, and the unit
  ''' count summed over all its buildings.
  ''' </summary>
  Public Shared Sub StampaCondominio(ByRef txtext As TXTextControl.TextControl, ByRef campo As TXTextControl.ApplicationField, ByVal condo As Archivi.Contabilizzazione.Condominio)

    Dim numero As Integer

    ' Any exception skips only the failing statement. This covers a Nothing sub-object such as
    ' Città or Amministratore, or a field that is not a TextField. The field then keeps whatever
    ' text it already had, and no error reaches the caller.
    On Error Resume Next

    ' Matching ignores case because the parameter is upper-cased, so "condominio" hits the same
    ' branch as "NOMECONDOMINIO".
    Select Case campo.Parameters(0).ToUpper
      Case "NOMECONDOMINIO", "CONDOMINIO"
        CType(campo, TextField).Text = condo.Nome

      Case "INDIRIZZOEDIFICIO", "INDIRIZZO"
        CType(campo, TextField).Text = condo.Città.Indirizzo

      Case "DESCEDIFICIO"
        CType(campo, TextField).Text = condo.Descrizione

      Case "CFCONDOMINIO"
        CType(campo, TextField).Text = condo.CodiceFiscale

      Case "NUNITAIMM"
        ' Adds up the apartment counts of every building. For example, buildings with 4 and 6
        ' units give "10", and a condominium with no buildings gives "0" because numero starts at
        ' zero.
        For i As Integer = 0 To condo.Edifici.Count - 1
          numero += condo.Edifici(i).Appartamenti.Count
        Next
        CType(campo, TextField).Text = numero.ToString

      Case "FOTOEDIFICIO"
        ' The placeholder text is cleared even when no image is stored, so the field prints empty
        ' in that case.
        CType(campo, TextField).Text = ""
        If condo.Immagine <> "" Then
          txtext.InputPosition = New TXTextControl.InputPosition(campo.Start)
          ' The decoded image goes to a fixed temp.jpg in the user's temp folder. That file is
          ' overwritten on each call, and the insertion reads the file rather than the in-memory
          ' image.
          Dim nomeTemp As String = IO.Path.Combine(Global.My.Computer.FileSystem.SpecialDirectories.Temp, "temp.jpg")
          Dim imm As System.Drawing.Image = Strumenti.Immagini.DecodeImage(condo.Immagine)
          imm.Save(nomeTemp)
          If IO.File.Exists(nomeTemp) Then
            Dim d As Double = 300
            ' The percentage scales the picture to about 300 pixels wide. A 1200-pixel image gives
            ' 100 × 300/1200 = 25, and a 150-pixel image gives 200.
            Dim perc As Integer = CInt(100 * (d / imm.Width))
            imm = Nothing
            ' The same percentage is passed for both scale arguments, and the insertion point is
            ' one position before the field start.
            Strumenti.GestoreTxtControl.InserisciImmagine2(txtext, nomeTemp, True, perc, perc, campo.Start - 1)
          End If
        End If

      Case "COMUNE"
        CType(campo, TextField).Text = condo.Città.Nome

      Case "PROVINCIA"
        CType(campo, TextField).Text = condo.Città.Provincia

      Case "COMUNECAP"
        CType(campo, TextField).Text = condo.Città.CAP

      ' AMM_ keys read the Amministratore record and RESP_ keys read ResponsabileImpianti. If
      ' either record is Nothing, the statement is skipped and the field is left as it was.
      Case "AMM_NOME"
        CType(campo, TextField).Text = condo.Amministratore.Nome
      Case "AMM_COGNOME"
        CType(campo, TextField).Text = condo.Amministratore.Cognome
      Case "AMM_SOCIETA"
        CType(campo, TextField).Text = condo.Amministratore.RagioneSociale
      Case "AMM_INDIR"
        CType(campo, TextField).Text = condo.Amministratore.indirizzo_abitazione
      Case "AMM_COMUNE"
        CType(campo, TextField).Text = condo.Amministratore.citta_abitazione
      Case "AMM_PROVINCIA"
        CType(campo, TextField).Text = condo.Amministratore.prov_abitazione
      Case "AMM_TEL"
        CType(campo, TextField).Text = condo.Amministratore.tel_abitazione
      Case "AMM_FAX"
        CType(campo, TextField).Text = condo.Amministratore.fax_abitazione
      Case "AMM_EMAIL"
        CType(campo, TextField).Text = condo.Amministratore.email


      Case "RESP_NOME"
        CType(campo, TextField).Text = condo.ResponsabileImpianti.Nome
      Case "RESP_COGNOME"
        CType(campo, TextField).Text = condo.ResponsabileImpianti.Cognome
      Case "RESP_SOCIETA"
        CType(campo, TextField).Text = condo.ResponsabileImpianti.RagioneSociale
      Case "RESP_INDIR"
        CType(campo, TextField).Text = condo.ResponsabileImpianti.indirizzo_abitazione
      Case "RESP_COMUNE"
        CType(campo, TextField).Text = condo.ResponsabileImpianti.citta_abitazione
      Case "RESP_PROVINCIA"
        CType(campo, TextField).Text = condo.ResponsabileImpianti.prov_abitazione
      Case "RESP_TEL"
        CType(campo, TextField).Text = condo.ResponsabileImpianti.tel_abitazione
      Case "RESP_FAX"
        CType(campo, TextField).Text = condo.ResponsabileImpianti.fax_abitazione
      Case "RESP_EMAIL"
        CType(campo, TextField).Text = condo.ResponsabileImpianti.email

    End Select

  End Sub

  ''' <summary>
  ''' Resolves keys for the studio's registry record, including its stamp image.
  ''' </summary>
  Public Shared Sub StampaStudio(ByRef txtext As TXTextControl.TextControl, ByRef campo As TXTextControl.ApplicationField, ByVal studio As Archivi.Elementi.clAnagrafica)

    On Error Resume Next

    Select Case campo.Parameters(0).ToUpper
      Case "NOME_STUDIO"
        ' Parts are joined with single spaces, so an empty title still leaves a leading space
        ' before the name.
        CType(campo, TextField).Text = studio.titolo & " " & studio.Nome & " " & studio.Cognome
      Case "INDIRIZZO_STUDIO"
        CType(campo, TextField).Text = studio.indirizzo_studio
      Case "CIVICO_STUDIO"
        CType(campo, TextField).Text = studio.CivicoStudio
      Case "COMUNE_STUDIO"
        CType(campo, TextField).Text = studio.citta_studio
      Case "PROVINCIA_STUDIO"
        CType(campo, TextField).Text = studio.prov_studio
      Case "CAP_STUDIO"
        CType(campo, TextField).Text = studio.cap_studio
      Case "TEL_STUDIO"
        ' The labels are always prefixed, so an empty number still prints "Tel: ".
        CType(campo, TextField).Text = "Tel: " & studio.tel_studio
      Case "FAX_STUDIO"
        CType(campo, TextField).Text = "Fax: " & studio.fax_studio
      Case "EMAIL_STUDIO"
        CType(campo, TextField).Text = "Email: " & studio.email
      ' The stamp is loaded in memory with CaricaImmagine and inserted at 100% without a temp
      ' file. It is tested against Nothing rather than against an empty string.
      Case "TIMBRO", "TIMBRO_STUDIO"
        CType(campo, TextField).Text = ""
        txtext.InputPosition = New TXTextControl.InputPosition(campo.Start)
        If studio.Immagine IsNot Nothing Then
          txtext.Selection.Start = campo.Start
          Dim imm As System.Drawing.Image = Strumenti.Immagini.CaricaImmagine(studio.Immagine)
          Dim perc As Integer = 100
          Strumenti.GestoreTxtControl.InserisciImmagine2(txtext, imm, True, perc, perc, campo.Start - 1)
          imm = Nothing
        End If
    End Select

  End Sub

  ''' <summary>
  ''' Resolves a building's name and the address parts taken from its Città.
  ''' </summary>
  Public Shared Sub StampaEdificio(ByRef txtext As TXTextControl.TextControl, ByRef campo As TXTextControl.ApplicationField, ByVal edificio As Archivi.Contabilizzazione.Edificio)

    On Error Resume Next

    Select Case campo.Parameters(0).ToUpper
      Case "NOME_EDIFICIO"
        CType(campo, TextField).Text = edificio.Nome
      Case "INDIRIZZO_EDIFICIO"
        CType(campo, TextField).Text = edificio.Città.Indirizzo
      Case "CAP_EDIFICIO"
        CType(campo, TextField).Text = edificio.Città.CAP
      Case "COMUNE_EDIFICIO"
        CType(campo, TextField).Text = edificio.Città.Nome
      Case "PROVINCIA_EDIFICIO"
        CType(campo, TextField).Text = edificio.Città.Provincia
      ' Unknown keys fall through here and change nothing.
      Case Else
    End Select

  End Sub

  ''' <summary>
  ''' Resolves a unit's own data and the registry data of its owner and its occupant.
  ''' </summary>
  Public Shared Sub StampaAppartamento(ByRef txtext As TXTextControl.TextControl, ByRef campo As TXTextControl.ApplicationField, ByVal ui As Archivi.Contabilizzazione.Appartamento)

    On Error Resume Next

    Select Case campo.Parameters(0).ToUpper
      Case "NOME_UI"
        CType(campo, TextField).Text = ui.Nome
      Case "SCALA_UI"
        CType(campo, TextField).Text = ui.Scala
      Case "PIANO_UI"
        CType(campo, TextField).Text = ui.Piano
      Case "INTERNO_UI"
        CType(campo, TextField).Text = ui.Interno
      Case "CATASTO_UI"
        CType(campo, TextField).Text = ui.RiferimentoCatastale
      ' Owner keys read Proprietario; if it is Nothing, the field keeps its text because of the
      ' error handler.
      Case "NOME_PROPRIETARIO"
        CType(campo, TextField).Text = ui.Proprietario.Nome
      Case "COGNOME_PROPRIETARIO"
        CType(campo, TextField).Text = ui.Proprietario.Cognome
      Case "INDIRIZZO_PROPRIETARIO"
        CType(campo, TextField).Text = ui.Proprietario.indirizzo_abitazione
      Case "CAP_PROPRIETARIO"
        CType(campo, TextField).Text = ui.Proprietario.cap_abitazione
      Case "CITTA_PROPRIETARIO"
        CType(campo, TextField).Text = ui.Proprietario.citta_abitazione
      Case "PV_PROPRIETARIO"
        CType(campo, TextField).Text = ui.Proprietario.prov_abitazione
      Case "TEL_PROPRIETARIO"
        CType(campo, TextField).Text = ui.Proprietario.tel_abitazione
      Case "FAX_PROPRIETARIO"
        CType(campo, TextField).Text = ui.Proprietario.fax_abitazione
      Case "MAIL_PROPRIETARIO"
        CType(campo, TextField).Text = ui.Proprietario.email

        'Occupante
      Case "NOME_OCC"
        ' Occupant keys cover only name and address parts, and there are no telephone, fax or mail
        ' keys for the occupant.
        CType(campo, TextField).Text = ui.Occupante.Nome
      Case "COGNOME_OCC"
        CType(campo, TextField).Text = ui.Occupante.Cognome
      Case "INDIRIZZO_OCC"
        CType(campo, TextField).Text = ui.Occupante.indirizzo_abitazione
      Case "CAP_OCC"
        CType(campo, TextField).Text = ui.Occupante.cap_abitazione
      Case "CITTA_OCC"
        CType(campo, TextField).Text = ui.Occupante.citta_abitazione
      Case "PV_OCC"
        CType(campo, TextField).Text = ui.Occupante.prov_abitazione
      Case Else
    End Select


  End Sub

End Class

End Namespace
