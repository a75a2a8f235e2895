' Loads the structures summary grid into dictionaries keyed by structure code, one set per
' structure type. Each row's type text is compared with the string form of each E_TIPO_STRUTTURA
' value, and the matching branch fills that type's transmittance dictionary. Depending on the
' type, it also fills a thickness dictionary, or frame and glass dictionaries. Every accepted code
' is also recorded with its type text in dizStrutturaNomeTipo, which all branches share. The
' dictionaries are form fields, so they hold data only after this method has run.
Partial Public Class frmImportaDispersioniExcel
    Inherits RensaTra.LogicalForm

    'chiavi come codice strutture/ 'spessore valore in mm

    'per la ricerca della trasmittanza delle finestre servono 2 dizionari per le varie opzioni di vetro e telaio

    'come chiave trova il tipo di struttura


#Region "Metodi personalizzati"

    ''' <summary>
    ''' Reads grid rows 1 through RowCount, with column 1 as type, 2 as code, 3 as frame, 4 as
    ''' glass, 5 as thickness and 6 as transmittance. Entries already in the dictionaries are kept,
    ''' so calling it again only adds codes that are not yet present.
    ''' </summary>
    Private Sub leggiDatiDaTabellaRiepilogoStrutture()

        Dim nr As Integer = Me.Grid_strutture.RowCount
        For i = 1 To nr

            Dim codice As String = Me.Grid_strutture(i, 2).Text
            Dim telaio As String = Me.Grid_strutture(i, 3).Text
            Dim vetro As String = Me.Grid_strutture(i, 4).Text
            Dim trasmittanza As Double = ConvertiNum(Me.Grid_strutture(i, 6).Text)
            Dim spessore As Double = ConvertiNum(Me.Grid_strutture(i, 5).Text)
            ' Thickness is multiplied by ten before it is stored, so a cell reading 30 is stored
            ' as 300, in line with the mm unit noted for the thickness dictionaries.
            spessore *= 10
            Dim tipostruttura As String = Me.Grid_strutture(i, 1).Text

            ' A row whose type text matches none of the cases is ignored and raises no error.
            Select Case tipostruttura
                Case TipoStrutturaDaEnumAStringa(frmImportaDispersioniExcel.E_TIPO_STRUTTURA.PARETE)

                    ' Only the first row for a code is kept, and later rows with the same code and
                    ' type are skipped. Checking only the transmittance dictionary is enough
                    ' because the paired dictionaries are always filled together in the same
                    ' branch.
                    If Not Me.dizParetiTrasmittanza.ContainsKey(codice) Then

                        Me.dizParetiTrasmittanza.Add(codice, trasmittanza)
                        Me.dizParetiSpessore.Add(codice, spessore)
                        Me.dizStrutturaNomeTipo.Add(codice, TipoStrutturaDaEnumAStringa(frmImportaDispersioniExcel.E_TIPO_STRUTTURA.PARETE))

                    End If

                Case TipoStrutturaDaEnumAStringa(frmImportaDispersioniExcel.E_TIPO_STRUTTURA.FINESTRA)

                    ' Windows keep no thickness. Instead, the frame and glass text are converted
                    ' to enum values and stored under the same code, giving the two dictionaries
                    ' used for window transmittance lookup.
                    If Not Me.dizFinestreTrasmittanza.ContainsKey(codice) Then

                        Me.dizFinestreTrasmittanza.Add(codice, trasmittanza)
                        Me.dizStrutturaNomeTipo.Add(codice, TipoStrutturaDaEnumAStringa(frmImportaDispersioniExcel.E_TIPO_STRUTTURA.FINESTRA))
                        Me.dizFinestreTelaio.Add(codice, TelaioSerramentoDaStringAEnum(telaio))
                        Me.dizFinestreVetro.Add(codice, VetroSerramentoDaStringAEnum(vetro))

                    End If

                Case TipoStrutturaDaEnumAStringa(frmImportaDispersioniExcel.E_TIPO_STRUTTURA.PAVIMENTO)

                    If Not Me.dizPavimentiTrasmittanza.ContainsKey(codice) Then

                        Me.dizPavimentiTrasmittanza.Add(codice, trasmittanza)
                        Me.dizPavimentiSpessore.Add(codice, spessore)
                        Me.dizStrutturaNomeTipo.Add(codice, TipoStrutturaDaEnumAStringa(frmImportaDispersioniExcel.E_TIPO_STRUTTURA.PAVIMENTO))

                    End If

                Case TipoStrutturaDaEnumAStringa(frmImportaDispersioniExcel.E_TIPO_STRUTTURA.COPERTURA)

                    If Not Me.dizCopertureTrasmittanza.ContainsKey(codice) Then

                        Me.dizCopertureTrasmittanza.Add(codice, trasmittanza)
                        Me.dizCopertureSpessore.Add(codice, spessore)
                        Me.dizStrutturaNomeTipo.Add(codice, TipoStrutturaDaEnumAStringa(frmImportaDispersioniExcel.E_TIPO_STRUTTURA.COPERTURA))

                    End If

                Case TipoStrutturaDaEnumAStringa(frmImportaDispersioniExcel.E_TIPO_STRUTTURA.PORTA)

                    If Not Me.dizPorteTrasmittanza.ContainsKey(codice) Then

                        Me.dizPorteTrasmittanza.Add(codice, trasmittanza)
                        Me.dizPorteSpessore.Add(codice, spessore)
                        Me.dizStrutturaNomeTipo.Add(codice, TipoStrutturaDaEnumAStringa(frmImportaDispersioniExcel.E_TIPO_STRUTTURA.PORTA))

                    End If

                Case TipoStrutturaDaEnumAStringa(frmImportaDispersioniExcel.E_TIPO_STRUTTURA.CASSONETTO)

                    If Not Me.dizCassonettiTrasmittanza.ContainsKey(codice) Then

                        Me.dizCassonettiTrasmittanza.Add(codice, trasmittanza)
                        Me.dizCassonettiSpessore.Add(codice, spessore)
                        Me.dizStrutturaNomeTipo.Add(codice, TipoStrutturaDaEnumAStringa(frmImportaDispersioniExcel.E_TIPO_STRUTTURA.CASSONETTO))

                    End If

                Case TipoStrutturaDaEnumAStringa(frmImportaDispersioniExcel.E_TIPO_STRUTTURA.SOFFITTO)

                    If Not Me.dizSoffittiTrasmittanza.ContainsKey(codice) Then

                        Me.dizSoffittiTrasmittanza.Add(codice, trasmittanza)
                        Me.dizSoffittiSpessore.Add(codice, spessore)
                        Me.dizStrutturaNomeTipo.Add(codice, TipoStrutturaDaEnumAStringa(frmImportaDispersioniExcel.E_TIPO_STRUTTURA.SOFFITTO))

                    End If

                ' Bridges store only transmittance and type, with no thickness.
                Case TipoStrutturaDaEnumAStringa(frmImportaDispersioniExcel.E_TIPO_STRUTTURA.PONTE)
                    If Not Me.dizPontiTrasmittanza.ContainsKey(codice) Then

                        Me.dizPontiTrasmittanza.Add(codice, trasmittanza)
                        Me.dizStrutturaNomeTipo.Add(codice, TipoStrutturaDaEnumAStringa(frmImportaDispersioniExcel.E_TIPO_STRUTTURA.PONTE))

                    End If

            End Select

        Next

    End Sub


#End Region


End Class
