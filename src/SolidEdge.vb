Module SolidEdge

    Public objApp As SolidEdgeFramework.Application
    Public objSEdoc As SolidEdgeFramework.SolidEdgeDocument
    Public objDftDoc As SolidEdgeDraft.DraftDocument
    Public objBlock As SolidEdgeDraft.Block
    Public objLayers As SolidEdgeFramework.Layers, objLayer As SolidEdgeFramework.Layer
    Public objPoint As SolidEdgeFrameworkSupport.Point2d
    Public objBalloon As SolidEdgeFrameworkSupport.Balloon
    Public objCASs As SolidEdgeFrameworkSupport.CornerAnnotations, objCAS As SolidEdgeFrameworkSupport.CornerAnnotation
    Public strSEType As String
    Public bLizenz As Boolean


    ''' <summary>
    ''' Connects to the running Solid Edge and takes its active document. False when Solid Edge or
    ''' an open document is missing. strSEType is the active environment in lower case, "detail"
    ''' for a draft.
    ''' </summary>
    Function SolidEdgeTest() As Boolean
        SolidEdgeTest = False
        Try
            Try
                objApp = GetObject(, "SolidEdge.Application")
            Catch ex As Exception
                objApp = CreateObject("SolidEdge.Application")
            End Try
            objSEdoc = objApp.ActiveDocument
            strSEType = LCase(objApp.ActiveEnvironment)
            If strSEType = "detail" Then objDftDoc = objSEdoc
            SolidEdgeTest = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' The major number of the version, e.g. 224 for "224.00.03.004".
    ''' </summary>
    Function iGetSolidEdgeVersion() As Integer
        iGetSolidEdgeVersion = CInt(Split(objApp.Version, ".")(0))
    End Function

    ''' <summary>
    ''' A missing attribute gives "".
    ''' </summary>
    Function LeseAttribute(oNode As Xml.XmlNode, sName As String) As String
        LeseAttribute = ""
        If oNode.Attributes(sName) IsNot Nothing Then LeseAttribute = oNode.Attributes(sName).Value
    End Function

    Function LeseAttributeInt(oNode As Xml.XmlNode, sName As String) As Integer
        LeseAttributeInt = Val(LeseAttribute(oNode, sName))
    End Function

End Module
