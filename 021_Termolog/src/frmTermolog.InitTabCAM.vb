' Assigns each of ten CAM calculation buttons a criterion from clCAM.CRITERI_CAM and then builds
' its caption from that criterion. The current project's DataDIA_CAM2022 flag decides which of two
' criterion sets is used. The second half reads back the Tag written in the first half, so the
' assignments must come before the InitButton calls.
Imports DevComponents.Editors
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.AdvTree
Imports System.Windows.Forms
Imports System.IO.Compression
Imports System.Runtime.Serialization.Formatters.Binary
Imports DevComponents

Imports TERMOLOG.Archivi.Database
Imports TERMOLOG.Archivi
Imports Syncfusion.GridConverter
Imports System.Web

Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

    Private Sub InitTAB_CAM_BtnCalcolo()
        ' Any error in an assignment or an InitButton call is skipped and the next line runs, so
        ' one failing button does not stop the rest from being set up.
        On Error Resume Next
        ' With no project loaded, the Else branch runs and the buttons get the non-2022 criteria.
        If progettoCorrente IsNot Nothing AndAlso progettoCorrente.DataDIA_CAM2022 Then
            ' Button names keep their original numbering while the Tag holds the new section, e.g.
            ' btnCAM_232 gets the 2.4.2 criterion instead of 2.3.2.
            btnCAM_232.Tag = Termolog.CAM.clCAM.CRITERI_CAM.Prestazione_DRM_2_4_2
            btnCAM_232_Top.Tag = Termolog.CAM.clCAM.CRITERI_CAM.Prestazione_Top_2_4_2
            btnCAM_233.Tag = Termolog.CAM.clCAM.CRITERI_CAM.Approvvigionamento_2_3_7
            btnCAM_2351.Tag = Termolog.CAM.clCAM.CRITERI_CAM.Illuminazione_2_4_7
            btnCAM_2352.Tag = Termolog.CAM.clCAM.CRITERI_CAM.Ventilazione_2_4_5
            btnCAM_2353.Tag = Termolog.CAM.clCAM.CRITERI_CAM.Solare_2_4_8
            ' btnCAM_2357 moves to a different criterion here (Aria) rather than a renumbered
            ' Termoigrometrico as in the other set.
            btnCAM_2356.Tag = Termolog.CAM.clCAM.CRITERI_CAM.Acustica_2_4_11
            btnCAM_2357.Tag = Termolog.CAM.clCAM.CRITERI_CAM.Aria_2_4_9
            btnCAM_241.Tag = Termolog.CAM.clCAM.CRITERI_CAM.Disassemblabilità_2_4_14
            btnCAM_263.Tag = Termolog.CAM.clCAM.CRITERI_CAM.BACS_4_3_6
        Else
            btnCAM_232.Tag = Termolog.CAM.clCAM.CRITERI_CAM.Prestazione_DRM_2_3_2
            btnCAM_232_Top.Tag = Termolog.CAM.clCAM.CRITERI_CAM.Prestazione_Top_2_3_2
            btnCAM_233.Tag = Termolog.CAM.clCAM.CRITERI_CAM.Approvvigionamento_2_3_3
            btnCAM_2351.Tag = Termolog.CAM.clCAM.CRITERI_CAM.Illuminazione_2_3_5_1
            btnCAM_2352.Tag = Termolog.CAM.clCAM.CRITERI_CAM.Ventilazione_2_3_5_2
            btnCAM_2353.Tag = Termolog.CAM.clCAM.CRITERI_CAM.Solare_2_3_5_3
            btnCAM_2356.Tag = Termolog.CAM.clCAM.CRITERI_CAM.Acustica_2_3_5_6
            btnCAM_2357.Tag = Termolog.CAM.clCAM.CRITERI_CAM.Termoigrometrico_2_3_5_7
            btnCAM_241.Tag = Termolog.CAM.clCAM.CRITERI_CAM.Disassemblabilità_2_4_1
            btnCAM_263.Tag = Termolog.CAM.clCAM.CRITERI_CAM.BACS_2_6_3
        End If

        ' Each caption comes from Criterio_Codice_Titolo applied to the Tag just set, with no
        ' image and the image position set to Top.
        InitButton(btnCAM_232, Termolog.CAM.clCAM.Criterio_Codice_Titolo(btnCAM_232.Tag), Nothing, eImagePosition.Top)
        InitButton(btnCAM_232_Top, Termolog.CAM.clCAM.Criterio_Codice_Titolo(btnCAM_232_Top.Tag), Nothing, eImagePosition.Top)
        InitButton(btnCAM_233, Termolog.CAM.clCAM.Criterio_Codice_Titolo(btnCAM_233.Tag), Nothing, eImagePosition.Top)
        InitButton(btnCAM_2351, Termolog.CAM.clCAM.Criterio_Codice_Titolo(btnCAM_2351.Tag), Nothing, eImagePosition.Top)
        InitButton(btnCAM_2352, Termolog.CAM.clCAM.Criterio_Codice_Titolo(btnCAM_2352.Tag), Nothing, eImagePosition.Top)
        InitButton(btnCAM_2353, Termolog.CAM.clCAM.Criterio_Codice_Titolo(btnCAM_2353.Tag), Nothing, eImagePosition.Top)
        InitButton(btnCAM_2356, Termolog.CAM.clCAM.Criterio_Codice_Titolo(btnCAM_2356.Tag), Nothing, eImagePosition.Top)
        InitButton(btnCAM_2357, Termolog.CAM.clCAM.Criterio_Codice_Titolo(btnCAM_2357.Tag), Nothing, eImagePosition.Top)
        InitButton(btnCAM_241, Termolog.CAM.clCAM.Criterio_Codice_Titolo(btnCAM_241.Tag), Nothing, eImagePosition.Top)
        InitButton(btnCAM_263, Termolog.CAM.clCAM.Criterio_Codice_Titolo(btnCAM_263.Tag), Nothing, eImagePosition.Top)

    End Sub

End Class
