' Runs the cloud login flow and keeps its settings in DatiUtente. Login may first show FrmLicenza
' to collect the licence, usaCPM and remember-login choices and save them, then signs in through
' frmLogin, silently or interactively, and logs the outcome. LoginSetCredenziali and
' LoginGetCredenziali write and read the stored values, and dammiBaseURL reads them to choose the
' server base address from the usaCPM flag.
Imports LOGICAL_Controlli
Imports LOGICAL_Controlli.STR
Imports LOGICAL_Strumenti.clGlobal
Imports LOGICAL.STR.Manager
Imports System.IO
Imports System.Windows.Forms

Namespace TERMOLOG.Computi.LoginCloud
    Public Module HelperLogin


        Public Function Login(tenta As Boolean, Optional ByRef progress As RensaTra.frmStatusX = Nothing, Optional erroreLogin As Boolean = False) As Boolean
            ' With On Error Resume Next, an exception in any statement does not end the function;
            ' execution moves to the next statement and the function returns whatever Login last
            ' held.
            On Error Resume Next
            Login = False


            Using f As New FrmLicenza(erroreLogin)
                Dim strPwd As String = Path.Combine(Path.GetTempPath, "biscottini.txt")


                ' The licence dialog is skipped only when the temp-folder file exists and
                ' credential saving is on; otherwise it opens pre-filled with the stored values.
                If (Not File.Exists(strPwd) OrElse Not DatiUtente.STR_salvaCredenziali) Then
                    f.licenza = DatiUtente.STR_Licenza
                    f.usaCPM = DatiUtente.STR_usaCPM
                    f.ricordaLogin = DatiUtente.STR_salvaCredenziali

                    ' Cancelling here returns False before frmLogin is created, so nothing is
                    ' logged.
                    If f.ShowDialog() <> DialogResult.OK Then
                        Return False
                    End If

                    DatiUtente.STR_Licenza = f.licenza
                    DatiUtente.STR_usaCPM = f.usaCPM
                    DatiUtente.STR_salvaCredenziali = f.ricordaLogin
                    SalvaDatiUtente()

                    ' When remember-login is unchecked, the temp file is deleted, so it no longer
                    ' exists on the next call.
                    If f.ricordaLogin = False Then
                        If File.Exists(strPwd) Then
                            File.Delete(strPwd)
                        End If
                    End If

                End If
            End Using


            Logger.WriteMessageDirect("Login al cloud STR Team System")

            Using f As New frmLogin()
                ' With tenta set, frmLogin's TentaLogin is tried first, and the dialog is shown
                ' only if it fails. Without tenta, the dialog is shown directly.
                If tenta Then
                    Logger.WriteMessageDirect("Tentativo di login automatico...")
                    If f.TentaLogin Then
                        Login = True
                    Else
                        Logger.WriteMessageDirect("Login automatico fallito...")

                        ' The progress form is closed before the modal dialog in both paths.
                        If Not IsNothing(progress) Then
                            progress.Close()
                        End If

                        If f.ShowDialog = DialogResult.OK Then
                            Login = True
                        End If
                    End If
                Else
                    If Not IsNothing(progress) Then
                        progress.Close()
                    End If

                    If f.ShowDialog = DialogResult.OK Then
                        Login = True
                    End If
                End If
            End Using


            If Login Then
                Logger.WriteMessageDirect("Login al cloud STR Team System effettuato con l'utente: " & DatiUtente.STR_Username)
            Else
                Logger.WriteMessageDirect("Login al cloud STR Team System fallito")
            End If
        End Function


        ''' <summary>
        ''' Overwrites all five stored values at once and persists them with SalvaDatiUtente.
        ''' </summary>
        Public Sub LoginSetCredenziali(licenza As Integer, user As String, pwd As String, usaCPM As Boolean, salvaCredenziali As Boolean)
            DatiUtente.STR_Licenza = licenza
            DatiUtente.STR_Username = user
            DatiUtente.STR_Password = pwd
            DatiUtente.STR_usaCPM = usaCPM
            DatiUtente.STR_salvaCredenziali = salvaCredenziali

            SalvaDatiUtente()
        End Sub

        Public Sub LoginGetCredenziali(ByRef licenza As Integer, ByRef user As String, ByRef pwd As String, ByRef usaCPM As Boolean, ByRef ricordaLogin As Boolean)
            ' Each value is read through DatiUtente(True) rather than the plain DatiUtente used
            ' elsewhere.
            licenza = DatiUtente(True).STR_Licenza
            user = DatiUtente(True).STR_Username
            pwd = DatiUtente(True).STR_Password
            usaCPM = DatiUtente(True).STR_usaCPM
            ricordaLogin = DatiUtente(True).STR_salvaCredenziali
        End Sub

        Public Function dammiBaseURL() As String
            Dim retVal As String = ""
            Dim licenza As Integer
            Dim user As String = ""
            Dim pwd As String = ""
            Dim usaCPM As Boolean
            Dim ricordaLogin As Boolean

            ' Only usaCPM affects the result; the other values are fetched but not used.
            Call LoginGetCredenziali(licenza, user, pwd, usaCPM, ricordaLogin)

            If usaCPM Then
                Return "https://cpm.teamsystemconstruction.com"
            Else
                Return "https://cpm.computincloud.it/"
            End If
        End Function

    End Module
End Namespace
