' Fills a cogenerator group object from a stored generator record chosen by its id. The shared
' method loads the record from the database returned by Nome_db(), then copies its catalogue
' fields onto the group. It appends one new unit to the group's list. It then parses the record's
' Cogeneratore XML into a scratch unit and copies selected values from it onto that appended unit.
Imports LOGICAL.Archivio
Imports System.Data.SqlServerCe
Imports LOGICAL.ArchivioBase
Imports LOGICAL.Strumenti.Calcolo
Imports System.Xml.Serialization
Imports TERMOLOG.Strumenti

Namespace Elementi
Partial Public Class Generatore
    Inherits Base
    Implements ICloneable
    Implements IXmlSerializable

    Public Shared Sub ImportaDaArchivio_Cogeneratore(istanzaGeneratore As clCogeneratori, IDGeneratore As Integer)

        ' Any failing statement is skipped and the rest still run, so a failed lookup or parse
        ' leaves the target partly filled instead of raising.
        On Error Resume Next

        Dim TAB_genera As New Generatore
        TAB_genera.RetrieveFromId(Nome_db(), IDGeneratore)


        With TAB_genera

            ' Brand and model are joined by one space, so brand "A" and model "B" give "A B".
            istanzaGeneratore.NomeGeneratore = .Marca & " " & .Nome
            istanzaGeneratore.Marca = .Marca
            istanzaGeneratore.Modello = .Nome
            istanzaGeneratore.Peso = .Peso
            istanzaGeneratore.Materiale = .Materiale
            istanzaGeneratore.Descrizione = .Descrizione
            istanzaGeneratore.Combustibile = Testo_Combustibile(.Combustibile)


            ' Values below are written to the last unit of the list, which is this newly added one.
            istanzaGeneratore.Cogeneratori.Add(New clSingoloCogeneratore(ClGlobal.folderTemp, "", cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H))
            ' If the list held 2 units, Count becomes 3 after the Add, so idxNuovo is 2.
            Dim idxNuovo As Integer = istanzaGeneratore.Cogeneratori.Count - 1


            ' The scratch unit only parses the XML, and only the fields copied below are kept.
            Dim SingoloCogeneratore As New clSingoloCogeneratore("", "", cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
            SingoloCogeneratore.FromXMLNew(.Cogeneratore)

            istanzaGeneratore.Cogeneratori(idxNuovo).Combustibile = SingoloCogeneratore.Combustibile
            istanzaGeneratore.Cogeneratori(idxNuovo).T_CG_out_max = SingoloCogeneratore.T_CG_out_max
            istanzaGeneratore.Cogeneratori(idxNuovo).T_d_out_avg = SingoloCogeneratore.T_d_out_avg

            istanzaGeneratore.Cogeneratori(idxNuovo).Fi_CG_ter_out_nom = SingoloCogeneratore.Fi_CG_ter_out_nom
            istanzaGeneratore.Cogeneratori(idxNuovo).Fi_el_nom = SingoloCogeneratore.Fi_el_nom

            istanzaGeneratore.Cogeneratori(idxNuovo).eta_el = SingoloCogeneratore.eta_el
            istanzaGeneratore.Cogeneratori(idxNuovo).eta_ter = SingoloCogeneratore.eta_ter
            istanzaGeneratore.Cogeneratori(idxNuovo).Fi_aux = SingoloCogeneratore.Fi_aux

        End With

    End Sub

End Class

End Namespace
