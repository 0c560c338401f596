' Stand-in for the window data keys of the outside layer-calculation library (namespace
' Valvano.Stratigrafia, module CalcoliStratigrafia): the keys under which the window
' transmittance calculation (EN ISO 10077-1: Uw, Ug, frame widths, panes, top light) reads a
' window record. The record is a DATI3201 row, a Hashtable keyed by Integer field numbers, so each
' key is the Integer field number of the field it stands for. Integer constants, not an Enum: a
' boxed Enum is never equal to a boxed Integer, so an Enum key would find nothing in the row.
Namespace Valvano.Stratigrafia

    Partial Public Module CalcoliStratigrafia

        Public NotInheritable Class eFinestreSerr
            Private Sub New()
            End Sub

            ' Window type (single, double, coupled frame)
            Public Const lngFinestraTipoSerr As Integer = 3
            ' Overall width and height; height of the window below the top light
            Public Const dblFinestraTelaio_L As Integer = 4
            Public Const dblFinestraTelaio_H As Integer = 5
            Public Const dblFinestraTelaio_H_f As Integer = 77
            ' Values given by the user: Uw, Ug
            Public Const Uw_val_user As Integer = 8
            Public Const Ug_val_user As Integer = 9
            ' Simplified dimensions: glass area and glass edge length entered directly
            Public Const blnFinestraTelaioArrot As Integer = 26
            Public Const dblPerimetroVetrocameraInterno As Integer = 27
            Public Const dblPerimetroTelaioInterno As Integer = 28
            Public Const dblPerimetroVetrocameraEsterno As Integer = 38
            Public Const dblPerimetroTelaioEsterno As Integer = 39
            ' Frame widths A..G and transom/mullion counts, inner frame
            Public Const dblFinestraTelaio_in_A As Integer = 29
            Public Const dblFinestraTelaio_in_B As Integer = 30
            Public Const dblFinestraTelaio_in_C As Integer = 31
            Public Const dblFinestraTelaio_in_D As Integer = 32
            Public Const dblFinestraTelaio_in_E As Integer = 33
            Public Const dblFinestraTelaio_in_F As Integer = 34
            Public Const dblFinestraTelaio_in_G As Integer = 35
            Public Const lngFinestraTelaio_o_int As Integer = 36
            Public Const lngFinestraTelaio_v_int As Integer = 37
            ' Frame widths A..G and transom/mullion counts, outer frame
            Public Const dblFinestraTelaio_fin_A As Integer = 40
            Public Const dblFinestraTelaio_fin_B As Integer = 41
            Public Const dblFinestraTelaio_fin_C As Integer = 42
            Public Const dblFinestraTelaio_fin_D As Integer = 43
            Public Const dblFinestraTelaio_fin_E As Integer = 44
            Public Const dblFinestraTelaio_fin_F As Integer = 45
            Public Const dblFinestraTelaio_fin_G As Integer = 46
            Public Const lngFinestraTelaio_o_est As Integer = 47
            Public Const lngFinestraTelaio_v_est As Integer = 48
            ' Top light present and its height
            Public Const blnFinestraTelaioModulare As Integer = 49
            Public Const dblFinestraTelaio_H_sop As Integer = 50
            ' Inner frame: Uf, panes, pane thickness and conductivity, gap resistances, spacer psi
            Public Const dblFinestraTelaio_in_uf_user As Integer = 51
            Public Const lngFinestraTelaioVetri_int As Integer = 52
            Public Const dblFinestraTelaioVetro_s1_x_user As Integer = 53
            Public Const dblFinestraTelaioVetroInt_s2_x_user As Integer = 54
            Public Const dblFinestraTelaioVetroInt_s3_x_user As Integer = 55
            Public Const dblFinestraTelaioVetro_Lambda1_x_user As Integer = 56
            Public Const dblFinestraTelaioVetroInt_Lambda2_x_user As Integer = 57
            Public Const dblFinestraTelaioVetroInt_Lambda3_x_user As Integer = 58
            Public Const dblErrSeparatoreInt As Integer = 59
            Public Const dblErrIntercapedineInt As Integer = 60
            Public Const dblFinestraTelaio_in_psi_user As Integer = 61
            ' Outer frame: the same, first pane included
            Public Const dblFinestraTelaio_fin_uf_user As Integer = 62
            Public Const lngFinestraTelaioVetri_est As Integer = 63
            Public Const dblFinestraTelaioVetro_s2_x_user As Integer = 64
            Public Const dblFinestraTelaioVetroEst_s1_x_user As Integer = 65
            Public Const dblFinestraTelaioVetroEst_s2_x_user As Integer = 66
            Public Const dblFinestraTelaioVetro_Lambda2_x_user As Integer = 67
            Public Const dblFinestraTelaioVetroEst_Lambda1_x_user As Integer = 68
            Public Const dblFinestraTelaioVetroEst_Lambda2_x_user As Integer = 69
            Public Const dblErrSeparatoreExt As Integer = 70
            Public Const dblErrIntercapedineExt As Integer = 71
            Public Const dblFinestraTelaio_fin_psi_user As Integer = 72
            ' Thermal resistance between the two frames
            Public Const dblFinestraTelaioInt_int_tot_user As Integer = 73
            ' Known-data flags: Ug only known; Ug and Uw known
            Public Const blnUgNoSerr As Integer = 74
            Public Const blnDatiSolareNoSerr As Integer = 75
        End Class

    End Module

End Namespace
