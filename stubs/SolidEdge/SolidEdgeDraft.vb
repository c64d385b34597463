' Stand-in for the CAD system Solid Edge, not the real program: the draft document, its sheets
' and blocks, kept in the drawing's XML file.
Imports System.Xml
Imports SolidEdgeFramework
Imports SolidEdgeFrameworkSupport

Namespace SolidEdgeDraft

    Public Enum SheetSectionTypeConstants
        igWorkingSection = 0
        igBackgroundSection = 1
    End Enum

    Public Class DraftDocument
        Inherits SolidEdgeDocument

        Public ReadOnly Property Sheets As Sheets
            Get
                Return Neu(Of Sheets)(Knoten)
            End Get
        End Property

        ' The sheet named by the attribute activeSheet, else the first one.
        Public ReadOnly Property ActiveSheet As Sheet
            Get
                If Knoten.HasAttribute("activeSheet") Then Return Sheets.Item(Knoten.GetAttribute("activeSheet"))
                Return Sheets.Item(1)
            End Get
        End Property

        Public ReadOnly Property Blocks As Blocks
            Get
                Return Neu(Of Blocks)(Knoten)
            End Get
        End Property

        Public ReadOnly Property SelectSet As SelectSet
            Get
                Return Neu(Of SelectSet)(Knoten)
            End Get
        End Property
    End Class

    Public Class Sheet
        Inherits Element

        ' section="background" marks a background sheet.
        Public ReadOnly Property SectionType As SheetSectionTypeConstants
            Get
                If Knoten.GetAttribute("section") = "background" Then Return SheetSectionTypeConstants.igBackgroundSection
                Return SheetSectionTypeConstants.igWorkingSection
            End Get
        End Property

        Public ReadOnly Property CornerAnnotations As CornerAnnotations
            Get
                Return Neu(Of CornerAnnotations)(Knoten)
            End Get
        End Property

        Public ReadOnly Property Layers As Layers
            Get
                Return Neu(Of Layers)(Knoten)
            End Get
        End Property

        Public Sub Activate()
            Knoten.OwnerDocument.DocumentElement.SetAttribute("activeSheet", Name)
        End Sub
    End Class

    Public Class Sheets
        Inherits Liste(Of Sheet)
    End Class

    Public Class Block
        Inherits Element

        Public ReadOnly Property DefaultView As BlockView
            Get
                Return Neu(Of BlockView)(Knoten)
            End Get
        End Property
    End Class

    Public Class BlockView
        Inherits Element

        Public ReadOnly Property CornerAnnotations As CornerAnnotations
            Get
                Return Neu(Of CornerAnnotations)(Knoten)
            End Get
        End Property

        Public ReadOnly Property Balloons As Balloons
            Get
                Return Neu(Of Balloons)(Knoten)
            End Get
        End Property

        Public ReadOnly Property Points2d As Points2d
            Get
                Return Neu(Of Points2d)(Knoten)
            End Get
        End Property
    End Class

    Public Class Blocks
        Inherits Liste(Of Block)

        ' The block takes the symbols of the file's first sheet and is named after the file.
        Public Function AddBlockByFile(FileName As String) As Block
            Dim oDatei As New XmlDocument
            ' Solid Edge reads a real draft file here. This stub loads the file as XML instead, so
            ' only a drawing kept in the stub's own XML form can serve as a block file.
            oDatei.Load(FileName)
            AddBlockByFile = NeuesElement()
            AddBlockByFile.Name = IO.Path.GetFileNameWithoutExtension(FileName.Replace("\"c, "/"c))
            For Each oKind As XmlElement In oDatei.SelectNodes("/*/Sheet[1]/CornerAnnotation | /*/Sheet[1]/Balloon")
                AddBlockByFile.Knoten.AppendChild(Knoten.OwnerDocument.ImportNode(oKind, True))
            Next
        End Function
    End Class

End Namespace
