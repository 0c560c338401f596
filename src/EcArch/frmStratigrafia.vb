' A dialog for describing a building element in one of two ways: as a list of layers, from which
' thickness, periodic surface mass, transmittance and permeance are computed, or by typing those
' four values directly. The constructor fixes the element type, heat flow and drawing style from
' the structure family, and Load passes these and the layer list to the layer control. Switching
' between the two radio buttons runs toggleDatiNoti, which calls updateValues to fill the four
' fields and then enables only the matching input area. Callers set Strati and the known values
' before showing the dialog, and read the properties back after OK.
Namespace EcArch
Public Class frmStratigrafia
    Dim meTpStruttura As Valvano.Stratigrafia.CalcoliStratigrafia.eTipoElem = Valvano.Stratigrafia.CalcoliStratigrafia.eTipoElem.NessunoSpecificato
    ''' <summary>
    ''' The constructor never changes this, so it stays Generico unless TpTrasm is set. It feeds
    ''' both surface resistance lookups in updateValues, so it should be set before Load runs the
    ''' first computation.
    ''' </summary>
    Dim meTpTrasm As Valvano.Stratigrafia.CalcoliStratigrafia.eTipoTrasm = Valvano.Stratigrafia.CalcoliStratigrafia.eTipoTrasm.Generico
    Dim meHeatFlow As Valvano.Stratigrafia.CalcoliStratigrafia.eHeatFlow = Valvano.Stratigrafia.CalcoliStratigrafia.eHeatFlow.NonSpecificato
    ''' <summary>
    ''' The four known values keep what the caller supplied, so returning to data mode shows them
    ''' again even after layer mode has overwritten the fields.
    ''' </summary>
    Dim mdblTrasmNota As Double = 0
    Dim mdblSpessNota As Double = 0
    Dim mdblPermNota As Double = 0
    Dim mdblMassaSupNota As Double = 0
    ''' <summary>
    ''' These hold the results of the last layer computation and are written only while layer mode
    ''' is active.
    ''' </summary>
    Dim mdblTrasmCalc As Double = 0
    Dim mdblSpessCalc As Double = 0
    Dim mdblPermCalc As Double = 0
    Dim mdblMassaSupCalc As Double = 0
    Dim mblnReadOnly As Boolean = False
    Dim mlstStrati As Valvano.EcBindingList(Of Valvano.Stratigrafia.Strato)
    ''' <summary>
    ''' Floors and slabs share the floor type with three-dimensional flow. Walls use one-dimensional
    ''' flow and ceilings use horizontal flow. Any other family falls back to unspecified values and
    ''' generic drawing, which are the same as the field defaults.
    ''' </summary>
    Public Sub New(ByVal veFamigliaStruttura As modConstants.eFamStrutture)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Select Case veFamigliaStruttura

            Case modConstants.eFamStrutture.Pareti
                meTpStruttura = Valvano.Stratigrafia.CalcoliStratigrafia.eTipoElem.Parete
                meHeatFlow = Valvano.Stratigrafia.CalcoliStratigrafia.eHeatFlow.MonoDimensional
                ctlStratigrafia.DrawMode = Valvano.ctlEcLayers.eLayersDrawMode.LmBeam

            Case modConstants.eFamStrutture.Pavimenti _
                 , modConstants.eFamStrutture.Solette
                meTpStruttura = Valvano.Stratigrafia.CalcoliStratigrafia.eTipoElem.Pavimento
                meHeatFlow = Valvano.Stratigrafia.CalcoliStratigrafia.eHeatFlow.TriDimensional
                ctlStratigrafia.DrawMode = Valvano.ctlEcLayers.eLayersDrawMode.ThinBracket

            Case EcArch.modConstants.eFamStrutture.Soffitti
                meTpStruttura = Valvano.Stratigrafia.CalcoliStratigrafia.eTipoElem.Soffitto
                meHeatFlow = Valvano.Stratigrafia.CalcoliStratigrafia.eHeatFlow.Orizzontale
                ctlStratigrafia.DrawMode = Valvano.ctlEcLayers.eLayersDrawMode.ThinBracket

            Case Else
                meTpStruttura = Valvano.Stratigrafia.CalcoliStratigrafia.eTipoElem.NessunoSpecificato
                meHeatFlow = Valvano.Stratigrafia.CalcoliStratigrafia.eHeatFlow.NonSpecificato
                ctlStratigrafia.DrawMode = Valvano.ctlEcLayers.eLayersDrawMode.Generic

        End Select


    End Sub

    ''' <summary>
    ''' True whenever layer mode is off. The setter writes both radios, and each CheckedChanged
    ''' handler also forces them to opposite states.
    ''' </summary>
    Property DatiNoti() As Boolean
        Get
            Return Not (rdbStratigrafia.Checked)
        End Get
        Set(ByVal Value As Boolean)
            rdbStratigrafia.Checked = Not (Value)
            rdbDati.Checked = Value
        End Set
    End Property
    Property Preferiti() As Boolean
        Get
            Return Me.ctlStratigrafia.Preferiti
        End Get
        Set(ByVal value As Boolean)
            Me.ctlStratigrafia.Preferiti = value
        End Set
    End Property

    ''' <summary>
    ''' The setter changes the controls at once, and Load applies the same settings again, so this
    ''' can be set before or after the form is created.
    ''' </summary>
    Property [ReadOnly]() As Boolean
        Get
            Return mblnReadOnly
        End Get
        Set(ByVal Value As Boolean)
            mblnReadOnly = Value
            ctlStratigrafia.ShowButtons = Not (Value)
            ctlStratigrafia.ReadOnly = Value
            rdbDati.Enabled = Not (Value)
            rdbStratigrafia.Enabled = Not (Value)
        End Set
    End Property
    Property Strati() As Valvano.EcBindingList(Of Valvano.Stratigrafia.Strato)
        Get
            Return mlstStrati
        End Get
        Set(ByVal Value As Valvano.EcBindingList(Of Valvano.Stratigrafia.Strato))
            mlstStrati = Value
        End Set
    End Property
    ReadOnly Property HeatFlow() As Valvano.Stratigrafia.CalcoliStratigrafia.eHeatFlow
        Get
            Return meHeatFlow
        End Get
    End Property
    ReadOnly Property TpStruttura() As Valvano.Stratigrafia.CalcoliStratigrafia.eTipoElem
        Get
            Return meTpStruttura
        End Get
    End Property
    Property TpTrasm() As Valvano.Stratigrafia.CalcoliStratigrafia.eTipoTrasm
        Get
            Return meTpTrasm
        End Get
        Set(ByVal value As Valvano.Stratigrafia.CalcoliStratigrafia.eTipoTrasm)
            meTpTrasm = value
        End Set
    End Property

    ''' <summary>
    ''' All four getters read the displayed field rather than a stored value. In layer mode this
    ''' gives the computed figure, and in data mode it gives whatever the user typed. The setter
    ''' always stores the known value but writes the field only in data mode; otherwise the value
    ''' appears when updateValues next runs in data mode.
    ''' </summary>
    Property Trasmittanza() As Double
        Get
            Return uecTrasmittanza.TextD
        End Get
        Set(ByVal Value As Double)
            mdblTrasmNota = Value
            If rdbDati.Checked Then uecTrasmittanza.TextD = Value
        End Set
    End Property

    Property Spessore() As Double
        Get
            Return uecDatiSpessore.TextD
        End Get
        Set(ByVal Value As Double)
            mdblSpessNota = Value
            If rdbDati.Checked Then uecDatiSpessore.TextD = Value
        End Set
    End Property

    Property Permeanza() As Double
        Get
            Return uecPermeanza.TextD
        End Get
        Set(ByVal Value As Double)
            mdblPermNota = Value
            If rdbDati.Checked Then uecPermeanza.TextD = Value
        End Set
    End Property

    Property MassaSuperficiale() As Double
        Get
            Return uecMassaSup.TextD
        End Get
        Set(ByVal Value As Double)
            mdblMassaSupNota = Value
            If rdbDati.Checked Then uecMassaSup.TextD = Value
        End Set
    End Property

    ''' <summary>
    ''' Unchecking one radio from the other's handler raises its own CheckedChanged, so one click
    ''' can run toggleDatiNoti twice. It only recomputes and re-enables controls, so the repeat
    ''' leaves the same state.
    ''' </summary>
    Private Sub rdbStratigrafia_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbStratigrafia.CheckedChanged
        rdbDati.Checked = Not (rdbStratigrafia.Checked)
        toggleDatiNoti()
    End Sub

    Private Sub rdbDati_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbDati.CheckedChanged
        rdbStratigrafia.Checked = Not (rdbDati.Checked)
        toggleDatiNoti()
    End Sub

    ''' <summary>
    ''' Any edit to the layers recomputes the fields. In data mode this only restores the known
    ''' values.
    ''' </summary>
    Private Sub ctlStratigrafia_StratigraphyChanged() Handles ctlStratigrafia.StratigraphyChanged
        updateValues()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Read back through Strati after OK. In layer mode on an editable dialog it takes the
        ' control's list; in data mode the list set through Strati is emptied in place, so Strati
        ' must be assigned before OK is pressed.
        If rdbStratigrafia.Checked Then
            If Not mblnReadOnly Then mlstStrati = ctlStratigrafia.Strati
        Else
            mlstStrati.Clear()
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmStratigrafia_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' These pass on the constructor's choices. toggleDatiNoti runs after Strati is assigned,
        ' so the first computation uses the caller's layers.
        ctlStratigrafia.HeatFlow = HeatFlow
        ctlStratigrafia.TipoStruttura = TpStruttura
        ctlStratigrafia.Strati = mlstStrati
        ctlStratigrafia.ReadOnly = [ReadOnly]
        toggleDatiNoti()
        rdbDati.Enabled = Not ([ReadOnly])
        rdbStratigrafia.Enabled = Not ([ReadOnly])
    End Sub
    Private Sub updateValues()
        If Not (rdbDati.Checked) Then
            ' Every computation reads the control's current list rather than mlstStrati, because
            ' mlstStrati takes the control's list only when OK is pressed.
            mdblSpessCalc = Valvano.Stratigrafia.CalcoliStratigrafia.SpessoreStruttura(ctlStratigrafia.Strati)
            mdblMassaSupCalc = Valvano.Stratigrafia.CalcoliStratigrafia.MassaSuperficialeStruttura(Valvano.Stratigrafia.CalcoliStratigrafia.eTpMassa.Periodica, ctlStratigrafia.Strati)

            Dim lngRsi As Valvano.Stratigrafia.CalcoliStratigrafia.eResLiminare = Valvano.Stratigrafia.CalcoliStratigrafia.eResLiminare.Interna
            Dim lngRse As Valvano.Stratigrafia.CalcoliStratigrafia.eResLiminare = Valvano.Stratigrafia.CalcoliStratigrafia.eResLiminare.Esterna

            ' Inner and outer surface resistances come from the same routine, with the same
            ' method, heat flow and transmission type; only the side argument differs. The results
            ' are passed straight into the transmittance calculation.
            Dim dblRsi As Double = Valvano.Stratigrafia.CalcoliStratigrafia.ResLim6946_strOp(lngRsi, Valvano.Stratigrafia.CalcoliStratigrafia.eCalcTrasm.Protocollo, meHeatFlow, meTpTrasm, True, 0, 0)
            Dim dblRse As Double = Valvano.Stratigrafia.CalcoliStratigrafia.ResLim6946_strOp(lngRse, Valvano.Stratigrafia.CalcoliStratigrafia.eCalcTrasm.Protocollo, meHeatFlow, meTpTrasm, True, 0, 0)

            mdblTrasmCalc = Valvano.Stratigrafia.CalcoliStratigrafia.TrasmittanzaStruttura(Valvano.Stratigrafia.CalcoliStratigrafia.eCalcTrasm.Protocollo, ctlStratigrafia.Strati, meTpStruttura, meHeatFlow, dblRsi, dblRse, False)
            mdblPermCalc = Valvano.Stratigrafia.CalcoliStratigrafia.PermeanzaStruttura(meTpStruttura, ctlStratigrafia.Strati)
            uecTrasmittanza.TextD = mdblTrasmCalc
            uecDatiSpessore.TextD = mdblSpessCalc
            uecPermeanza.TextD = mdblPermCalc
            uecMassaSup.TextD = mdblMassaSupCalc
        Else
            ' Data mode discards whatever layer mode left in the fields and shows the caller's
            ' stored values instead.
            uecTrasmittanza.TextD = mdblTrasmNota
            uecDatiSpessore.TextD = mdblSpessNota
            uecPermeanza.TextD = mdblPermNota
            uecMassaSup.TextD = mdblMassaSupNota
        End If
    End Sub

    ''' <summary>
    ''' updateValues runs first, so the fields match the mode before the input areas are enabled.
    ''' </summary>
    Private Sub toggleDatiNoti()
        updateValues()
        ' When editable, exactly one of the two input areas is enabled, following the data radio.
        If Not ([ReadOnly]) Then
            tableDati.Enabled = rdbDati.Checked
            ctlStratigrafia.Enabled = Not (rdbDati.Checked)
        Else
            ' When read-only, the layer control stays enabled, with its own ReadOnly flag set in
            ' the ReadOnly setter and in Load, while the data table stays disabled in either mode.
            ctlStratigrafia.Enabled = True
            tableDati.Enabled = False
        End If
    End Sub

End Class
End Namespace
