' Stores which notification alerts the user wants to see (webinars, seminars and four kinds of
' focus) and saves them as attributes of a "pref" XML element. SalvaPreferenze writes the current
' instance to a file through Serializzatore. The shared CaricaPreferenze reads it back, and falls
' back to a new instance whose flags all start True.
Imports System.IO
Imports RensaTra

<Serializable()>
<System.Xml.Serialization.XmlRootAttribute("pref")>
Public Class PreferenzeNotificheSerialize

    ''' <summary>
    ''' Each flag starts True, so a newly built instance shows every alert.
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute("w")> Public Property MostraAlertWebinar As Boolean = True
    <System.Xml.Serialization.XmlAttribute("s")> Public Property MostraAlertSeminari As Boolean = True

    <System.Xml.Serialization.XmlAttribute("trm")> Public Property MostraAlertFocusEnergetici As Boolean = True
    <System.Xml.Serialization.XmlAttribute("acu")> Public Property MostraAlertFocusAcustici As Boolean = True
    <System.Xml.Serialization.XmlAttribute("sch")> Public Property MostraAlertFocusSicurezza As Boolean = True
    <System.Xml.Serialization.XmlAttribute("trv")> Public Property MostraAlertFocusStrutturali As Boolean = True

    Public Sub SalvaPreferenze(ByVal filename As String)
        ' Any error while writing is swallowed, so the caller gets no sign that saving failed.
        On Error Resume Next

        Serializzatore.Serializzatore.Serialize(Me, filename)

    End Sub

    ''' <summary>
    ''' A missing file gives all alerts on. An error while reading also gives all alerts on.
    ''' </summary>
    Public Shared Function CaricaPreferenze(ByVal filename As String) As PreferenzeNotificheSerialize
        On Error Resume Next

        If Not File.Exists(filename) Then Return New PreferenzeNotificheSerialize

        ' If DeSerialize throws, On Error Resume Next goes on to the next line with pref still
        ' Nothing, and the check below replaces it.
        Dim pref As PreferenzeNotificheSerialize = CType(Serializzatore.Serializzatore.DeSerialize(GetType(PreferenzeNotificheSerialize), filename), PreferenzeNotificheSerialize)
        If pref Is Nothing Then pref = New PreferenzeNotificheSerialize
        Return pref

    End Function

End Class
