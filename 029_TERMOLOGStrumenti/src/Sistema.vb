' Gathers hardware and environment details both as readable text and as query-string fragments.
' Processore, SchedaGrafica, SistemaOperativo and Stampanti each return a multi-line text block
' and fill a ByRef argument with "&key=value" pairs. MostraInfoSistema joins those text blocks
' after the privilege and UAC checks from AdminCheck, passing empty strings for the fragments it
' does not use. CPU and video data come from WMI queries on root\CIMV2; OS, memory and culture
' data come from My.Computer.Info. GetIPv4Address resolves the host name to its first IPv4
' address.
Imports System.Text
Imports System.Management
Imports System.Net

Public Class Sistema


    Public Shared Function Processore(ByRef stringaPerWeb As String) As String
        Dim testoFinale As String = "Processore computer" & vbCrLf
        stringaPerWeb = ""
        Try
            ' Only the first Win32_Processor instance is reported because of Exit For. A
            ' ManagementException leaves the header-only text and an empty fragment. Values are
            ' appended to the fragment as they are.
            Dim query As New ManagementObjectSearcher("root\CIMV2", "SELECT * FROM Win32_Processor")
            For Each q As ManagementObject In query.Get
                testoFinale += "   Tipo CPU: " & Trim(q("Name")) & " " & q("Caption") & vbCrLf
                testoFinale += "   Velocità CPU: " & Convert.ToString(q("CurrentClockSpeed")) & " MHz" & vbCrLf
                stringaPerWeb = "&cpu=" & Trim(q("Name")) & " " & q("Caption")
                stringaPerWeb += "&cpuspeed=" & Convert.ToString(q("CurrentClockSpeed"))
                Exit For
            Next
        Catch exc As ManagementException
        End Try
        Return testoFinale
    End Function

    Public Shared Function SchedaGrafica(ByRef stringaPerWeb As String) As String
        Dim testoFinale As String = "Scheda grafica" & vbCrLf
        stringaPerWeb = ""
        Try
            Dim query As New ManagementObjectSearcher("root\CIMV2", "SELECT * FROM Win32_VideoController")
            For Each q As ManagementObject In query.Get
                ' Only adapters whose ConfigManagerErrorCode is 0 are considered, and the first of
                ' them is reported.
                If q("ConfigManagerErrorCode") = 0 Then
                    testoFinale += "   Descrizione: " & q("Caption") & vbCrLf
                    testoFinale += "   Versione Driver: " & q("DriverVersion") & vbCrLf
                    testoFinale += "   Modalità video: " & q("VideoModeDescription") & vbCrLf
                    testoFinale += "   Processore video: " & q("VideoProcessor") & vbCrLf

                    ' Values outside 0–3 add no acceleration line.
                    Select Case CInt(q("AcceleratorCapabilities"))
                        Case 0
                            testoFinale += "   Accelerazione: sconosciuta" & vbCrLf
                        Case 1
                            testoFinale += "   Accelerazione: altro" & vbCrLf
                        Case 2
                            testoFinale += "   Accelerazione: grafica accelerata" & vbCrLf
                        Case 3
                            testoFinale += "   Accelerazione: accelerazione 3d" & vbCrLf
                    End Select

                    ' AdapterRAM is in bytes; 4294967296 / 1024 / 1024 = 4096, shown with the
                    ' culture's group separator. The fragment uses format "0" without separators.
                    testoFinale += "   RAM: " & Format(CLng(q("AdapterRAM")) / 1024 / 1024, "#,##0") & " MByte" & vbCrLf

                    stringaPerWeb = "&vga=" & q("Caption")
                    stringaPerWeb += "&vgaram=" & Format(CLng(q("AdapterRAM")) / 1024 / 1024, "0")
                    stringaPerWeb += "&vgadriver=" & q("DriverVersion")
                    stringaPerWeb += "&vgamodo=" & q("VideoModeDescription")
                    stringaPerWeb += "&vgaprocessore=" & q("VideoProcessor")
                    Exit For

                End If
            Next
        Catch exc As ManagementException
        End Try
        Return testoFinale
    End Function

    Public Shared Function iSVirtualParallel() As Boolean
        Try
            ' Only the first working adapter is inspected. The result is True when its caption or
            ' video processor, lowercased, contains one of the two substrings; otherwise the
            ' function value stays at its default False.
            Dim query As New ManagementObjectSearcher("root\CIMV2", "SELECT * FROM Win32_VideoController")
            For Each q As ManagementObject In query.Get
                If q("ConfigManagerErrorCode") = 0 Then
                    Dim scheda As String = Convert.ToString(q("Caption"))
                    Dim video As String = Convert.ToString(q("VideoProcessor"))
                    scheda = scheda.ToLower
                    video = video.ToLower
                    If scheda.Contains("parallels display adapter") Then iSVirtualParallel = True
                    If video.Contains("virtual adapter") Then iSVirtualParallel = True
                    Exit For
                End If
            Next
        Catch exc As ManagementException
        Finally
        End Try
    End Function

    Public Shared Function SistemaOperativo(ByRef stringaPerWeb As String) As String
        ' A failing property read skips just its own line, and the remaining text is still
        ' returned.
        On Error Resume Next

        Dim testoFinale As String = "Sistema Operativo" & vbCrLf
        stringaPerWeb = ""

        testoFinale += "   Nome: " & My.Computer.Info.OSFullName & vbCrLf
        testoFinale += "   Versione: " & My.Computer.Info.OSVersion & vbCrLf
        ' TotalPhysicalMemory is in bytes, so 8589934592 becomes "8192" MByte.
        testoFinale += "   RAM: " & Format(My.Computer.Info.TotalPhysicalMemory / 1024 / 1024, "0") & " MByte" & vbCrLf
        testoFinale += "   documenti=" & My.Computer.FileSystem.SpecialDirectories.MyDocuments & vbCrLf
        testoFinale += "   temp=" & My.Computer.FileSystem.SpecialDirectories.Temp & vbCrLf

        stringaPerWeb = "&SO=" & My.Computer.Info.OSFullName
        stringaPerWeb += "&SOversione=" & My.Computer.Info.OSVersion
        stringaPerWeb += "&ram=" & Format(My.Computer.Info.TotalPhysicalMemory / 1024 / 1024, "0")
        Return testoFinale
    End Function

    '*************************************
    Public Shared Function Separatori() As String
        ' InstalledUICulture is the culture the OS was installed with, so these separators can
        ' differ from the user's current regional settings.
        Dim tempo As New StringBuilder
        tempo.AppendLine("Formati numeri e valute")
        tempo.AppendLine(vbTab & "Separatore migliaia numeri: " & My.Computer.Info.InstalledUICulture.NumberFormat.NumberGroupSeparator)
        tempo.AppendLine(vbTab & "Separatore migliaia valuta: " & My.Computer.Info.InstalledUICulture.NumberFormat.CurrencyGroupSeparator)
        tempo.AppendLine(vbTab & "Separatore decimale numeri: " & My.Computer.Info.InstalledUICulture.NumberFormat.NumberDecimalSeparator)
        tempo.AppendLine(vbTab & "Separatore decimale valuta: " & My.Computer.Info.InstalledUICulture.NumberFormat.CurrencyDecimalSeparator)
        tempo.AppendLine(vbTab & "Separatore di elenco: " & My.Computer.Info.InstalledUICulture.TextInfo.ListSeparator)
        Return tempo.ToString
    End Function

    Public Shared Function Stampanti(ByRef stringaPerWeb As String) As String
        On Error Resume Next

        Dim testoFinale As String = "Stampanti" & vbCrLf
        Dim tempo As String = ""
        stringaPerWeb = ""
        Dim stampante As String
        ' Printer names are collected both one per line and joined with "|" for the fragment.
        For a As Integer = 0 To Printing.PrinterSettings.InstalledPrinters.Count - 1
            stampante = Printing.PrinterSettings.InstalledPrinters(a)
            testoFinale += "   " & stampante & vbCrLf
            tempo += "|" & stampante
        Next
        ' Mid from position 2 drops the leading pipe, so "|A|B" becomes "A|B"; with no printers
        ' the fragment is just "&stampanti=".
        stringaPerWeb = "&stampanti=" & Mid(tempo, 2)
        Return testoFinale
    End Function

    Public Shared Function MostraInfoSistema() As String
        On Error Resume Next
        Dim testo As New System.Text.StringBuilder
        ' Each status line starts with a tab so it lines up under the report sections.
        If AdminCheck.IsRunningAsAdmin = True Then
            testo.AppendLine(String.Format("{0}Utente Amministratore", vbTab))
        Else
            testo.AppendLine(String.Format("{0}Utente SENZA diritti di amministratore", vbTab))
        End If
        If AdminCheck.isWin8 = True Then
            testo.AppendLine(String.Format("{0}Programma avviato come {1}", vbTab, IIf(AdminCheck.IsRunningAsAdmin, "amministratore", "utente")))
        End If

        ' A True result from Accesso_UAC is reported as UAC not active.
        If AdminCheck.Accesso_UAC() = True Then
            testo.AppendLine(String.Format("{0}UAC NON attivo", vbTab))
        Else
            testo.AppendLine(String.Format("{0}UAC ATTIVO", vbTab))
        End If

        If AdminCheck.Accesso_Registry() = True Then
            testo.AppendLine(String.Format("{0}Accesso al registry consentito", vbTab))
        Else
            testo.AppendLine(String.Format("{0}Accesso al registry NEGATO", vbTab))
        End If

        If AdminCheck.Accesso_FolderInstallazione() = True Then
            testo.AppendLine(String.Format("{0}Accesso alla cartella di installazione consentito", vbTab))
        Else
            testo.AppendLine(String.Format("{0}Accesso alla cartella di installazione NEGATO", vbTab))
        End If
        testo.AppendLine()
        testo.AppendLine(String.Format("Sistema operativo a {1} bit", vbTab, IIf(Environment.Is64BitOperatingSystem, "64", "32")))

        testo.AppendLine()


        '***************************************
        '*** SISTEMA OPERATIVO
        '***************************************
        testo.AppendLine(String.Format("{0}{1}", vbTab, Sistema.SistemaOperativo("")))
        '***************************************
        '*** SCHEDA GRAFICA
        '***************************************
        testo.AppendLine(String.Format("{0}{1}", vbTab, SchedaGrafica("")))
        '***************************************
        '*** PROCESSORE
        '***************************************
        testo.AppendLine(String.Format("{0}{1}", vbTab, Sistema.Processore("")))
        '***************************************
        '*** STAMPANTI
        '***************************************
        testo.AppendLine(String.Format("{0}{1}", vbTab, Sistema.Stampanti("")))

        Return testo.ToString
    End Function

    Public Shared Function GetIPv4Address() As String
        On Error Resume Next
        Dim IP4Address As String = String.Empty

        'risalgo al nome del computer e lo uso per risalire all'ip
        Dim nomepc As String = Dns.GetHostName()
        ' If name resolution fails, the error is skipped, the loop finds nothing, and the empty
        ' string fails the validity check below.
        Dim entry As IPHostEntry = Dns.GetHostEntry(nomepc)

        For Each IPA As IPAddress In entry.AddressList
            ' Takes the first InterNetwork (IPv4) entry and ignores IPv6 addresses.
            If IPA.AddressFamily = Sockets.AddressFamily.InterNetwork Then
                IP4Address = IPA.ToString
                Exit For
            End If
        Next

        'controllo che sia valido
        If IPAddress.TryParse(IP4Address, Nothing) AndAlso Not "0.0.0.0".Equals(IP4Address) Then
            'è un address valido
        Else
            IP4Address = ""
        End If

        Return IP4Address
    End Function

End Class
