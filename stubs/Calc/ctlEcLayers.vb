' Stand-in for the outside layer-drawing control that the code uses as Valvano.ctlEcLayers, its fill
' patterns (IEcPattern, BitmapPattern) and the names of the material-pattern table
' (modModelliArchitettonici). The control draws a stack of layers as bands whose size is
' proportional to the thickness, each filled with its pattern bitmap.
Imports System.Drawing.Drawing2D

Namespace Valvano

    ''' <summary>A fill pattern of a material drawing, found by its code.</summary>
    Public Interface IEcPattern
        ReadOnly Property Code As String
        Property Description As String
        Property Bitmap As Bitmap
        Property DrawPatternWrapMode As ctlEcLayers.ePatternWrapMode
    End Interface

    ''' <summary>A pattern that tiles a bitmap.</summary>
    Public Class BitmapPattern
        Implements IEcPattern

        Private ReadOnly mstrCode As String

        Public Sub New(ByVal vstrCode As String, ByVal vstrDescription As String, ByVal vobjBitmap As Bitmap, ByVal veWrapMode As ctlEcLayers.ePatternWrapMode)
            mstrCode = vstrCode
            Description = vstrDescription
            Bitmap = vobjBitmap
            DrawPatternWrapMode = veWrapMode
        End Sub

        Public ReadOnly Property Code As String Implements IEcPattern.Code
            Get
                Return mstrCode
            End Get
        End Property

        Public Property Description As String Implements IEcPattern.Description
        Public Property Bitmap As Bitmap Implements IEcPattern.Bitmap
        Public Property DrawPatternWrapMode As ctlEcLayers.ePatternWrapMode Implements IEcPattern.DrawPatternWrapMode
    End Class

    ''' <summary>
    ''' Names of the material-pattern table of the materials archive (IMMAGINI2203): the table
    ''' number and its field numbers (the keys of clsTabImmaginiMateriali's helpers). They are
    ''' Integer constants because the callers use them as keys of the record hashtables.
    ''' </summary>
    Public NotInheritable Class modModelliArchitettonici
        Private Sub New()
        End Sub

        Public NotInheritable Class eTables
            Private Sub New()
            End Sub
            Public Const ImmaginiMateriali As Integer = 3
        End Class

        Public NotInheritable Class ePatterns
            Private Sub New()
            End Sub
            Public Const Pattern As Integer = 0
            Public Const ID As Integer = 1
            Public Const Description As Integer = 2
            Public Const WrapMode As Integer = 4
            Public Const Image As Integer = 3
        End Class

        Public NotInheritable Class eColPatterns
            Private Sub New()
            End Sub
            Public Const Pattern As Integer = ePatterns.Pattern
            Public Const Description As Integer = ePatterns.Description
            Public Const WrapMode As Integer = ePatterns.WrapMode
            Public Const Image As Integer = ePatterns.Image
        End Class
    End Class

    ''' <summary>
    ''' Draws a stack of layers. Each band is thickness / max(MaxSpessoreTotale, total) of the
    ''' drawing area (the client area less ImageMargin on every side), left to right or top to
    ''' bottom as DrawMode says, filled with the layer's pattern; ShowIndices writes the layer
    ''' numbers (from 1) in the margin, ShowSelection outlines SelectedLayer, and NoLayerString is
    ''' written when there is no layer.
    ''' </summary>
    Public Class ctlEcLayers
        Inherits UserControl

        ''' <summary>How the bands are laid out. Several names per layout.</summary>
        Public Enum eLayersDrawMode
            ''' <summary>Side by side from left to right (walls).</summary>
            SxDx = 0
            LmBeam = 0
            Diagonal = 0
            Generic = 0
            ''' <summary>Stacked from top to bottom (floors, ceilings, slabs).</summary>
            AltoBasso = 1
            Horizontal = 1
            ThinBracket = 1
            Disegno = 1
            ''' <summary>Side by side over the whole area, with no outlines, numbers or selection.</summary>
            Anteprima = 2
            eLayersDrawFill = 2
        End Enum

        ''' <summary>How a pattern bitmap is repeated (the stored values 0-3 are the tiling flips).</summary>
        Public Enum ePatternWrapMode
            BIM_WRAP = 0
        End Enum

        Private Class Layer
            Public Pattern As IEcPattern
            Public Spessore As Single
        End Class

        Private ReadOnly mlstLayers As New List(Of Layer)
        Private meDrawMode As eLayersDrawMode = eLayersDrawMode.SxDx
        Private msngImageMargin As Single = 0
        Private msngMaxSpessoreTotale As Single = 500
        Private mstrNoLayerString As String = ""
        Private mintSelectedLayer As Integer = -1
        Private mblnShowIndices As Boolean = False
        Private mblnShowSelection As Boolean = False
        Private mobjParent As Control

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.White
        End Sub

#Region " Proprietà "
        Public Property DrawMode As eLayersDrawMode
            Get
                Return meDrawMode
            End Get
            Set(ByVal value As eLayersDrawMode)
                meDrawMode = value
                Invalidate()
            End Set
        End Property

        Public Property ImageMargin As Single
            Get
                Return msngImageMargin
            End Get
            Set(ByVal value As Single)
                msngImageMargin = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Thickness that fills the drawing area (a thicker stack is scaled to fit).</summary>
        Public Property MaxSpessoreTotale As Single
            Get
                Return msngMaxSpessoreTotale
            End Get
            Set(ByVal value As Single)
                msngMaxSpessoreTotale = value
                Invalidate()
            End Set
        End Property

        Public Property NoLayerString As String
            Get
                Return mstrNoLayerString
            End Get
            Set(ByVal value As String)
                mstrNoLayerString = value
                Invalidate()
            End Set
        End Property

        Public Property SelectedLayer As Integer
            Get
                Return mintSelectedLayer
            End Get
            Set(ByVal value As Integer)
                mintSelectedLayer = value
                Invalidate()
            End Set
        End Property

        Public Property ShowIndices As Boolean
            Get
                Return mblnShowIndices
            End Get
            Set(ByVal value As Boolean)
                mblnShowIndices = value
                Invalidate()
            End Set
        End Property

        Public Property ShowSelection As Boolean
            Get
                Return mblnShowSelection
            End Get
            Set(ByVal value As Boolean)
                mblnShowSelection = value
                Invalidate()
            End Set
        End Property

        Public ReadOnly Property LayerCount As Integer
            Get
                Return mlstLayers.Count
            End Get
        End Property
#End Region

#Region " Strati "
        Public Sub AddLayer(ByVal vobjPattern As IEcPattern, ByVal vsngSpessore As Single)
            mlstLayers.Add(New Layer With {.Pattern = vobjPattern, .Spessore = vsngSpessore})
            Invalidate()
        End Sub

        ''' <summary>Inserts at vintIndex (an index past the end appends).</summary>
        Public Sub InsertLayer(ByVal vintIndex As Integer, ByVal vobjPattern As IEcPattern, ByVal vsngSpessore As Single)
            mlstLayers.Insert(Math.Min(Math.Max(vintIndex, 0), mlstLayers.Count), New Layer With {.Pattern = vobjPattern, .Spessore = vsngSpessore})
            Invalidate()
        End Sub

        Public Sub ReplaceLayer(ByVal vintIndex As Integer, ByVal vobjPattern As IEcPattern, ByVal vsngSpessore As Single)
            mlstLayers(vintIndex) = New Layer With {.Pattern = vobjPattern, .Spessore = vsngSpessore}
            Invalidate()
        End Sub

        Public Sub MoveLayer(ByVal vintSource As Integer, ByVal vintDest As Integer)
            Dim objLayer As Layer = mlstLayers(vintSource)
            mlstLayers.RemoveAt(vintSource)
            mlstLayers.Insert(vintDest, objLayer)
            Invalidate()
        End Sub

        Public Sub RemoveLayer(ByVal vintIndex As Integer)
            mlstLayers.RemoveAt(vintIndex)
            Invalidate()
        End Sub

        Public Sub UpdateLayer(ByVal vintIndex As Integer, ByVal vsngSpessore As Single)
            mlstLayers(vintIndex).Spessore = vsngSpessore
            Invalidate()
        End Sub

        Public Sub Clear()
            mlstLayers.Clear()
            Invalidate()
        End Sub
#End Region

#Region " Disegno "
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Disegna(e.Graphics)
        End Sub

        ''' <summary>
        ''' A control with no window of its own, as when its parent is drawn into a bitmap
        ''' (DrawToBitmap, which on Mono paints the parent alone), is drawn by its parent's paint.
        ''' </summary>
        Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
            If mobjParent IsNot Nothing Then RemoveHandler mobjParent.Paint, AddressOf Parent_Paint
            mobjParent = Parent
            If mobjParent IsNot Nothing Then AddHandler mobjParent.Paint, AddressOf Parent_Paint
            MyBase.OnParentChanged(e)
        End Sub

        Private Sub Parent_Paint(ByVal sender As Object, ByVal e As PaintEventArgs)
            If IsHandleCreated OrElse Not Visible Then Exit Sub
            Dim objStato As GraphicsState = e.Graphics.Save()
            e.Graphics.TranslateTransform(Left, Top)
            e.Graphics.IntersectClip(New Rectangle(Point.Empty, Size))
            Using objBrush As New SolidBrush(BackColor)
                e.Graphics.FillRectangle(objBrush, New Rectangle(Point.Empty, Size))
            End Using
            Disegna(e.Graphics)
            e.Graphics.Restore(objStato)
        End Sub

        Private Sub Disegna(ByVal g As Graphics)
            Dim rcArea As New RectangleF(msngImageMargin, msngImageMargin, _
                                         ClientSize.Width - 2 * msngImageMargin, ClientSize.Height - 2 * msngImageMargin)
            If rcArea.Width <= 0 OrElse rcArea.Height <= 0 Then Exit Sub

            If mlstLayers.Count = 0 Then
                If Not String.IsNullOrEmpty(mstrNoLayerString) Then
                    Using objFormat As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                        Using objBrush As New SolidBrush(ForeColor)
                            g.DrawString(mstrNoLayerString, Font, objBrush, rcArea, objFormat)
                        End Using
                    End Using
                End If
                Exit Sub
            End If

            Dim blnAnteprima As Boolean = (meDrawMode = eLayersDrawMode.Anteprima)
            Dim blnVerticale As Boolean = (meDrawMode = eLayersDrawMode.AltoBasso)
            Dim dblTotale As Double = 0
            For Each objLayer As Layer In mlstLayers
                dblTotale += Math.Max(objLayer.Spessore, 0)
            Next
            Dim dblScala As Double = Math.Max(msngMaxSpessoreTotale, dblTotale)
            If dblScala <= 0 Then dblScala = 1
            Dim sngLunghezza As Single = If(blnVerticale, rcArea.Height, rcArea.Width)

            Dim rcBande(mlstLayers.Count - 1) As RectangleF
            Dim sngPos As Single = 0
            For i As Integer = 0 To mlstLayers.Count - 1
                Dim sngDim As Single = CSng(Math.Max(mlstLayers(i).Spessore, 0) / dblScala * sngLunghezza)
                If blnVerticale Then
                    rcBande(i) = New RectangleF(rcArea.Left, rcArea.Top + sngPos, rcArea.Width, sngDim)
                Else
                    rcBande(i) = New RectangleF(rcArea.Left + sngPos, rcArea.Top, sngDim, rcArea.Height)
                End If
                sngPos += sngDim
            Next

            For i As Integer = 0 To mlstLayers.Count - 1
                RiempiBanda(g, rcBande(i), mlstLayers(i).Pattern)
                If Not blnAnteprima Then
                    If rcBande(i).Width < 1 OrElse rcBande(i).Height < 1 Then
                        ' a layer of no thickness (e.g. the tube plane of a panel) is a line
                        Using objPen As New Pen(Color.DarkRed, 2)
                            g.DrawLine(objPen, rcBande(i).Left, rcBande(i).Top, rcBande(i).Right, rcBande(i).Bottom)
                        End Using
                    Else
                        g.DrawRectangle(Pens.Black, rcBande(i).X, rcBande(i).Y, rcBande(i).Width, rcBande(i).Height)
                    End If
                End If
            Next

            If blnAnteprima Then Exit Sub

            If mblnShowIndices Then
                Using objFormat As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                    Using objBrush As New SolidBrush(ForeColor)
                        For i As Integer = 0 To mlstLayers.Count - 1
                            Dim rcTesto As RectangleF
                            If blnVerticale Then
                                rcTesto = New RectangleF(0, rcBande(i).Top, Math.Max(msngImageMargin, Font.Height), rcBande(i).Height)
                            Else
                                rcTesto = New RectangleF(rcBande(i).Left, 0, rcBande(i).Width, Math.Max(msngImageMargin, Font.Height))
                            End If
                            g.DrawString(CStr(i + 1), Font, objBrush, rcTesto, objFormat)
                        Next
                    End Using
                End Using
            End If

            If mblnShowSelection AndAlso mintSelectedLayer >= 0 AndAlso mintSelectedLayer < mlstLayers.Count Then
                Dim rcSel As RectangleF = rcBande(mintSelectedLayer)
                Using objBrush As New SolidBrush(Color.FromArgb(80, SystemColors.Highlight))
                    g.FillRectangle(objBrush, rcSel)
                End Using
                Using objPen As New Pen(Color.Red, 3)
                    g.DrawRectangle(objPen, rcSel.X, rcSel.Y, Math.Max(rcSel.Width, 1), Math.Max(rcSel.Height, 1))
                End Using
            End If
        End Sub

        Private Shared Sub RiempiBanda(ByVal g As Graphics, ByVal rcBanda As RectangleF, ByVal vobjPattern As IEcPattern)
            If rcBanda.Width <= 0 OrElse rcBanda.Height <= 0 Then Exit Sub
            If vobjPattern Is Nothing OrElse vobjPattern.Bitmap Is Nothing Then
                g.FillRectangle(Brushes.LightGray, rcBanda)
                Exit Sub
            End If
            Dim eWrap As WrapMode = WrapMode.Tile
            Dim intWrap As Integer = CInt(vobjPattern.DrawPatternWrapMode)
            If intWrap >= 0 AndAlso intWrap <= 3 Then eWrap = CType(intWrap, WrapMode)
            Using objBrush As New TextureBrush(vobjPattern.Bitmap, eWrap)
                objBrush.TranslateTransform(rcBanda.X, rcBanda.Y)
                g.FillRectangle(objBrush, rcBanda)
            End Using
        End Sub
#End Region

    End Class

End Namespace
