' Stand-in for the outside layer-calculation library (namespace Valvano.Stratigrafia, module
' CalcoliStratigrafia): surface resistances, layer resistances, U-value, thickness, surface mass
' and vapour permeance of a stack of layers, after EN ISO 6946 as the callers use them.
' Units as the project stores them: thickness in mm, conductivity W/(m K), resistance m2 K/W,
' conductance W/(m2 K), density kg/m3, vapour permeability 1E-12 kg/(m s Pa).
Namespace Valvano.Stratigrafia

    Public Module CalcoliStratigrafia

#Region " Enums "
        ''' <summary>Calculation context; every context uses the conventional EN ISO 6946 values.</summary>
        Public Enum eCalcTrasm
            Standard = 0
            Edificio = 1
            Protocollo = 2
            Noney_ISO6946 = 3
            TrasmFisso006 = 4
        End Enum

        ''' <summary>Direction of the heat flow. Several names are used for one direction.</summary>
        Public Enum eHeatFlow
            NonSpecificato = 0
            Niente = 0
            Orizzontale = 1
            MonoDimensional = 1
            FlussoUp = 2
            UpFlow = 2
            FlussoDown = 3
            TriDimensional = 3
            W_attraversoS = 3
        End Enum

        ''' <summary>
        ''' Family of a layer material: the tab pages of the material picker (1-9, the value stored
        ''' with the material groups and layers), plus the tube and fibre layers of a radiant panel.
        ''' </summary>
        Public Enum eMatFamiglie
            Nessuna = 0
            Niente = 0
            AltriMateriali = 1
            MaterialeUniI106022001 = 2
            MaterialeUNI106052001 = 3
            MaterialeValvaNo = 4
            MaterialeETFU = 5
            MaterialeUNITS832702008 = 6
            Mattone = 7
            Pannello = 8
            Pannelli = 8
            Intercapedini = 9
            Intercapedine = 9
            Materassino = 9
            TUB = 10
            TipoP = 10
            MAT = 11
        End Enum

        Public Enum eResLiminare
            Interna = 0
            Esterna = 1
            Std = 2
        End Enum

        Public Enum eTipoElem
            NessunoSpecificato = 0
            Niente = 0
            Parete = 1
            Pavimento = 2
            Soffitto = 3
            TrasperOrizz = 4
            VetraturaOpaca = 5
        End Enum

        ''' <summary>
        ''' Air-layer kinds e10..e20 (value = (n - 5) * 100, as the material picker stores it).
        ''' "Opaco" = unventilated, "Semitrasparente"/"Trasparente_o_permeabile" = slightly
        ''' ventilated, "Mobile" = well ventilated; "verso_alto"/"verso_il_basso" fix the flow.
        ''' </summary>
        Public Enum eTipoInterc
            Niente = 0
            Opaco_verticale = 500
            Opaco_verso_alto_e_ponte_termico = 600
            Opaco_verso_il_basso_e_ponte_termico = 700
            Semitrasparente = 800
            Trasparente_o_permeabile = 900
            Trasparente_o_permeabile_verso_alto = 1000
            Trasparente_o_permeabile_verso_il_basso = 1100
            Mobile = 1200
            Mobile_verso_alto = 1300
            Mobile_verso_il_basso = 1400
            Mobile_ortogonale = 1500
        End Enum

        ''' <summary>
        ''' What lies beyond the outer surface. 0: outdoor air (Rse 0.04); 1, 2, 3: the codes of
        ''' the structure field "Tipo" (1 outdoor air, 2 an unconditioned space, so both surfaces
        ''' are internal, 3 the ground, no outer surface resistance). Several names per value.
        ''' </summary>
        Public Enum eTipoTrasm
            Generico = 0
            TRASM_NON_CALCOL = 0
            Vetrata = 0
            Superficie_verso_aria_trasmittanza = 0
            Aria_verso_superficie_trasmittanza = 0
            Ascendente = 1
            OrizSu = 1
            TRASM_DA_MONODIM = 1
            Laterizio = 1
            Dicuscente = 2
            OrizGiu = 2
            TRASM_DA_ISOLANTI = 2
            Vuoto_Td = 2
            AttraversoSpazioNonCondizionato = 2
            Divisorio = 2
            Solaio = 2
            OrizzDOWNveloceHF = 2
            Orizzontale = 3
            VertSoloCald = 3
            TRASM_DA_VERSO_TERRENO = 3
            Vuoto_Ta = 3
        End Enum

        Public Enum eTpMassa
            Periodica = 0
        End Enum
#End Region

#Region " Resistenze superficiali (EN ISO 6946, prospetto 1) "
        Private Const RSE_ESTERNA As Double = 0.04

        Private Function RsiConvenzionale(ByVal veHeatFlow As eHeatFlow) As Double
            Select Case veHeatFlow
                Case eHeatFlow.FlussoUp : Return 0.1
                Case eHeatFlow.FlussoDown : Return 0.17
                Case Else : Return 0.13
            End Select
        End Function

        ''' <summary>
        ''' Conventional surface resistance of an opaque element [m2 K/W]: inside (and Std) by
        ''' the heat-flow direction, 0.10 up, 0.13 horizontal, 0.17 down; outside 0.04, or the
        ''' inside value when the element faces an unconditioned space, or 0 towards the ground.
        ''' Only the conventional values exist here (every caller passes True, 0, 0).
        ''' </summary>
        Public Function ResLim6946_strOp(ByVal veLato As eResLiminare, ByVal veCalc As eCalcTrasm, ByVal veHeatFlow As eHeatFlow, _
                                         ByVal veTipoTrasm As eTipoTrasm, ByVal vblnConvenzionale As Boolean, _
                                         ByVal vintPar1 As Integer, ByVal vintPar2 As Integer) As Double
            If veLato <> eResLiminare.Esterna Then Return RsiConvenzionale(veHeatFlow)
            Select Case veTipoTrasm
                Case eTipoTrasm.AttraversoSpazioNonCondizionato
                    Return RsiConvenzionale(veHeatFlow)
                Case eTipoTrasm.TRASM_DA_VERSO_TERRENO
                    Return 0
                Case Else
                    Return RSE_ESTERNA
            End Select
        End Function

        ''' <summary>Same values for a glazed element (EN ISO 10077-1 takes them from EN ISO 6946).</summary>
        Public Function ResLim6946_strTrasp(ByVal veLato As eResLiminare, ByVal veCalc As eCalcTrasm, ByVal veHeatFlow As eHeatFlow, _
                                            ByVal veTipoTrasm As eTipoTrasm, ByVal vblnConvenzionale As Boolean, _
                                            ByVal vintPar1 As Integer, ByVal vintPar2 As Integer) As Double
            Return ResLim6946_strOp(veLato, veCalc, veHeatFlow, veTipoTrasm, vblnConvenzionale, vintPar1, vintPar2)
        End Function
#End Region

#Region " Resistenze degli strati "
        ' EN ISO 6946 prospetto 2: unventilated air layer, thickness [mm] -> R up / horizontal / down.
        Private ReadOnly mdblAriaSpess() As Double = {0, 5, 7, 10, 15, 25, 50, 100, 300}
        Private ReadOnly mdblAriaSu() As Double = {0, 0.11, 0.13, 0.15, 0.16, 0.16, 0.16, 0.16, 0.16}
        Private ReadOnly mdblAriaOriz() As Double = {0, 0.11, 0.13, 0.15, 0.17, 0.18, 0.18, 0.18, 0.18}
        Private ReadOnly mdblAriaGiu() As Double = {0, 0.11, 0.13, 0.15, 0.17, 0.19, 0.21, 0.22, 0.23}

        Friend Function IsIntercapedine(ByVal vobjMat As MaterialeStrato) As Boolean
            Return vobjMat.Famiglia = eMatFamiglie.Intercapedini OrElse vobjMat.TipoIntercapedine <> eTipoInterc.Niente
        End Function

        ''' <summary>
        ''' Resistance of an air layer of vsngSpessore mm: the table above, interpolated linearly,
        ''' in the direction the air-layer kind names (else the structure's flow); halved for a
        ''' slightly ventilated layer, 0 for a well ventilated one.
        ''' </summary>
        Friend Function ResistenzaIntercapedine(ByVal vsngSpessore As Single, ByVal veTipo As eTipoInterc, ByVal veHeatFlow As eHeatFlow) As Double
            Dim eFlow As eHeatFlow = veHeatFlow
            Select Case veTipo
                Case eTipoInterc.Opaco_verso_alto_e_ponte_termico, eTipoInterc.Trasparente_o_permeabile_verso_alto, eTipoInterc.Mobile_verso_alto
                    eFlow = eHeatFlow.FlussoUp
                Case eTipoInterc.Opaco_verso_il_basso_e_ponte_termico, eTipoInterc.Trasparente_o_permeabile_verso_il_basso, eTipoInterc.Mobile_verso_il_basso
                    eFlow = eHeatFlow.FlussoDown
            End Select
            Dim dblR() As Double
            Select Case eFlow
                Case eHeatFlow.FlussoUp : dblR = mdblAriaSu
                Case eHeatFlow.FlussoDown : dblR = mdblAriaGiu
                Case Else : dblR = mdblAriaOriz
            End Select
            Dim dblRes As Double = dblR(dblR.Length - 1)
            For i As Integer = 1 To mdblAriaSpess.Length - 1
                If vsngSpessore <= mdblAriaSpess(i) Then
                    dblRes = dblR(i - 1) + (dblR(i) - dblR(i - 1)) * (Math.Max(vsngSpessore, 0) - mdblAriaSpess(i - 1)) / (mdblAriaSpess(i) - mdblAriaSpess(i - 1))
                    Exit For
                End If
            Next
            Select Case veTipo
                Case eTipoInterc.Mobile, eTipoInterc.Mobile_verso_alto, eTipoInterc.Mobile_verso_il_basso, eTipoInterc.Mobile_ortogonale
                    Return 0
                Case eTipoInterc.Semitrasparente, eTipoInterc.Trasparente_o_permeabile, _
                     eTipoInterc.Trasparente_o_permeabile_verso_alto, eTipoInterc.Trasparente_o_permeabile_verso_il_basso
                    Return dblRes / 2
            End Select
            Return dblRes
        End Function

        ''' <summary>
        ''' Thermal resistance of one layer [m2 K/W]: an air layer from the table; otherwise
        ''' thickness / conductivity, the conductivity raised by the material's percentage unless
        ''' vblnSenzaMaggiorazione; otherwise the material's own resistance, or 1 / its conductance.
        ''' </summary>
        Friend Function ResistenzaStrato(ByVal vobjStrato As Strato, ByVal veHeatFlow As eHeatFlow, ByVal vblnSenzaMaggiorazione As Boolean) As Double
            Dim objMat As MaterialeStrato = vobjStrato.Materiale
            If objMat Is Nothing Then Return 0
            If IsIntercapedine(objMat) Then
                Dim eTipo As eTipoInterc = objMat.TipoIntercapedine
                If eTipo = eTipoInterc.Niente Then eTipo = eTipoInterc.Opaco_verticale
                Return ResistenzaIntercapedine(vobjStrato.Spessore, eTipo, veHeatFlow)
            End If
            If objMat.Conduttivita > 0 Then
                Dim dblLambda As Double = objMat.Conduttivita
                If Not vblnSenzaMaggiorazione Then dblLambda = dblLambda * (1 + objMat.PercMaggCond / 100.0)
                Return (vobjStrato.Spessore / 1000.0) / dblLambda
            End If
            If objMat.Resistenza > 0 Then Return objMat.Resistenza
            If objMat.Trasmittanza > 0 Then Return 1 / objMat.Trasmittanza
            Return 0
        End Function
#End Region

#Region " Grandezze della struttura "
        ''' <summary>U = 1 / (Rsi + sum of the layer resistances + Rse) [W/(m2 K)]; 0 for an empty sum.</summary>
        Public Function TrasmittanzaStruttura(ByVal veCalc As eCalcTrasm, ByVal vlstStrati As EcBindingList(Of Strato), ByVal veTipoElem As eTipoElem, _
                                              ByVal veHeatFlow As eHeatFlow, ByVal vdblRsi As Double, ByVal vdblRse As Double, _
                                              ByVal vblnSenzaMaggiorazione As Boolean) As Double
            Dim dblR As Double = vdblRsi + vdblRse
            If vlstStrati IsNot Nothing Then
                For Each objStrato As Strato In vlstStrati
                    dblR += ResistenzaStrato(objStrato, veHeatFlow, vblnSenzaMaggiorazione)
                Next
            End If
            If dblR <= 0 Then Return 0
            Return 1 / dblR
        End Function

        ''' <summary>Total thickness [mm].</summary>
        Public Function SpessoreStruttura(ByVal vlstStrati As EcBindingList(Of Strato)) As Double
            Dim dblS As Double = 0
            If vlstStrati IsNot Nothing Then
                For Each objStrato As Strato In vlstStrati
                    dblS += objStrato.Spessore
                Next
            End If
            Return dblS
        End Function

        ''' <summary>
        ''' Surface mass [kg/m2]: density x thickness of each layer, or the material's own surface
        ''' mass when it has no density.
        ''' </summary>
        Public Function MassaSuperficialeStruttura(ByVal veTipo As eTpMassa, ByVal vlstStrati As EcBindingList(Of Strato)) As Double
            Dim dblM As Double = 0
            If vlstStrati IsNot Nothing Then
                For Each objStrato As Strato In vlstStrati
                    If objStrato.Materiale Is Nothing Then Continue For
                    If objStrato.Materiale.MassaVol > 0 Then
                        dblM += objStrato.Materiale.MassaVol * objStrato.Spessore / 1000.0
                    ElseIf objStrato.Materiale.MassaSuperficiale > 0 Then
                        dblM += objStrato.Materiale.MassaSuperficiale
                    End If
                Next
            End If
            Return dblM
        End Function

        ''' <summary>
        ''' Vapour permeance [1E-12 kg/(m2 s Pa)] = 1 / sum(thickness / permeability) over the
        ''' layers that have a permeability (Perm50); air layers offer no resistance.
        ''' </summary>
        Public Function PermeanzaStruttura(ByVal veTipoElem As eTipoElem, ByVal vlstStrati As EcBindingList(Of Strato)) As Double
            Dim dblZ As Double = 0
            If vlstStrati IsNot Nothing Then
                For Each objStrato As Strato In vlstStrati
                    If objStrato.Materiale IsNot Nothing AndAlso objStrato.Materiale.Perm50 > 0 Then
                        dblZ += (objStrato.Spessore / 1000.0) / objStrato.Materiale.Perm50
                    End If
                Next
            End If
            If dblZ <= 0 Then Return 0
            Return 1 / dblZ
        End Function
#End Region

    End Module

End Namespace
