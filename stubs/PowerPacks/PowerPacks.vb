' Stand-in for Visual Basic PowerPacks (Microsoft.VisualBasic.PowerPacks): the ShapeContainer and
' LineShape that frmEMPlaner's designer code puts on the update group. PowerPacks is not to be had
' here; the container is a transparent control that draws its lines in OnPaint.
Namespace Microsoft.VisualBasic.PowerPacks

    ''' <summary>Base of the shapes a ShapeContainer holds.</summary>
    Public MustInherit Class Shape
        Public Property Name As String
        Public Property Parent As ShapeContainer

        Protected Friend MustOverride Sub Draw(ByVal g As Graphics)

        Protected Sub Invalidate()
            If Parent IsNot Nothing Then Parent.Invalidate()
        End Sub
    End Class

    ''' <summary>A straight line from (X1, Y1) to (X2, Y2) in the container's coordinates.</summary>
    Public Class LineShape
        Inherits Shape

        Private mX1, mY1, mX2, mY2 As Integer
        Private mBorderColor As Color = SystemColors.WindowText
        Private mBorderWidth As Integer = 1

        Public Property X1 As Integer
            Get
                Return mX1
            End Get
            Set(ByVal value As Integer)
                mX1 = value : Invalidate()
            End Set
        End Property

        Public Property Y1 As Integer
            Get
                Return mY1
            End Get
            Set(ByVal value As Integer)
                mY1 = value : Invalidate()
            End Set
        End Property

        Public Property X2 As Integer
            Get
                Return mX2
            End Get
            Set(ByVal value As Integer)
                mX2 = value : Invalidate()
            End Set
        End Property

        Public Property Y2 As Integer
            Get
                Return mY2
            End Get
            Set(ByVal value As Integer)
                mY2 = value : Invalidate()
            End Set
        End Property

        Public Property BorderColor As Color
            Get
                Return mBorderColor
            End Get
            Set(ByVal value As Color)
                mBorderColor = value : Invalidate()
            End Set
        End Property

        Public Property BorderWidth As Integer
            Get
                Return mBorderWidth
            End Get
            Set(ByVal value As Integer)
                mBorderWidth = value : Invalidate()
            End Set
        End Property

        Protected Friend Overrides Sub Draw(ByVal g As Graphics)
            Using pen As New Pen(mBorderColor, mBorderWidth)
                g.DrawLine(pen, mX1, mY1, mX2, mY2)
            End Using
        End Sub
    End Class

    ''' <summary>The shapes of a container; adding one makes the container its Parent.</summary>
    Public Class ShapeCollection
        Inherits System.Collections.ObjectModel.Collection(Of Shape)

        Private ReadOnly mOwner As ShapeContainer

        Friend Sub New(ByVal owner As ShapeContainer)
            mOwner = owner
        End Sub

        Public Sub AddRange(ByVal shapes As Shape())
            For Each s As Shape In shapes
                Add(s)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Shape)
            MyBase.InsertItem(index, item)
            item.Parent = mOwner
            mOwner.Invalidate()
        End Sub
    End Class

    ''' <summary>A transparent control that hosts shapes and draws them.</summary>
    Public Class ShapeContainer
        Inherits Control

        Private ReadOnly mShapes As ShapeCollection

        Public Sub New()
            mShapes = New ShapeCollection(Me)
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or _
                     ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
            BackColor = Color.Transparent
        End Sub

        Public ReadOnly Property Shapes As ShapeCollection
            Get
                Return mShapes
            End Get
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            For Each s As Shape In mShapes
                s.Draw(e.Graphics)
            Next
        End Sub
    End Class

End Namespace
