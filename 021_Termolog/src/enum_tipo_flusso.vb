''' <summary>
''' Direction of the ventilation service's air flow as the extended certificate writes it (tipoFlusso): IN
''' when no room of the zones has mechanical ventilation with the fans in mode 0 or 1, OUT otherwise.
''' </summary>
Public Enum enum_tipo_flusso
    [IN] = 0
    OUT = 1
End Enum
