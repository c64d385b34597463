Imports Xunit

''' <summary>
''' Schreibe, begun behind the licence check: the program is unlicensed, so the button stays
''' disabled and the test calls what the button would.
''' </summary>
Public Class SchreibenTests

    ' The block's items, left to right: symbols by their values, balloons by their text.
    Private Function Liste(oBlock As XmlNode) As String
        Dim lst = oBlock.SelectNodes("CornerAnnotation[position() > 2] | Balloon").Cast(Of XmlElement).
            OrderBy(Function(e) Double.Parse(e.GetAttribute("x"), Globalization.CultureInfo.InvariantCulture))
        Return String.Join(" ", lst.Select(Function(e) If(e.Name = "Balloon", e.GetAttribute("BalloonText"),
            e.GetAttribute("Direction1Tolerance") & "/" & e.GetAttribute("UpperToleranceForEnhancedSymbol") & "/" & e.GetAttribute("LowerToleranceForEnhancedSymbol") & "/" & e.GetAttribute("Direction2Tolerance"))))
    End Function

    <Fact>
    Sub Schreibe_BautBlockMitGenerellenKantenUndListe()
        Dim frm = StarteForm()
        Try
            Assert.False(frm.btnSchreiben.Enabled)
            frm.txtAussen1.Text = "0,5"
            frm.txtAussen2.Text = ""
            frm.txtAussen3.Text = ""
            Rufe(frm, "SchreibeCorner")

            Dim oXml = Zeichnung()
            Dim oBlock = oXml.SelectSingleNode("/Document/Block[@name='Kantensymbole']")
            Dim oCA = oBlock.SelectNodes("CornerAnnotation")
            ' General symbols take the fields; an emptied field empties its value.
            Assert.Equal("0,5", oCA(0).Attributes("Direction1Tolerance").Value)
            Assert.Equal("", oCA(0).Attributes("UpperToleranceForEnhancedSymbol").Value)
            Assert.Equal("-0,5", oCA(1).Attributes("Direction1Tolerance").Value)
            ' One symbol per grouped row, in brackets, separated by commas.
            Assert.Equal("( /0,2/0,1/ , -0,3/// , ///+0,5 )", Liste(oBlock))
            Assert.Equal({"Kantensymbole"}, oBlock.SelectNodes("*/@Layer").Cast(Of XmlNode).Select(Function(a) a.Value).Distinct())
            Assert.Empty(oBlock.SelectNodes("Point2d").Cast(Of XmlNode))
            ' The layer is created on the active sheet.
            Assert.NotNull(oXml.SelectSingleNode("/Document/Sheet[@name='Blatt1']/Layer[@name='Kantensymbole']"))

            ' A second write replaces the earlier list and gives the same block.
            Rufe(frm, "SchreibeCorner")
            Assert.Equal(oBlock.OuterXml, Zeichnung().SelectSingleNode("/Document/Block[@name='Kantensymbole']").OuterXml)
            Assert.Equal(1, Zeichnung().SelectNodes("//Layer[@name='Kantensymbole']").Count)

            ' With every occurrence listed in the grid, the block still gets each symbol once.
            Rufe(frm.chkDoppel, "OnClick", EventArgs.Empty)
            Rufe(frm, "SchreibeCorner")
            Assert.Equal("( /0,2/0,1/ , -0,3/// , ///+0,5 )", Liste(Zeichnung().SelectSingleNode("/Document/Block[@name='Kantensymbole']")))
        Finally
            Beende(frm)
        End Try
    End Sub

    <Fact>
    Sub Schreibe_OhneSymbole_OhneKlammern()
        Dim frm = StarteForm(Sub(oXml)
                                 For Each oCA As XmlNode In oXml.SelectNodes("//Sheet/CornerAnnotation")
                                     oCA.ParentNode.RemoveChild(oCA)
                                 Next
                             End Sub)
        Try
            Assert.Equal(0, frm.dgvEdges.Rows.Count)
            Rufe(frm, "SchreibeCorner")
            Dim oBlock = Zeichnung().SelectSingleNode("/Document/Block[@name='Kantensymbole']")
            Assert.Equal(2, oBlock.SelectNodes("CornerAnnotation").Count)
            Assert.Empty(oBlock.SelectNodes("Balloon").Cast(Of XmlNode))
        Finally
            Beende(frm)
        End Try
    End Sub

End Class
