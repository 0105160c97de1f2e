' Stand-in for the Teroid NeedleGauge dial control: a plain replacement written for this project.
' It holds the members RecordForm uses and paints a simple semicircle dial with its needle.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Namespace Teroid.NeedleGauge

    Public Enum BackShadingOrigins
        Left
    End Enum

    Public Enum IndexTypes
        BlockIndexes
    End Enum

    Public Enum NeedleStyles
        Wide
    End Enum

    Public Enum Shapes
        Semicircle
    End Enum

    Public Class NeedleGauge
        Inherits Control

        Private _backColorBottomRight As Color = Color.Transparent
        Private _backColorTopLeft As Color = Color.Transparent
        Private _hubColor As Color = Color.Black
        Private _innerArcColor As Color = Color.Red
        Private _majorIndexColor As Color = Color.Red
        Private _majorIndexTextColor As Color = Color.Black
        Private _minorIndexColor As Color = Color.Black
        Private _needleColor As Color = Color.Red
        Private _outerArcColor As Color = Color.Red
        Private _titleTextColor As Color = Color.Black
        Private _backShadingOrigin As BackShadingOrigins
        Private _borderStyle As BorderStyle = BorderStyle.None
        Private _indexType As IndexTypes
        Private _needleStyle As NeedleStyles
        Private _shape As Shapes
        Private _innerArcDiameterPct As Integer = 76
        Private _majorIndexInterval As Integer = 20
        Private _majorIndexTextDiameterPct As Integer = 64
        Private _needleThickness As Integer = 8
        Private _outerArcThickness As Integer = 2
        Private _titleTextVerticalLocationPct As Integer = 35
        Private _majorIndexTextFont As Font = Control.DefaultFont
        Private _titleTextFont As Font = Control.DefaultFont
        Private _maximum As Single = 200
        Private _value As Single
        Private _titleText As String = ""
        Private _licenceKey As String = ""

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or
                     ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public Property BackColorBottomRight As Color
            Get
                Return _backColorBottomRight
            End Get
            Set(value As Color)
                _backColorBottomRight = value : Invalidate()
            End Set
        End Property

        Public Property BackColorTopLeft As Color
            Get
                Return _backColorTopLeft
            End Get
            Set(value As Color)
                _backColorTopLeft = value : Invalidate()
            End Set
        End Property

        Public Property HubColor As Color
            Get
                Return _hubColor
            End Get
            Set(value As Color)
                _hubColor = value : Invalidate()
            End Set
        End Property

        Public Property InnerArcColor As Color
            Get
                Return _innerArcColor
            End Get
            Set(value As Color)
                _innerArcColor = value : Invalidate()
            End Set
        End Property

        Public Property MajorIndexColor As Color
            Get
                Return _majorIndexColor
            End Get
            Set(value As Color)
                _majorIndexColor = value : Invalidate()
            End Set
        End Property

        Public Property MajorIndexTextColor As Color
            Get
                Return _majorIndexTextColor
            End Get
            Set(value As Color)
                _majorIndexTextColor = value : Invalidate()
            End Set
        End Property

        Public Property MinorIndexColor As Color
            Get
                Return _minorIndexColor
            End Get
            Set(value As Color)
                _minorIndexColor = value : Invalidate()
            End Set
        End Property

        Public Property NeedleColor As Color
            Get
                Return _needleColor
            End Get
            Set(value As Color)
                _needleColor = value : Invalidate()
            End Set
        End Property

        Public Property OuterArcColor As Color
            Get
                Return _outerArcColor
            End Get
            Set(value As Color)
                _outerArcColor = value : Invalidate()
            End Set
        End Property

        Public Property TitleTextColor As Color
            Get
                Return _titleTextColor
            End Get
            Set(value As Color)
                _titleTextColor = value : Invalidate()
            End Set
        End Property

        Public Property BackShadingOrigin As BackShadingOrigins
            Get
                Return _backShadingOrigin
            End Get
            Set(value As BackShadingOrigins)
                _backShadingOrigin = value : Invalidate()
            End Set
        End Property

        Public Property BorderStyle As BorderStyle
            Get
                Return _borderStyle
            End Get
            Set(value As BorderStyle)
                _borderStyle = value : Invalidate()
            End Set
        End Property

        Public Property IndexType As IndexTypes
            Get
                Return _indexType
            End Get
            Set(value As IndexTypes)
                _indexType = value : Invalidate()
            End Set
        End Property

        Public Property NeedleStyle As NeedleStyles
            Get
                Return _needleStyle
            End Get
            Set(value As NeedleStyles)
                _needleStyle = value : Invalidate()
            End Set
        End Property

        Public Property Shape As Shapes
            Get
                Return _shape
            End Get
            Set(value As Shapes)
                _shape = value : Invalidate()
            End Set
        End Property

        Public Property InnerArcDiameterPct As Integer
            Get
                Return _innerArcDiameterPct
            End Get
            Set(value As Integer)
                _innerArcDiameterPct = value : Invalidate()
            End Set
        End Property

        Public Property MajorIndexInterval As Integer
            Get
                Return _majorIndexInterval
            End Get
            Set(value As Integer)
                _majorIndexInterval = value : Invalidate()
            End Set
        End Property

        Public Property MajorIndexTextDiameterPct As Integer
            Get
                Return _majorIndexTextDiameterPct
            End Get
            Set(value As Integer)
                _majorIndexTextDiameterPct = value : Invalidate()
            End Set
        End Property

        Public Property NeedleThickness As Integer
            Get
                Return _needleThickness
            End Get
            Set(value As Integer)
                _needleThickness = value : Invalidate()
            End Set
        End Property

        Public Property OuterArcThickness As Integer
            Get
                Return _outerArcThickness
            End Get
            Set(value As Integer)
                _outerArcThickness = value : Invalidate()
            End Set
        End Property

        Public Property TitleTextVerticalLocationPct As Integer
            Get
                Return _titleTextVerticalLocationPct
            End Get
            Set(value As Integer)
                _titleTextVerticalLocationPct = value : Invalidate()
            End Set
        End Property

        Public Property MajorIndexTextFont As Font
            Get
                Return _majorIndexTextFont
            End Get
            Set(value As Font)
                _majorIndexTextFont = value : Invalidate()
            End Set
        End Property

        Public Property TitleTextFont As Font
            Get
                Return _titleTextFont
            End Get
            Set(value As Font)
                _titleTextFont = value : Invalidate()
            End Set
        End Property

        Public Property Maximum As Single
            Get
                Return _maximum
            End Get
            Set(value As Single)
                _maximum = value : Invalidate()
            End Set
        End Property

        Public Property Value As Single
            Get
                Return _value
            End Get
            Set(value As Single)
                _value = value : Invalidate()
            End Set
        End Property

        Public Property TitleText As String
            Get
                Return _titleText
            End Get
            Set(value As String)
                _titleText = value : Invalidate()
            End Set
        End Property

        Public Property LicenceKey As String
            Get
                Return _licenceKey
            End Get
            Set(value As String)
                _licenceKey = value : Invalidate()
            End Set
        End Property

        ' The dial runs from 0 on the left to Maximum on the right over the upper half circle.
        Private Function DialPoint(cx As Single, cy As Single, radius As Single, v As Single) As PointF
            Dim a As Double = Math.PI * (1 + Math.Min(Math.Max(v / _maximum, 0), 1))
            Return New PointF(CSng(cx + radius * Math.Cos(a)), CSng(cy + radius * Math.Sin(a)))
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            g.SmoothingMode = SmoothingMode.AntiAlias
            If Width > 1 AndAlso Height > 1 Then
                Using b As New LinearGradientBrush(ClientRectangle, _backColorTopLeft, _backColorBottomRight, LinearGradientMode.Horizontal)
                    g.FillRectangle(b, ClientRectangle)
                End Using
            End If
            Dim r As Single = Math.Min(Width / 2.0F, Height * 0.75F) - 6
            If r < 4 Then Return
            Dim cx As Single = Width / 2.0F
            Dim cy As Single = (Height + r) / 2.0F
            Using p As New Pen(_outerArcColor, Math.Max(_outerArcThickness, 1))
                g.DrawArc(p, cx - r, cy - r, 2 * r, 2 * r, 180, 180)
            End Using
            Dim ri As Single = r * _innerArcDiameterPct / 100.0F
            Using p As New Pen(_innerArcColor)
                g.DrawArc(p, cx - ri, cy - ri, 2 * ri, 2 * ri, 180, 180)
            End Using
            ' Major marks with their numbers every MajorIndexInterval, a minor mark half way between.
            Dim rt As Single = r * _majorIndexTextDiameterPct / 100.0F
            Using pMajor As New Pen(_majorIndexColor, 3), pMinor As New Pen(_minorIndexColor), tb As New SolidBrush(_majorIndexTextColor)
                Dim sf As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                For v As Single = 0 To _maximum Step _majorIndexInterval
                    g.DrawLine(pMajor, DialPoint(cx, cy, ri, v), DialPoint(cx, cy, r, v))
                    If v + _majorIndexInterval / 2.0F <= _maximum Then
                        g.DrawLine(pMinor, DialPoint(cx, cy, (r + ri) / 2, v + _majorIndexInterval / 2.0F), DialPoint(cx, cy, r, v + _majorIndexInterval / 2.0F))
                    End If
                    g.DrawString(v.ToString(), _majorIndexTextFont, tb, DialPoint(cx, cy, rt, v), sf)
                Next
                Using tt As New SolidBrush(_titleTextColor)
                    g.DrawString(_titleText, _titleTextFont, tt, cx, cy - r * _titleTextVerticalLocationPct / 100.0F, sf)
                End Using
            End Using
            Using p As New Pen(_needleColor, Math.Max(_needleThickness, 1))
                p.EndCap = LineCap.Triangle
                g.DrawLine(p, New PointF(cx, cy), DialPoint(cx, cy, r * 0.9F, _value))
            End Using
            Dim h As Single = Math.Max(_needleThickness, 4)
            Using hb As New SolidBrush(_hubColor)
                g.FillEllipse(hb, cx - h, cy - h, 2 * h, 2 * h)
            End Using
            If _borderStyle = BorderStyle.FixedSingle Then
                ControlPaint.DrawBorder(g, ClientRectangle, Color.Black, ButtonBorderStyle.Solid)
            ElseIf _borderStyle = BorderStyle.Fixed3D Then
                ControlPaint.DrawBorder3D(g, ClientRectangle, Border3DStyle.Sunken)
            End If
        End Sub

    End Class

End Namespace
