' Stand-in for TXTextControl.ApplicationFieldFormat: which kinds of application fields (MERGEFIELD and form fields) are kept when loading.
Namespace TXTextControl
    <Flags> Public Enum ApplicationFieldFormat
        None = 0
        MSWord = 1
        Heiler = 2
        MSWordTXFormFields = 4
        All = 7
        MergeField = MSWord
        MergefieldFormat = MSWord
        MSWordWriter = MSWord
        UseFieldCodes = 8
        UnprotectedField = 16
        UnprocessedDOCFormat = 32
        HighEdit = 64
        HtmlUnicode = 128
        ' the fields' values are loaded as text
        FieldValues = 256
        ' named by 021's report pieces (Relazione, FrmStampaAutomatica): fields kept as loaded
        TXApplicationFields = 512
        NativeWordFields = 1024
        AllContent = 2048
        UnprotectedText = 4096
    End Enum
End Namespace
