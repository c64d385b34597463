''' <summary>
''' Holds the program-wide state that other modules share: a window title carrying the product
''' version, registry and license values, the loaded settings XML, the edge DataTables with their
''' binding source, three corner-annotation slots and coordinate arrays. It also holds default
''' annotation and layer names, which Setting replaces with values from the XML.
''' </summary>
Module SEKantenSet

    Public sFormTitel As String = "SEKanten - " & Application.ProductVersion
    Public regApp As Microsoft.Win32.RegistryKey, sLicensecode As String
    Public objXML As Xml.XmlDocument
    Public oNodes As Xml.XmlNodeList, oNode As Xml.XmlNode, sNodes As String, sXML As String
    Public oSheet As SolidEdgeDraft.Sheet
    Public dtEdges As New System.Data.DataTable
    Public dtFiltered As New System.Data.DataTable
    Public bsEdges As New BindingSource
    Public dx As Double, dy As Double, xP As Double, yP As Double
    Public objCA0 As SolidEdgeFrameworkSupport.CornerAnnotation = Nothing
    Public objCA1 As SolidEdgeFrameworkSupport.CornerAnnotation = Nothing
    Public objCA2 As SolidEdgeFrameworkSupport.CornerAnnotation = Nothing
    ''' <summary>
    ''' Each array has six slots, indices 0 through 5, because VB array bounds are inclusive.
    ''' </summary>
    Public x(5) As Double, y(5) As Double, z(5) As Double
    Public bEnglish As Boolean
    Public strCorner As String = "Kantensymbole", strLayer As String = "Kantensymbole"
    Public Const sAppReg As String = "SOFTWARE\CadCam\SEKantensymbole"


    ''' <summary>
    ''' Needs objXML loaded first; any exception, including one from an unloaded document, is shown
    ''' in a message box instead of propagating.
    ''' </summary>
    Sub Setting()

        Try
            sNodes = "/SECornerAnnotationab/Settings"
            oNode = objXML.SelectSingleNode(sNodes)
            strCorner = LeseAttribute(oNode, "name")
            strLayer = LeseAttribute(oNode, "layer")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Module
