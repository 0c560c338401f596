' Stand-in for the layer objects of the outside layer-calculation library (namespace
' Valvano.Stratigrafia): the material of a layer, the layer, and the adapters that the layer
' editor binds its grid to (one row per layer, with the values the grid columns show).
Imports System.ComponentModel

Namespace Valvano.Stratigrafia

    ''' <summary>Base of the archive elements: a copy of the element by Clone.</summary>
    Public Class ElementoGenerico
        Public Overridable Function Clone() As Object
            Return MemberwiseClone()
        End Function
    End Class

    ''' <summary>Material of a layer, as read from the material archive or from a stored layer.</summary>
    Public Class MaterialeStrato
        Inherits ElementoGenerico

        Public Property Codice As String = ""
        Public Property Descrizione As String = ""
        Public Property Tipologia As String = ""
        Public Property Famiglia As CalcoliStratigrafia.eMatFamiglie = CalcoliStratigrafia.eMatFamiglie.Nessuna
        Public Property TipoIntercapedine As CalcoliStratigrafia.eTipoInterc = CalcoliStratigrafia.eTipoInterc.Niente
        ''' <summary>Standard thickness [mm]; a panel material has its own fixed thickness.</summary>
        Public Property Spessore As Single
        ''' <summary>Conductivity [W/(m K)].</summary>
        Public Property Conduttivita As Single
        ''' <summary>Percentage increase of the conductivity.</summary>
        Public Property PercMaggCond As Integer
        Public Property Perm50 As Single
        Public Property Perm95 As Single
        Public Property CapacitaTermica As Single
        Public Property MassaVol As Single
        ''' <summary>Resistance of the element [m2 K/W].</summary>
        Public Property Resistenza As Single
        Public Property MassaSuperficiale As Single
        ''' <summary>Conductance of the element [W/(m2 K)].</summary>
        Public Property Trasmittanza As Single
        Public Property CodDisegno As String = ""
        Public Property CodPannello As String = ""
        Public Property CodiceStruttura As Integer
        Public Property PassoMax As Integer
        Public Property PassoMin As Integer
        Public Property PassoStep As Integer
        Public Property HBugna As Integer
        Public Property NormaRif As String = ""
        Public Property IMGPath As String = ""

        ''' <summary>A new material, a copy of vobjOrigine when one is given.</summary>
        Public Sub New(ByVal vobjOrigine As MaterialeStrato)
            If vobjOrigine IsNot Nothing Then
                For Each objProp As Reflection.PropertyInfo In GetType(MaterialeStrato).GetProperties()
                    If objProp.CanWrite Then objProp.SetValue(Me, objProp.GetValue(vobjOrigine, Nothing), Nothing)
                Next
            End If
        End Sub
    End Class

    ''' <summary>A layer: its material, its thickness [mm] and its number in the stack.</summary>
    Public Class Strato
        Private ReadOnly mobjMateriale As MaterialeStrato

        Public Sub New(ByVal vobjMateriale As MaterialeStrato)
            mobjMateriale = vobjMateriale
            If vobjMateriale IsNot Nothing Then Spessore = vobjMateriale.Spessore
        End Sub

        Public ReadOnly Property Materiale As MaterialeStrato
            Get
                Return mobjMateriale
            End Get
        End Property

        Public Property NumStrato As Integer
        Public Property Spessore As Single
    End Class

    ''' <summary>
    ''' One row of the layer editor: the layer and the values its grid columns bind to (names
    ''' "bd..."). A value that does not apply is -1, which the grid shows as "-".
    ''' </summary>
    Public Class StratoAdapter
        Private ReadOnly mobjStrato As Strato
        Private ReadOnly mobjStratigrafia As clsStratigrafiaAdapter

        Public Sub New(ByVal vobjStrato As Strato, ByVal vobjStratigrafia As clsStratigrafiaAdapter)
            mobjStrato = vobjStrato
            mobjStratigrafia = vobjStratigrafia
        End Sub

        <Browsable(False)> _
        Public ReadOnly Property Strato As Strato
            Get
                Return mobjStrato
            End Get
        End Property

        Public Property Spessore As Single
            Get
                Return mobjStrato.Spessore
            End Get
            Set(ByVal value As Single)
                mobjStrato.Spessore = value
            End Set
        End Property

        Private ReadOnly Property Mat As MaterialeStrato
            Get
                Return mobjStrato.Materiale
            End Get
        End Property

        Private ReadOnly Property HeatFlow As CalcoliStratigrafia.eHeatFlow
            Get
                If mobjStratigrafia Is Nothing Then Return CalcoliStratigrafia.eHeatFlow.NonSpecificato
                Return mobjStratigrafia.HeatFlow
            End Get
        End Property

        Private Shared Function OrNone(ByVal vdblValue As Double) As Double
            If vdblValue > 0 Then Return vdblValue
            Return -1
        End Function

        Public ReadOnly Property bdMatCod As String
            Get
                Return Mat.Codice
            End Get
        End Property

        Public ReadOnly Property bdMatDescr As String
            Get
                Return Mat.Descrizione
            End Get
        End Property

        ''' <summary>Conductivity; for an air layer the equivalent one, thickness / R.</summary>
        Public ReadOnly Property bdMatCond As Double
            Get
                If CalcoliStratigrafia.IsIntercapedine(Mat) Then
                    Dim dblR As Double = CalcoliStratigrafia.ResistenzaStrato(mobjStrato, HeatFlow, True)
                    If dblR > 0 Then Return (mobjStrato.Spessore / 1000.0) / dblR
                    Return -1
                End If
                Return OrNone(Mat.Conduttivita)
            End Get
        End Property

        ''' <summary>Resistance of the layer without the conductivity increase.</summary>
        Public ReadOnly Property bdMatR As Double
            Get
                Return OrNone(CalcoliStratigrafia.ResistenzaStrato(mobjStrato, HeatFlow, True))
            End Get
        End Property

        ''' <summary>Correction coefficient c of the conductivity = 1 + percentage / 100.</summary>
        Public Property bdCoeffCorrCond As Double
            Get
                Return 1 + Mat.PercMaggCond / 100.0
            End Get
            Set(ByVal value As Double)
                Mat.PercMaggCond = CInt(Math.Round((value - 1) * 100))
            End Set
        End Property

        Public ReadOnly Property bdMatCondCorr As Double
            Get
                If Mat.Conduttivita <= 0 Then Return -1
                Return Mat.Conduttivita * bdCoeffCorrCond
            End Get
        End Property

        ''' <summary>Resistance of the layer with the conductivity increase.</summary>
        Public ReadOnly Property bdMatRCorr As Double
            Get
                Return OrNone(CalcoliStratigrafia.ResistenzaStrato(mobjStrato, HeatFlow, False))
            End Get
        End Property

        Public ReadOnly Property bdMatMassaVol As Double
            Get
                Return OrNone(Mat.MassaVol)
            End Get
        End Property

        Public ReadOnly Property bdCapTerm As Double
            Get
                Return OrNone(Mat.CapacitaTermica)
            End Get
        End Property

        Public ReadOnly Property bdMatPerm50 As Double
            Get
                Return OrNone(Mat.Perm50)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The layer stack that the layer editor edits: one StratoAdapter per layer in one list that
    ''' stays the same object (the editor's grid is bound to it), with the heat flow and the kind
    ''' of element that the air-layer resistances depend on.
    ''' </summary>
    Public Class clsStratigrafiaAdapter
        Private ReadOnly mlstAdapter As New EcBindingList(Of StratoAdapter)

        Public Property HeatFlow As CalcoliStratigrafia.eHeatFlow = CalcoliStratigrafia.eHeatFlow.NonSpecificato
        Public Property TipoElem As CalcoliStratigrafia.eTipoElem = CalcoliStratigrafia.eTipoElem.NessunoSpecificato

        ''' <summary>Replaces the layers with those of vlstStrati (Nothing leaves the stack empty).</summary>
        Public Sub BuildStratigrafia(ByVal vlstStrati As EcBindingList(Of Strato), ByVal veHeatFlow As CalcoliStratigrafia.eHeatFlow, _
                                     ByVal veTipoElem As CalcoliStratigrafia.eTipoElem)
            HeatFlow = veHeatFlow
            TipoElem = veTipoElem
            mlstAdapter.Clear()
            If vlstStrati IsNot Nothing Then
                For Each objStrato As Strato In vlstStrati
                    mlstAdapter.Add(New StratoAdapter(objStrato, Me))
                Next
            End If
        End Sub

        Public ReadOnly Property StratigrafiaAdapter As EcBindingList(Of StratoAdapter)
            Get
                Return mlstAdapter
            End Get
        End Property

        ''' <summary>The layers in their current order, numbered from 1.</summary>
        Public ReadOnly Property Stratigrafia As EcBindingList(Of Strato)
            Get
                Dim lstStrati As New EcBindingList(Of Strato)
                For Each objAdapter As StratoAdapter In mlstAdapter
                    objAdapter.Strato.NumStrato = lstStrati.Count + 1
                    lstStrati.Add(objAdapter.Strato)
                Next
                Return lstStrati
            End Get
        End Property

        ''' <summary>Total thickness [mm].</summary>
        Public ReadOnly Property SpessoreStruttura As Double
            Get
                Return CalcoliStratigrafia.SpessoreStruttura(Stratigrafia)
            End Get
        End Property
    End Class

End Namespace
