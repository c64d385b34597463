' Stand-in for the CAD system Solid Edge, not the real program: corner annotations, balloons and
' points, kept in the drawing's XML file. Positions and heights are in drawing units.
Imports System.Xml
Imports SolidEdgeFramework

Namespace SolidEdgeFrameworkSupport

    Public Class DimStyle
        Inherits Element

        Public Property Height As Double
            Get
                Return Zahl("Height")
            End Get
            Set(value As Double)
                Setze("Height", value)
            End Set
        End Property

        Public Property DrivenColor As Integer
            Get
                Return CInt(Zahl("DrivenColor"))
            End Get
            Set(value As Integer)
                Setze("DrivenColor", value)
            End Set
        End Property
    End Class

    ''' <summary>Stand-in helper: what corner annotations and balloons share.</summary>
    Public MustInherit Class Symbol
        Inherits Element

        Public Property Layer As String
            Get
                Return Wert("Layer")
            End Get
            Set(value As String)
                SetzeWert("Layer", value)
            End Set
        End Property

        Public ReadOnly Property Style As DimStyle
            Get
                Return Neu(Of DimStyle)(Knoten)
            End Get
        End Property

        ' Width and height of the text, in text heights.
        Friend MustOverride Function Textbreite() As Double
        Friend MustOverride Function Textzeilen() As Double

        ''' <summary>The box around the terminator (x, y), the vertices and the text, which starts at the last point.</summary>
        Public Sub Range(ByRef x1 As Double, ByRef y1 As Double, ByRef x2 As Double, ByRef y2 As Double)
            Dim xT As Double = Zahl("x"), yT As Double = Zahl("y")
            x1 = xT : y1 = yT : x2 = xT : y2 = yT
            For Each oVertex As XmlElement In Knoten.SelectNodes("Vertex")
                xT = Zahl(oVertex, "x") : yT = Zahl(oVertex, "y")
                x1 = Math.Min(x1, xT) : y1 = Math.Min(y1, yT)
                x2 = Math.Max(x2, xT) : y2 = Math.Max(y2, yT)
            Next
            x2 = Math.Max(x2, xT + Textbreite() * Style.Height)
            y2 = Math.Max(y2, yT + Textzeilen() * Style.Height)
        End Sub
    End Class

    ''' <summary>Stand-in helper: the collections of corner annotations and balloons.</summary>
    Public Class Symbole(Of T As {Symbol, New})
        Inherits Liste(Of T)

        ' The new item's terminator lies on the target point.
        Public Function AddByTerminator(Target As Point2d, x As Double, y As Double, z As Double, TerminatorKey As Boolean) As T
            ' x, y, z and TerminatorKey are ignored here, and only the target point places the new
            ' symbol. Solid Edge uses these arguments when it places the symbol.
            Return NeuesElement(Target.x, Target.y)
        End Function
    End Class

    Public Class CornerAnnotation
        Inherits Symbol

        Public Property Direction1Tolerance As String
            Get
                Return Wert("Direction1Tolerance")
            End Get
            Set(value As String)
                SetzeWert("Direction1Tolerance", value)
            End Set
        End Property

        Public Property UpperToleranceForEnhancedSymbol As String
            Get
                Return Wert("UpperToleranceForEnhancedSymbol")
            End Get
            Set(value As String)
                SetzeWert("UpperToleranceForEnhancedSymbol", value)
            End Set
        End Property

        Public Property LowerToleranceForEnhancedSymbol As String
            Get
                Return Wert("LowerToleranceForEnhancedSymbol")
            End Get
            Set(value As String)
                SetzeWert("LowerToleranceForEnhancedSymbol", value)
            End Set
        End Property

        Public Property Direction2Tolerance As String
            Get
                Return Wert("Direction2Tolerance")
            End Get
            Set(value As String)
                SetzeWert("Direction2Tolerance", value)
            End Set
        End Property

        Public Property UseISODIN2000CornerAnnot As Boolean
            Get
                Return Wert("UseISODIN2000CornerAnnot") = "true"
            End Get
            Set(value As Boolean)
                SetzeWert("UseISODIN2000CornerAnnot", If(value, "true", "false"))
            End Set
        End Property

        ' The symbol's name, by which CornerAnnotations.Item finds it.
        Public ReadOnly Property Item As String
            Get
                Return Name
            End Get
        End Property

        ' The sheet (or block view) that holds the symbol.
        Public ReadOnly Property Parent As Object
            Get
                Return Neu(Of SolidEdgeDraft.Sheet)(Knoten.ParentNode)
            End Get
        End Property

        Public Sub AddVertex(x As Double, y As Double, z As Double)
            Dim oVertex = Neu(Of Element)(Knoten.OwnerDocument.CreateElement("Vertex"))
            oVertex.Setze("x", x)
            oVertex.Setze("y", y)
            Knoten.AppendChild(oVertex.Knoten)
        End Sub

        ' The symbol, then the widest value; the upper and lower values stand on two lines.
        Friend Overrides Function Textbreite() As Double
            Dim iZeichen As Integer = 0
            For Each sWert As String In {Direction1Tolerance, UpperToleranceForEnhancedSymbol, LowerToleranceForEnhancedSymbol, Direction2Tolerance}
                iZeichen = Math.Max(iZeichen, sWert.Length)
            Next
            ' The text width is estimated at 0.6 text heights per character. For example, a widest
            ' value of five characters gives 1 + 3 = 4 heights. Solid Edge's Range reflects the
            ' drawn text itself.
            Return 1 + 0.6 * iZeichen
        End Function

        Friend Overrides Function Textzeilen() As Double
            Return 2
        End Function
    End Class

    Public Class CornerAnnotations
        Inherits Symbole(Of CornerAnnotation)
    End Class

    Public Class Balloon
        Inherits Symbol

        Public Property BalloonText As String
            Get
                Return Wert("BalloonText")
            End Get
            Set(value As String)
                SetzeWert("BalloonText", value)
            End Set
        End Property

        Friend Overrides Function Textbreite() As Double
            Return 0.6 * BalloonText.Length
        End Function

        Friend Overrides Function Textzeilen() As Double
            Return 1
        End Function
    End Class

    Public Class Balloons
        Inherits Symbole(Of Balloon)
    End Class

    Public Class Point2d
        Inherits Element

        Public ReadOnly Property x As Double
            Get
                Return Zahl("x")
            End Get
        End Property

        Public ReadOnly Property y As Double
            Get
                Return Zahl("y")
            End Get
        End Property
    End Class

    Public Class Points2d
        Inherits Liste(Of Point2d)

        Public Function Add(x As Double, y As Double) As Point2d
            Return NeuesElement(x, y)
        End Function
    End Class

End Namespace
