' Stand-in for the Infragistics.Win base namespace of the WinForms control suite, written from
' the calls that 001 and 002 make: appearance objects, the enums they set, the value list of the
' toolbar combo and the draw-filter interface. Not the maker's code.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Infragistics.Win

    Public Enum DefaultableBoolean
        [Default] = 0
        [True] = 1
        [False] = 2
    End Enum

    Public Enum HAlign
        [Default] = 0
        Left = 1
        Center = 2
        Right = 3
    End Enum

    Public Enum VAlign
        [Default] = 0
        Top = 1
        Middle = 2
        Bottom = 3
    End Enum

    Public Enum GradientStyle
        [Default] = 0
        None = 1
        Vertical = 2
        Horizontal = 3
        ForwardDiagonal = 4
        VerticalBump = 7
        GlassTop50Percent = 20
        GlassTop25Percent = 21
    End Enum

    Public Enum GradientAlignment
        [Default] = 0
        Element = 1
    End Enum

    Public Enum UIElementBorderStyle
        [Default] = 0
        None = 1
        Solid = 2
        Dotted = 5
    End Enum

    Public Enum Alpha
        [Default] = 0
        Opaque = 1
        Transparent = 2
    End Enum

    Public Enum HeaderStyle
        [Default] = 0
        WindowsXPCommand = 2
        XPThemed = 3
    End Enum

    Public Enum TextTrimming
        [Default] = 0
        EllipsisCharacter = 3
    End Enum

    Public Enum TextPlacement
        [Default] = 0
        BelowImage = 2
    End Enum

    Public Enum EmbeddableElementDisplayStyle
        [Default] = 0
        Office2007 = 4
    End Enum

    ''' <summary>Phases a draw filter may take over; combined with Or.</summary>
    <Flags()>
    Public Enum DrawPhase
        None = 0
        BeforeDrawBorders = 1
        BeforeDrawCellData = 2
        BeforeDrawFocus = 4
    End Enum

    ''' <summary>Font settings of an appearance.</summary>
    Public Class FontData
        Public Property Name As String
        Public Property SizeInPoints As Single
    End Class

    ''' <summary>A bag of look settings; every member only keeps its value.</summary>
    Public Class Appearance
        Public Property BackColor As Color
        Public Property BackColor2 As Color
        Public Property BackColorDisabled As Color
        Public Property BackGradientStyle As GradientStyle
        Public Property BackGradientAlignment As GradientAlignment
        Public Property BorderColor As Color
        Public Property ForeColor As Color
        Public Property Image As Object
        Public Property ImageAlpha As Alpha
        Public Property ThemedElementAlpha As Alpha
        Public Property TextHAlign As HAlign
        Public Property TextVAlign As VAlign
        Public Property TextHAlignAsString As String
        Public Property TextVAlignAsString As String
        Public Property TextTrimming As TextTrimming
        Public ReadOnly Property FontData As New FontData
    End Class

    ''' <summary>The items of a value list, in the order added.</summary>
    Public Class ValueListItemsCollection
        Inherits List(Of Object)
    End Class

    ''' <summary>A list of values offered by a drop-down.</summary>
    Public Class ValueList
        Public Sub New(ByVal key As Integer)
        End Sub
        Public ReadOnly Property ValueListItems As New ValueListItemsCollection
        Public Property Appearance As New Appearance
        Public Property MaxDropDownItems As Integer
    End Class

    ''' <summary>A drawn part of a control; Rect is where it is drawn.</summary>
    Public Class UIElement
        Public Sub New(ByVal rect As Rectangle)
            Me.Rect = rect
        End Sub
        Public ReadOnly Property Rect As Rectangle
    End Class

    ''' <summary>What a draw filter gets: the element and the means to draw on it.</summary>
    Public Class UIElementDrawParams
        Private ReadOnly mGraphics As Graphics
        Private ReadOnly mColor As Color

        Public Sub New(ByVal element As UIElement, ByVal graphics As Graphics, ByVal borderColor As Color)
            Me.Element = element
            mGraphics = graphics
            mColor = borderColor
        End Sub

        Public ReadOnly Property Element As UIElement

        ''' <summary>Draws the given sides of rect in the given style.</summary>
        Public Sub DrawBorders(ByVal style As UIElementBorderStyle, ByVal sides As Border3DSide, ByVal rect As Rectangle)
            If style = UIElementBorderStyle.None Then Return
            Using pen As New Pen(mColor)
                If style = UIElementBorderStyle.Dotted Then pen.DashStyle = Drawing2D.DashStyle.Dot
                Dim r As Rectangle = rect
                If (sides And Border3DSide.Left) <> 0 Then mGraphics.DrawLine(pen, r.Left, r.Top, r.Left, r.Bottom - 1)
                If (sides And Border3DSide.Top) <> 0 Then mGraphics.DrawLine(pen, r.Left, r.Top, r.Right - 1, r.Top)
                If (sides And Border3DSide.Right) <> 0 Then mGraphics.DrawLine(pen, r.Right - 1, r.Top, r.Right - 1, r.Bottom - 1)
                If (sides And Border3DSide.Bottom) <> 0 Then mGraphics.DrawLine(pen, r.Left, r.Bottom - 1, r.Right - 1, r.Bottom - 1)
            End Using
        End Sub

        ''' <summary>
        ''' Asks filter whether it takes phase for this element and, if so, lets it draw.
        ''' True means the control must skip its own drawing of that phase.
        ''' </summary>
        Friend Function Filter(ByVal drawFilter As IUIElementDrawFilter, ByVal phase As DrawPhase) As Boolean
            If drawFilter Is Nothing Then Return False
            Dim p As UIElementDrawParams = Me
            If (drawFilter.GetPhasesToFilter(p) And phase) = 0 Then Return False
            Return drawFilter.DrawElement(phase, p)
        End Function
    End Class

    ''' <summary>Lets the program take over phases of drawing an element.</summary>
    Public Interface IUIElementDrawFilter
        Function GetPhasesToFilter(ByRef drawParams As UIElementDrawParams) As DrawPhase
        Function DrawElement(ByVal drawPhase As DrawPhase, ByRef drawParams As UIElementDrawParams) As Boolean
    End Interface

End Namespace
