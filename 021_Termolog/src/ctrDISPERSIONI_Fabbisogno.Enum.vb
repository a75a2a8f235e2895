' Declares the enumerations nested in this partial user control class; they carry no logic, and
' only E_COSA is visible outside the class.
#Region "Imports"

Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar
Imports System.Data.SqlServerCe
Imports System.Windows.Forms.DataVisualization.Charting
Imports Syncfusion.Drawing
Imports Syncfusion
Imports TERMOLOG.Computi
Imports TERMOLOG.Archivi
Imports RensaTra
Imports TERMOLOG.Archivi.Inputs
Imports TERMOLOG.Archivi.Inputs.Involucro
Imports TERMOLOG.Archivi.Inputs.Involucro.Ponti
Imports TERMOLOG.Archivi.Inputs.Involucro.Ponti.Finestra
Imports TERMOLOG.Archivi.Edificio

#End Region ' Imports

Partial Public Class ctrDISPERSIONI_Fabbisogno
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' With no explicit values, members number from zero: Persone 0, Illuminazione 1, Macchine 2,
    ''' so an unassigned variable reads as Persone.
    ''' </summary>
    Private Enum E_CARICHI_INTERNI
      Persone
      Illuminazione
      Macchine
    End Enum


    ''' <summary>
    ''' Numbering starts at 1, so the members run 1 to 4 and the default value of zero matches none
    ''' of them.
    ''' </summary>
    Private Enum E_QUALE_TABELLA_INVOLUCRO_PROGETTO_H
      TRASMISSIONE_ELENCO = 1
      TRASMISSIONE_RIASSUNTO
      VENTILAZIONE
      CARICHI_TERMICI
    End Enum


    ''' <summary>
    ''' Each member's value equals the number in its name, 1 through 16, and there is no zero
    ''' member.
    ''' </summary>
    Private Enum E_COLONNA
      COL_1 = 1
      COL_2 = 2
      COL_3 = 3
      COL_4 = 4
      COL_5 = 5
      COL_6 = 6
      COL_7 = 7
      COL_8 = 8
      COL_9 = 9
      COL_10 = 10
      COL_11 = 11
      COL_12 = 12
      COL_13 = 13
      COL_14 = 14
      COL_15 = 15
      COL_16 = 16
    End Enum


    ''' <summary>
    ''' Members run 1 to 7 in declaration order.
    ''' </summary>
    Private Enum E_QUALE_TABELLA_PROGETTO_C
      RIENTRATE_CALORE_TRASMISSIONE = 1
      RIENTRATE_CALORE_IRRAGGIAMENTO
      ARIA_ESTERNA_INFILTRAZIONI
      CARICHI_INTERNI
      CARICO_TERMICO_ESTIVO_LOCALE
      CARICO_TERMICO_ESTIVO_UI
      CARICO_TERMICO_ESTIVO_PROGETTO
    End Enum


    ''' <summary>
    ''' COSE CHE VENGONO ESPORTATE IN EXCEL - LEGATE ALLO STAMPAINPUTATTIVO
    ''' </summary>
    Public Enum E_COSA
      ''' <summary>
      ''' Implicit numbering gives Involucro 0 through FattoreLuceDiurna 4.
      ''' </summary>
      Involucro
      Progetto_INVERNALE
      Progetto_ESTIVO
      Illuminazione

      ''' <summary>
      ''' Estratto al posto dell'inv
      ''' </summary>
      FattoreLuceDiurna
    End Enum


    ''' <summary>
    ''' ZONA is 0, so it is the default value.
    ''' </summary>
    Private Enum E_ILL_ZONA_LOCALE
      ZONA
      LOCALE
    End Enum


End Class ' ctrDISPERSIONI_Fab
