' Converts one row of the GridApporti grid into a new clApportoSolare object. Column 4 holds the
' type, which decides how columns 5 to 7 are read, and column 1 supplies the description. With
' Option Strict Off, cell values are converted implicitly into the object's fields.
Option Strict Off
Option Explicit On

Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clMURO

Partial Public Class frmInserisciStrutturaIG
    Inherits RensaTra.LogicalForm

    Private Function FromRigaToApporto(ByVal rigaApporti As Integer) As TERMOLOG.Archivi.clApportoSolare
        ' A failing cell read or conversion is skipped, so the caller still gets the object with
        ' whatever fields were set before the failure.
        On Error Resume Next
        FromRigaToApporto = New TERMOLOG.Archivi.clApportoSolare
        FromRigaToApporto.tipoApporto = GridApporti(rigaApporti, 4).CellValue
        ' Columns 5, 6 and 7 change meaning by type: for a horizontal overhang they become a, b
        ' and H. Types not listed leave those fields unset.
        Select Case GridApporti(rigaApporti, 4).CellValue
            Case TERMOLOG.Archivi.clApportoSolare.e_TIPOAPPORTO.OSTRUZIONE_ESTERNA, TERMOLOG.Archivi.clApportoSolare.e_TIPOAPPORTO.OstruzioneEsternaPV
                FromRigaToApporto.OstruzioneEsterna_Angolo = GridApporti(rigaApporti, 5).CellValue
                FromRigaToApporto.OstruzioneEsterna_d = GridApporti(rigaApporti, 6).CellValue
                FromRigaToApporto.OstruzioneEsterna_h = GridApporti(rigaApporti, 7).CellValue
                ' Only obstruction rows read Tag values, from columns 4 and 14.
                FromRigaToApporto.indexConsideraOstacolo = GridApporti(rigaApporti, 4).Tag
                FromRigaToApporto.consideraOstacolo = GridApporti(rigaApporti, 14).Tag

            Case TERMOLOG.Archivi.clApportoSolare.e_TIPOAPPORTO.AGGETTO_ORIZZONTALE
                FromRigaToApporto.AggettoOrizzontale_a = GridApporti(rigaApporti, 5).CellValue
                FromRigaToApporto.AggettoOrizzontale_b = GridApporti(rigaApporti, 6).CellValue
                FromRigaToApporto.AggettoOrizzontale_H = GridApporti(rigaApporti, 7).CellValue

            Case TERMOLOG.Archivi.clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO, TERMOLOG.Archivi.clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO
                FromRigaToApporto.AggettoVerticale_B = GridApporti(rigaApporti, 5).CellValue
                FromRigaToApporto.AggettoVerticale_c = GridApporti(rigaApporti, 6).CellValue
                FromRigaToApporto.AggettoVerticale_d = GridApporti(rigaApporti, 7).CellValue
        End Select
        ' The description comes from the displayed Text, not CellValue, and is set for every type.
        FromRigaToApporto.descrizione = GridApporti(rigaApporti, 1).Text
    End Function


End Class
