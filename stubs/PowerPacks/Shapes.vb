' Stand-in for Microsoft.VisualBasic.PowerPacks (ShapeContainer, Shape, OvalShape and their fill
' enums), which no package registry serves. It holds only the members the project calls: the
' container paints its ovals and routes mouse clicks to them or to the control beneath it.

Public Enum FillStyle
    Transparent
    Solid
End Enum

Public Enum FillGradientStyle
    None
    Central
End Enum

''' <summary>
''' A shape drawn by the ShapeContainer that holds it.
''' </summary>
Public MustInherit Class Shape
    Private pvtFillColor As Color = Color.Transparent
    Private pvtBounds As Rectangle
    Friend Container As ShapeContainer

    Public Event Click As EventHandler
    Public Event DoubleClick As EventHandler

    Public Property Name As String
    Public Property Enabled As Boolean = True
    Public Property FillStyle As FillStyle
    Public Property FillGradientStyle As FillGradientStyle

    Public Property FillColor As Color
        Get
            Return pvtFillColor
        End Get
        Set(ByVal value As Color)
            pvtFillColor = value
            ResumePaint(True)
        End Set
    End Property

    Public Property Location As Point
        Get
            Return pvtBounds.Location
        End Get
        Set(ByVal value As Point)
            pvtBounds.Location = value
            ResumePaint(True)
        End Set
    End Property

    Public Property Size As Size
        Get
            Return pvtBounds.Size
        End Get
        Set(ByVal value As Size)
            pvtBounds.Size = value
            ResumePaint(True)
        End Set
    End Property

    Public Property Top As Integer
        Get
            Return pvtBounds.Y
        End Get
        Set(ByVal value As Integer)
            Location = New Point(pvtBounds.X, value)
        End Set
    End Property

    Public ReadOnly Property Height As Integer
        Get
            Return pvtBounds.Height
        End Get
    End Property

    Friend ReadOnly Property Bounds As Rectangle
        Get
            Return pvtBounds
        End Get
    End Property

    ''' <summary>
    ''' Repaints the container when performPaint is True.
    ''' </summary>
    Public Sub ResumePaint(ByVal performPaint As Boolean)
        If performPaint AndAlso Container IsNot Nothing Then Container.Invalidate()
    End Sub

    Friend MustOverride Function HitTest(ByVal pt As Point) As Boolean
    Friend MustOverride Sub Paint(ByVal g As Graphics)

    Friend Sub RaiseClick(ByVal e As EventArgs)
        RaiseEvent Click(Me, e)
    End Sub

    Friend Sub RaiseDoubleClick(ByVal e As EventArgs)
        RaiseEvent DoubleClick(Me, e)
    End Sub
End Class

Public Class OvalShape
    Inherits Shape

    Friend Overrides Function HitTest(ByVal pt As Point) As Boolean
        If Bounds.Width <= 0 OrElse Bounds.Height <= 0 Then Return False
        Dim rx As Double = Bounds.Width / 2, ry As Double = Bounds.Height / 2
        Dim dx As Double = (pt.X - Bounds.X - rx) / rx, dy As Double = (pt.Y - Bounds.Y - ry) / ry
        Return dx * dx + dy * dy <= 1
    End Function

    Friend Overrides Sub Paint(ByVal g As Graphics)
        If FillStyle <> FillStyle.Transparent Then
            Using brush As New SolidBrush(FillColor)
                g.FillEllipse(brush, Bounds)
            End Using
        End If
        g.DrawEllipse(SystemPens.WindowText, Bounds)
    End Sub
End Class

Public Class ShapeCollection
    Inherits System.Collections.ObjectModel.Collection(Of Shape)
    Private ReadOnly Owner As ShapeContainer

    Friend Sub New(ByVal container As ShapeContainer)
        Owner = container
    End Sub

    Public Sub AddRange(ByVal shapes() As Shape)
        For Each s As Shape In shapes
            Add(s)
        Next
    End Sub

    Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Shape)
        MyBase.InsertItem(index, item)
        item.Container = Owner
        Owner.Invalidate()
    End Sub
End Class

''' <summary>
''' Covers its parent, paints its shapes and hands a click on an enabled shape to that shape; any
''' other click goes to the parent control as the parent's own Click or DoubleClick.
''' </summary>
Public Class ShapeContainer
    Inherits Control

    Public ReadOnly Property Shapes As ShapeCollection

    Public Sub New()
        Shapes = New ShapeCollection(Me)
        Dock = DockStyle.Fill
        SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer, True)
        BackColor = Color.Transparent
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        For Each s As Shape In Shapes
            s.Paint(e.Graphics)
        Next
    End Sub

    ''' <summary>
    ''' Shapes scale with the container when the form scales to its font, as its controls do.
    ''' </summary>
    Protected Overrides Sub ScaleControl(ByVal factor As SizeF, ByVal specified As BoundsSpecified)
        MyBase.ScaleControl(factor, specified)
        For Each s As Shape In Shapes
            s.Location = New Point(CInt(s.Location.X * factor.Width), CInt(s.Location.Y * factor.Height))
            s.Size = New Size(CInt(s.Size.Width * factor.Width), CInt(s.Size.Height * factor.Height))
        Next
    End Sub

    Private Function ShapeAt(ByVal pt As Point) As Shape
        For i As Integer = Shapes.Count - 1 To 0 Step -1
            If Shapes(i).Enabled AndAlso Shapes(i).HitTest(pt) Then Return Shapes(i)
        Next
        Return Nothing
    End Function

    Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
        MyBase.OnMouseClick(e)
        Dim s As Shape = ShapeAt(e.Location)
        If s IsNot Nothing Then s.RaiseClick(e) Else RaiseOnParent("OnClick", e)
    End Sub

    Protected Overrides Sub OnMouseDoubleClick(ByVal e As MouseEventArgs)
        MyBase.OnMouseDoubleClick(e)
        Dim s As Shape = ShapeAt(e.Location)
        If s IsNot Nothing Then s.RaiseDoubleClick(e) Else RaiseOnParent("OnDoubleClick", e)
    End Sub

    ''' <summary>
    ''' Raises the parent's own event through its protected On... method.
    ''' </summary>
    Private Sub RaiseOnParent(ByVal method As String, ByVal e As EventArgs)
        If Parent Is Nothing Then Return
        GetType(Control).GetMethod(method, System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic).Invoke(Parent, New Object() {e})
    End Sub
End Class
