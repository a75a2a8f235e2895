Option Explicit On
Imports Termolog.Strumenti

Partial Public Module clFunzioni_11300

      ''' <summary>
      ''' Returns the monthly Fw for one window. nMeseDa0a11 runs from 0 (January) to 11, and
      ''' the sign of gamma is ignored.
      ''' </summary>
      Function function_prospetto20_Fw(ByVal nMeseDa0a11 As Integer, ByVal finestra_TipoVetro As Integer, ByVal gamma As Double, ByVal Direzione As String) As Double

      ' Errors, including an out-of-range month index, do not reach the caller. Execution
      ' continues at the next statement.
      On Error Resume Next 'SARà attivo quando ci sarà il return

      Dim gamma_da As Double = 0
      Dim gamma_a As Double = 0
      Dim Fw_da As Double = 0
      Dim Fw_a As Double = 0
      ' PROSPETTO 20 UNI TS 11300 - Parte 1
      ' Fattore mensile di ostruzione Fw per l’ingresso della radiazione solare attraverso le finestre, in caso di vetro con coefficiente di trasmissione circa  
      ' costante con l’angolo incidente
      ' Mese in cui inizia il calcolo nMeseDa0a11, inizia a 0 che sarebbe gennaio, quindi 1 a febbraio ecc.

      'finestra_TipoVetro = 0  singolo
      'finestra_TipoVetro = 1 doppio
      'finestra_TipoVetro = 2 doppio basso emissivo
      'finestra_TipoVetro = 3 triplo 
      'finestra_TipoVetro = 4 triplo basso emissivo
      'finestra_TipoVetro = 5 triplo bassissimo emissivo

      ' Indici: tipo vetro, gamma (0°, 90°, 180°, orizzontale), mese
      Dim vetri_Standard_Tabella_IntFw(,,) As Double = {
          {
              {0.984, 0.967, 0.933, 0.888, 0.852, 0.838, 0.835, 0.861, 0.911, 0.957, 0.981, 0.987},
              {0.902, 0.923, 0.932, 0.938, 0.941, 0.941, 0.941, 0.94, 0.935, 0.925, 0.912, 0.903},
              {0.932, 0.932, 0.931, 0.921, 0.895, 0.877, 0.877, 0.905, 0.93, 0.931, 0.931, 0.932},
              {0.876, 0.902, 0.931, 0.949, 0.955, 0.955, 0.956, 0.952, 0.94, 0.912, 0.88, 0.858}
          },
          {
              {0.978, 0.95, 0.897, 0.833, 0.787, 0.77, 0.766, 0.797, 0.865, 0.933, 0.971, 0.982},
              {0.861, 0.89, 0.904, 0.912, 0.916, 0.915, 0.915, 0.915, 0.907, 0.894, 0.876, 0.862},
              {0.901, 0.901, 0.901, 0.89, 0.854, 0.831, 0.831, 0.87, 0.899, 0.9, 0.901, 0.901},
              {0.812, 0.851, 0.895, 0.923, 0.933, 0.934, 0.935, 0.928, 0.909, 0.865, 0.818, 0.789}
          },
          {
              {0.972, 0.937, 0.872, 0.796, 0.747, 0.731, 0.724, 0.756, 0.833, 0.915, 0.964, 0.977},
              {0.833, 0.868, 0.884, 0.894, 0.898, 0.898, 0.898, 0.898, 0.888, 0.872, 0.851, 0.834},
              {0.88, 0.88, 0.879, 0.868, 0.828, 0.802, 0.801, 0.846, 0.877, 0.878, 0.879, 0.88},
              {0.77, 0.817, 0.871, 0.906, 0.918, 0.92, 0.921, 0.912, 0.887, 0.833, 0.776, 0.744}
          }
      }
      ' Primo blocco: Vetri1C_Standard, secondo: Vetri2C, terzo: Vetri3C


      gamma = Math.Abs(gamma)
      ' After Math.Abs, -45 and 45 give the same result.
      Dim gammaGradi As Double = gamma

      Dim Vetro_o_Finestra As e_VETRO_Prospetto20
      ' Low-emissive variants share the row of their pane count. Any other value leaves the
      ' enum at its default, 0 (Singolo).
      Select Case finestra_TipoVetro
            Case 0
                  Vetro_o_Finestra = e_VETRO_Prospetto20.Singolo
            Case 1, 2
                  Vetro_o_Finestra = e_VETRO_Prospetto20.Doppio
            Case 3, 4, 5
                  Vetro_o_Finestra = e_VETRO_Prospetto20.Triplo
      End Select

      Dim fw_mensile As Double
      'SELEZIONA INTERO DISTINTO 
      Select Case Direzione
            ' "-" returns the horizontal column before gamma is read.
            Case "-" 'Orizzontali o Inclinate o Non direzionabili
                  Return vetri_Standard_Tabella_IntFw(Vetro_o_Finestra, e_GAMMA_Prospetto20._ORIZZONTALE, nMeseDa0a11)
      End Select



      Select Case gammaGradi

            Case 0 To 90
                  gamma_da = 0
                  Fw_da = vetri_Standard_Tabella_IntFw(Vetro_o_Finestra, e_GAMMA_Prospetto20._0, nMeseDa0a11)
                  gamma_a = 90
                  Fw_a = vetri_Standard_Tabella_IntFw(Vetro_o_Finestra, e_GAMMA_Prospetto20._90, nMeseDa0a11)

            ' Double glazing, January, gamma 45 in the first range: (0.861 - 0.978) * 45 /
            ' 90 + 0.978 = 0.9195.
            Case 90 To 180
                  gamma_da = 90
                  Fw_da = vetri_Standard_Tabella_IntFw(Vetro_o_Finestra, e_GAMMA_Prospetto20._90, nMeseDa0a11)
                  gamma_a = 180
                  Fw_a = vetri_Standard_Tabella_IntFw(Vetro_o_Finestra, e_GAMMA_Prospetto20._180, nMeseDa0a11)

      End Select

      ' Applichiamo l'interpolazione lineare
      fw_mensile = ((Fw_a - Fw_da) * (gammaGradi - gamma_da)) / (gamma_a - gamma_da) + Fw_da
      If Not TERMOLOG.Strumenti.Programma.isNumero(fw_mensile) Then fw_mensile = 0

      Return fw_mensile
End Function

''' <summary>
''' Values are the first table index, so their order must match the glazing blocks.
''' </summary>
Public Enum e_VETRO_Prospetto20
      Singolo = 0
      Doppio = 1
      Triplo = 2
End Enum

''' <summary>
''' Values are the second table index, in the column order of each block.
''' </summary>
Public Enum e_GAMMA_Prospetto20
      _0 = 0
      _90 = 1
      _180 = 2
      _ORIZZONTALE = 3
End Enum

Public Enum E_EDIFICIO_RIFERIMENTO_Tipologia_SI_per_Etau
      Idronico = 0
      Aeraulico = 1
      Misto = 2
End Enum


End Module
