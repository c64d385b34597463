' Stand-in for the CAD system Solid Edge, not the real program: only the members that SEKanten
' calls. The open drawing is an XML file named by the environment variable SOLIDEDGE_DOCUMENT;
' where Solid Edge would redraw, the drawing is written back to that file.
Imports System.Runtime.InteropServices
Imports System.Xml

Namespace SolidEdgeFramework

    Public Enum SolidEdgeCommandConstants
        seRefreshViewCommand = 1
    End Enum

    ''' <summary>Made by CreateObject("SolidEdge.Application"). Without SOLIDEDGE_DOCUMENT no document is open.</summary>
    <ProgId("SolidEdge.Application")>
    Public Class Application
        Private oDoc As SolidEdgeDocument
        Private bUpdating As Boolean = True

        Public Sub New()
            Dim sDatei As String = Environment.GetEnvironmentVariable("SOLIDEDGE_DOCUMENT")
            If sDatei <> "" Then oDoc = SolidEdgeDocument.Oeffne(sDatei)
        End Sub

        ''' <summary>
        ''' The version is fixed here, whatever is installed, so iGetSolidEdgeVersion always gets
        ''' 224 from this stub. Solid Edge reports the version of the running program.
        ''' </summary>
        Public ReadOnly Property Version As String = "224.00.03.004"
        Public Property StatusBar As String

        Public ReadOnly Property ActiveDocument As SolidEdgeDocument
            Get
                If oDoc Is Nothing Then Throw New InvalidOperationException("No document is open.")
                Return oDoc
            End Get
        End Property

        ' "Detail" is the environment of a draft.
        Public ReadOnly Property ActiveEnvironment As String
            Get
                Dim sTyp As String = ActiveDocument.Knoten.GetAttribute("type")
                Return If(sTyp = "draft", "Detail", sTyp)
            End Get
        End Property

        Public Property ScreenUpdating As Boolean
            Get
                Return bUpdating
            End Get
            Set(value As Boolean)
                bUpdating = value
                ' Setting ScreenUpdating to True writes the drawing back to its file. In Solid
                ' Edge it only resumes redrawing and saves nothing.
                If value Then oDoc.Speichere()
            End Set
        End Property

        Public Sub StartCommand(CommandID As SolidEdgeCommandConstants)
            ' Every command other than the view refresh is ignored, and the refresh saves the
            ' file. Solid Edge runs whichever command it is given.
            If CommandID = SolidEdgeCommandConstants.seRefreshViewCommand Then oDoc.Speichere()
        End Sub
    End Class

    Public Class SolidEdgeDocument
        Inherits Element
        Private sDatei As String

        Friend Shared Function Oeffne(sDatei As String) As SolidEdgeDocument
            Dim oXml As New XmlDocument
            oXml.Load(sDatei)
            Dim oDoc As SolidEdgeDocument = New SolidEdgeDocument
            If oXml.DocumentElement.GetAttribute("type") = "draft" Then oDoc = New SolidEdgeDraft.DraftDocument
            oDoc.Knoten = oXml.DocumentElement
            oDoc.sDatei = sDatei
            Return oDoc
        End Function

        Friend Sub Speichere()
            Knoten.OwnerDocument.Save(sDatei)
        End Sub
    End Class

    ''' <summary>Selected objects carry the attribute selected="true" in the file.</summary>
    Public Class SelectSet
        Inherits Element

        Public Sub Add(Dispatch As Object)
            CType(Dispatch, Element).Knoten.SetAttribute("selected", "true")
        End Sub

        Public Sub RemoveAll()
            For Each oKnoten As XmlElement In Knoten.SelectNodes("//*[@selected]")
                oKnoten.RemoveAttribute("selected")
            Next
        End Sub
    End Class

    Public Class Layer
        Inherits Element
    End Class

    Public Class Layers
        Inherits Liste(Of Layer)

        Public Function Add(Name As String) As Layer
            Add = NeuesElement()
            Add.Name = Name
        End Function
    End Class

    ''' <summary>Stand-in helper: an object of the drawing, kept as an XML element.</summary>
    Public Class Element
        Friend Knoten As XmlElement

        Friend Shared Function Neu(Of T As {Element, New})(oKnoten As XmlElement) As T
            Return New T With {.Knoten = oKnoten}
        End Function

        Public Property Name As String
            Get
                Return Wert("name")
            End Get
            Set(value As String)
                SetzeWert("name", value)
            End Set
        End Property

        Friend Function Wert(sName As String) As String
            Return Knoten.GetAttribute(sName)
        End Function

        Friend Sub SetzeWert(sName As String, sWert As String)
            Knoten.SetAttribute(sName, sWert)
        End Sub

        Friend Function Zahl(sName As String) As Double
            Return Zahl(Knoten, sName)
        End Function

        Friend Shared Function Zahl(oKnoten As XmlElement, sName As String) As Double
            If Not oKnoten.HasAttribute(sName) Then Return 0
            Return XmlConvert.ToDouble(oKnoten.GetAttribute(sName))
        End Function

        Friend Sub Setze(sName As String, dWert As Double)
            Knoten.SetAttribute(sName, XmlConvert.ToString(dWert))
        End Sub

        Public Sub Delete()
            Knoten.ParentNode.RemoveChild(Knoten)
        End Sub
    End Class

    ''' <summary>Stand-in helper: the child elements named like T, counted from 1; Item takes an index or a name.</summary>
    Public Class Liste(Of T As {Element, New})
        Inherits Element
        Implements IEnumerable

        Private Function Elemente() As List(Of T)
            Dim lst As New List(Of T)
            For Each oKind As XmlElement In Knoten.SelectNodes(GetType(T).Name)
                lst.Add(Neu(Of T)(oKind))
            Next
            Return lst
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return Elemente().Count
            End Get
        End Property

        Public ReadOnly Property Item(Index As Object) As T
            Get
                If TypeOf Index Is String Then
                    Item = Elemente().Find(Function(o) o.Name = CStr(Index))
                    If Item Is Nothing Then Throw New ArgumentException("Not found: " & CStr(Index))
                    Exit Property
                End If
                Return Elemente()(CInt(Index) - 1)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Elemente().GetEnumerator()
        End Function

        ' Appends a new element with a name of its own.
        Friend Function NeuesElement() As T
            Dim oKind As XmlElement = Knoten.OwnerDocument.CreateElement(GetType(T).Name)
            oKind.SetAttribute("name", GetType(T).Name & (Knoten.SelectNodes("//" & GetType(T).Name).Count + 1))
            Knoten.AppendChild(oKind)
            Return Neu(Of T)(oKind)
        End Function

        Friend Function NeuesElement(x As Double, y As Double) As T
            Dim oNeu As T = NeuesElement()
            oNeu.Setze("x", x)
            oNeu.Setze("y", y)
            Return oNeu
        End Function
    End Class

End Namespace
