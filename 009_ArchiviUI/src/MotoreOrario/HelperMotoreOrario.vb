' Runs the hourly climate-data import dialog in EPW or CSV mode and accepts the imported
' municipality only if its hourly data pass two checks. Each function configures the dialog, shows
' it modally over owner and copies ComuneImportato when the user presses OK. It then runs
' checkData and checkData_DayByDay in that order, stopping with a warning box at the first
' failure. True means the user confirmed and both checks passed; cancelling or a failed check
' gives False.
Imports System.Windows.Forms
Imports ArchiviUI.MotoreOrario.frmImportaDatiClimaticiScelta
Imports ArchiviUI.MotoreOrario.frmMotoreOrario_ImportaDatiClimatici
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.EN_ISO_DIS_52016

Namespace MotoreOrario

    Public Module HelperMotoreOrario

        ''' <summary>
        ''' ComuneImportato is assigned before validation, so the caller receives the imported
        ''' object even when a check fails and False is returned.
        ''' </summary>
        Public Function ImportaDatiClimaticiDaEPW(owner As IWin32Window, tailored As Boolean, ByRef ComuneImportato As TERMOLOG.Archivi.Elementi.Comune) As Boolean
            ' With Resume Next, a runtime error here is not raised to the caller; execution simply
            ' continues with the next statement.
            On Error Resume Next

            Using importaClimatici As New frmMotoreOrario_ImportaDatiClimatici(frmMotoreOrario_ImportaDatiClimatici.E_TIPO_FILE.Epw)

                importaClimatici.Tailored = tailored

                If (importaClimatici.ShowDialog(owner) = System.Windows.Forms.DialogResult.OK) Then
                    ComuneImportato = importaClimatici.ComuneImportato

                    Dim s As String = String.Empty

                    ' The general check runs first; the day-by-day check is reached only if it
                    ' passes, and the text left in s is what the warning box shows.
                    If Not clEN_ISO_DIS_52016_Climate.checkData(ComuneImportato.DatiClimaticiOrari, s) Then
                        MsgBox(s, MsgBoxStyle.Exclamation, My.Resources.Resources.Errore)
                        Return False
                    End If

                    If Not clEN_ISO_DIS_52016_Climate.checkData_DayByDay(ComuneImportato.DatiClimaticiOrari, s) Then
                        MsgBox(s, MsgBoxStyle.Exclamation, My.Resources.Resources.Errore)
                        Return False
                    End If

                    Return True
                End If
            End Using

            Return False

        End Function

        ''' <summary>
        ''' Same flow as the EPW import, except the dialog also receives Comune before it is shown.
        ''' </summary>
        Public Function ImportaDatiClimaticiDaCSV(owner As IWin32Window, tailored As Boolean, ByVal Comune As ComuneCalcoloDatiOrari, ByRef ComuneImportato As TERMOLOG.Archivi.Elementi.Comune) As Boolean
            On Error Resume Next

            Using importaClimatici As New frmMotoreOrario_ImportaDatiClimatici(frmMotoreOrario_ImportaDatiClimatici.E_TIPO_FILE.Csv)

                importaClimatici.Tailored = tailored

                importaClimatici.Comune = Comune

                If (importaClimatici.ShowDialog(owner) = System.Windows.Forms.DialogResult.OK) Then
                    ComuneImportato = importaClimatici.ComuneImportato

                    Dim s As String = String.Empty

                    If Not clEN_ISO_DIS_52016_Climate.checkData(ComuneImportato.DatiClimaticiOrari, s) Then
                        MsgBox(s, MsgBoxStyle.Exclamation, My.Resources.Resources.Errore)
                        Return False
                    End If

                    If Not clEN_ISO_DIS_52016_Climate.checkData_DayByDay(ComuneImportato.DatiClimaticiOrari, s) Then
                        MsgBox(s, MsgBoxStyle.Exclamation, My.Resources.Resources.Errore)
                        Return False
                    End If

                    Return True
                End If
            End Using

            Return False

        End Function

    End Module
End Namespace
