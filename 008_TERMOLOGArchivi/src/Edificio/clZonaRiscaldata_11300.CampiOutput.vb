' Backing fields of clZonaRiscaldata_11300's room collection and output properties (clZonaRiscaldata_11300.Output.vb).
Namespace Edificio
    Partial Public Class clZonaRiscaldata_11300
        Private _collLocali As clCollezioneLocali_11300
        Private _collApparecchiature_UmDeum As New clZR_Collezione_Apparecchiature_UmDeum
        Private _coll_OUT_INV_PerOgni_EdificioConfinante_2013 As New clZR_Collezione_OUTPUT_INV_PerOgni_EdificioConfinante
        Private _coll_OUT_INV_PerOgni_ZNR_SerraSolare As New clZR_Collezione_OUTPUT_INV_PRO_PerOgni_ZNR_SerraSolare
        Private _coll_OUT_PerOgni_SI_C_2013 As New clZR_Collezione_OUTPUT_PerOgni_SI_H_C_2013
        Private _coll_OUT_PerOgni_SI_H_2013 As New clZR_Collezione_OUTPUT_PerOgni_SI_H_C_2013
        Private _outACC_W_2013 As New clZR_OUTPUT_Accumulo_W_2013
        Private _outDISAria_C_2013 As New clZR_OUTPUT_DistribuzioneAeraulica_H_C_2013
        Private _outDISAria_H_2013 As New clZR_OUTPUT_DistribuzioneAeraulica_H_C_2013
        Private _outDISAria_V_2013 As New clZR_OUTPUT_DistribuzioneAeraulica_V_2013
        Private _outDISIdro_C_2013 As New clZR_OUTPUT_DistribuzioneIdronica_H_C_2013
        Private _outDISIdro_H_2013 As New clZR_OUTPUT_DistribuzioneIdronica_H_C_2013
        Private _outDIS_W_2013 As New clZR_OUTPUT_Distribuzione_W_2013
        Private _outDURATE_2013 As New clZR_OUTPUT_Durate_2013
        Private _outEMI_C_2013 As New clZR_OUTPUT_Emissione_H_C_2013
        Private _outEMI_H_2013 As New clZR_OUTPUT_Emissione_H_C_2013
        Private _outETA_H_2013 As New clZR_OUTPUT_Rendimenti_H_2013
        Private _outFC As New clZR_OUTPUT_FattoriCarico
        Private _outILL As New cl_OUTPUT_Illuminazione_Esterna
        Private _outINV_CONSIP As New clZR_OUTPUT_CONSIP
        Private _outINV_UMDEUM As New clZR_OUTPUT_INV_UmDeum
        Private _outINV_VENT_2013 As New clZR_OUTPUT_INV_Ventilazione_2013
        Private _outPRO_H As New clZR_OUTPUT_PRO_H
        Private _outRECUPERO_W As New clZR_OUTPUT_RecuperoW
        Private _outSI_C_2013 As New clZR_OUTPUT_SI_H_C_2013
        Private _outSI_H_2013 As New clZR_OUTPUT_SI_H_C_2013
        Private _outSOL As New clZR_OUTPUT_Solare_Termico
        Private _outTRA As New cl_OUTPUT_Trasporto
    End Class
End Namespace
