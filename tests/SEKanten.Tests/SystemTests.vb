Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' The licence check, the connection to Solid Edge and the file helpers of WH_System.
''' </summary>
Public Class SystemTests

    ''' <summary>
    ''' StarteForm stores the code "PC 1 2 3 4 5", which this machine refuses, so the licence flag
    ''' stays false and writing stays disabled.
    ''' </summary>
    <Fact>
    Sub Lizenz_FremderCodeWirdAbgelehnt()
        Dim frm = StarteForm()
        Try
            Assert.False(SolidEdge.bLizenz)
            Assert.False(frm.btnSchreiben.Enabled)

            ' The licence form shows this machine's system code and refuses a wrong code.
            Dim frmLizenz = Application.OpenForms.OfType(Of WH_Lizenz).Single()
            ' The system code has six space-separated parts, the first being the machine name; a
            ' wrong entry must raise a message titled FEHLER, noted by the timer in Start, and
            ' leave the stored code unchanged.
            Dim sCode() As String = frmLizenz.txtSystem.Text.Split(" "c)
            Assert.Equal(6, sCode.Length)
            Assert.Equal(Environment.MachineName, sCode(0))
            frmLizenz.txtLizenz.Text = "PC 2 3 4 5 6"
            lstMeldungen.Clear()
            frmLizenz.btnPrüfen.PerformClick()
            Assert.Contains("FEHLER", lstMeldungen)
            Assert.Equal("PC 1 2 3 4 5", Registry.CurrentUser.OpenSubKey(SEKantenSet.sAppReg).GetValue("LizenzID"))
        Finally
            Beende(frm)
        End Try
    End Sub

    <Fact>
    Sub SolidEdgeTest_PrueftDokumentUndVersion()
        ' Without a document variable the check fails; a part gives type "part", and the example
        ' drawing gives "detail", its file name and version 224.
        Environment.SetEnvironmentVariable("SOLIDEDGE_DOCUMENT", Nothing)
        Assert.False(SolidEdge.SolidEdgeTest())

        ' A minimal XML document of type Part, found through the SOLIDEDGE_DOCUMENT variable.
        Dim sTeil As String = IO.Path.GetTempFileName()
        IO.File.WriteAllText(sTeil, "<Document name='Welle.par' type='Part' />")
        Environment.SetEnvironmentVariable("SOLIDEDGE_DOCUMENT", sTeil)
        Assert.True(SolidEdge.SolidEdgeTest())
        Assert.Equal("part", SolidEdge.strSEType)

        Environment.SetEnvironmentVariable("SOLIDEDGE_DOCUMENT", Datei("Beispiel.dft"))
        Assert.True(SolidEdge.SolidEdgeTest())
        Assert.Equal("detail", SolidEdge.strSEType)
        Assert.Equal("Beispiel.dft", SolidEdge.objDftDoc.Name)
        Assert.Equal(224, SolidEdge.iGetSolidEdgeVersion())
    End Sub

    <Fact>
    Sub Schreibschutz_SetzenUndEntfernen()
        ' GetTempFileName creates the file, so both helpers act on a real file; after deletion
        ' both return False rather than throwing.
        Dim sDatei As String = IO.Path.GetTempFileName()
        ' Setting twice leaves it set, removing twice leaves it removed.
        Assert.True(WH_System.SetWriteProtection(sDatei))
        Assert.True(WH_System.SetWriteProtection(sDatei))
        Assert.True(New IO.FileInfo(sDatei).IsReadOnly)
        Assert.True(WH_System.RemoveWriteProtection(sDatei))
        Assert.True(WH_System.RemoveWriteProtection(sDatei))
        Assert.False(New IO.FileInfo(sDatei).IsReadOnly)

        IO.File.Delete(sDatei)
        Assert.False(WH_System.SetWriteProtection(sDatei))
        Assert.False(WH_System.RemoveWriteProtection(sDatei))
    End Sub

End Class
