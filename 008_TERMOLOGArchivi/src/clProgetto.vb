Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Revisioni
Imports TERMOLOG.Archivi.Progetto
Imports TERMOLOG.Archivi.BACS
Imports System.Drawing.Design

<System.Serializable(), XmlRoot("Progetto")>
Partial Public Class clProgetto
    ''' <summary>
    ''' Private fields are never written by XmlSerializer, so these dictionaries hold data only in
    ''' memory and nothing in them survives a save and reload. A Dictionary could not be a public
    ''' saved member anyway, because XmlSerializer rejects IDictionary types.
    ''' </summary>
    <XmlIgnore()> Private Dizio_Opaca As Dictionary(Of Integer, Single)
    <XmlIgnore()> Private Dizio_Precal As Dictionary(Of Integer, Single)
    <XmlIgnore()> Private Dizio_Fin As Dictionary(Of Integer, Single)
    <XmlIgnore()> Private Dizio_Ponte As Dictionary(Of Integer, Single)
    <XmlIgnore()> Private Dizio_Terra As Dictionary(Of Integer, Single)

    ''' <summary>
    ''' Each public property is saved as an XML element with its own name, so renaming one makes the
    ''' value in existing files be skipped on reading and left at its default. Enum values are
    ''' written by member name, so renaming or removing an enum member makes loading files that use
    ''' it fail.
    ''' </summary>
    ''' <summary>
    ''' A Date never assigned is saved as 0001-01-01T00:00:00 rather than left out, and it reads
    ''' back as Date.MinValue.
    ''' </summary>

    'Per il BOZZA









    'gestione della serializzazione è piu semplice così


    ''' <summary>
    ''' A list left as Nothing writes no element. When reading, XmlSerializer appends to a list that
    ''' already exists instead of replacing it, so any items the object holds before loading stay
    ''' alongside the saved ones.
    ''' </summary>







    'MI.T.E. 23 giugno 2022
    ''' <summary>
    ''' Like the dictionaries above, this is not part of the saved project.
    ''' </summary>
    <XmlIgnore()> Private DecretoMiTE As BonusFiscali.clCategorieDecretoMiTE




    'APE 2015


    'APE 2020












    'Contributo all'edilizia colpita dal sisma








    'Variabili da salvare per il calcolo di dettaglio estivo



    'Se è diverso da nothing indica quali schemi sono stati selezionati dall'utente dopo il riconoscimento automatico

    ''' <summary>
    ''' Inside this class the name BACS means this property, so the type is spelled out from Global
    ''' to reach the namespace of the same name.
    ''' </summary>

    'Parametro kem



    ''' <summary>
    ''' Each role is stored as an integer ID and a GUID string in separate elements, and nothing in
    ''' this class keeps the two in step.
    ''' </summary>







    'SISTEMA RICAMBIO ARIA

    'ISOLAMENTO TERMICO


    'STRUTTURE

    'ILLUMINAZIONE

    'IMPIANTI TERMICI

    'ISOLAMENTO TERMICO EDIFICIO

    'PROGETTO IMPIANTI


    'LAVORI SRA

    'LAVORI ILLUMINAZIONE




    ''' <summary>
    ''' XML names are case-sensitive, so this element is IdResponsabile, not IDResponsabile like the
    ''' other roles. Changing its spelling would stop existing files from loading this value.
    ''' </summary>



    'NUOVE IMPOSTAZIONI



End Class
