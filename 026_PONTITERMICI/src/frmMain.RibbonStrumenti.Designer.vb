Partial Class frmMain
    Inherits DevComponents.DotNetBar.RibbonForm

#Region " QUASI TEXTBOX "

    Private WithEvents btnStampa_Relazione As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnDisegno_Specchia As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_Specchia_X As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_Specchia_Y As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_Specchia_45 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_Specchia_meno_45 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_CC_Opzioni As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_CC_Inverti As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_Trasla As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_Trasla_PuntoPunto As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_Trasla_Dati As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnDisegno_Disegna_LCalcolo As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_Visualizza_ScalaQuote_cm As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_Visualizza_ScalaQuote_m As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_Visualizza_ScalaQuote_mm As DevComponents.DotNetBar.ButtonItem

    Private WithEvents btnCalcolo_Calcolo_PSI As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCalcolo_Calcolo_Muffa As DevComponents.DotNetBar.ButtonItem
#End Region

    Friend WithEvents btnDisegno_Estendi As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_Strumenti_Taglia_segmento As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer1 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents btnDisegno_Specchia_Generico As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_Disegna_LCalcolo_Elle As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_Disegna_LCalcolo_U As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_disegna_Poligono_Qualunque As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_disegna_Poligono_rettangolo As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_disegna_Poligono_T As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_disegna_Poligono_L As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_disegna_Poligono_Cerchio As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_disegna_Poligono_U As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_disegna_Poligono_LineaCostruzione As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCalcolo_Visualizza_T_Temp As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCalcolo_Visualizza_T_FiX As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCalcolo_Visualizza_T_FiY As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_Seleziona_Rettangolo As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_Disegna_LCalcolo_VideTutorial As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_Strumenti_Taglia_segmento_video As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_Estendi_Estendi As DevComponents.DotNetBar.ButtonItem

End Class
