Imports Xunit

''' <summary>
''' The start: general fields from the block, the working sheets' symbols listed and grouped.
''' </summary>
Public Class LesenTests

    <Fact>
    Sub Start_LaedtBlockdateiUndListetNurArbeitsblaetter()
        Dim frm = StarteForm()
        Try
            ' The drawing has no block Kantensymbole: it comes from Kantensymbole.dft.
            Assert.Equal("Kantensymbole", SolidEdge.objBlock.Name)
            ' The general fields come from the block's two corner annotations: the first fills the
            ' outer fields and the second the inner ones. A field stays empty where the annotation
            ' has no value.
            Assert.Equal({"", "+0,4", "-0,1", ""}, {frm.txtAussen1.Text, frm.txtAussen2.Text, frm.txtAussen3.Text, frm.txtAussen4.Text})
            Assert.Equal({"-0,5", "", "", ""}, {frm.txtInnen1.Text, frm.txtInnen2.Text, frm.txtInnen3.Text, frm.txtInnen4.Text})

            ' Background sheet skipped; Nr runs on across sheets.
            Dim dt = SEKantenSet.dtEdges
            ' Nr runs 1 to 5 without restarting: three symbols on Blatt1, then two on Blatt2.
            Assert.Equal({1, 2, 3, 4, 5}, dt.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("Nr"))))
            Assert.Equal({"Blatt1", "Blatt1", "Blatt1", "Blatt2", "Blatt2"}, dt.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Blatt"))))
            Assert.Equal("0,2-0,1--", dt.Rows(0)("ID"))
            Assert.Equal("---0,3-", dt.Rows(1)("ID"))

            ' Grouped rows keep the first occurrence's sheet and name and count the rest.
            Dim dtF = SEKantenSet.dtFiltered
            ' The five symbols fall into three groups, 3 + 1 + 1 = 5, and the grid shows the
            ' grouped table.
            Assert.Equal(3, frm.dgvEdges.Rows.Count)
            Assert.Equal({3, 1, 1}, dtF.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("Anzahl"))))
            ' The group of three comes first. The third group holds Kantensymbol 2 of Blatt2
            ' alone, with the horizontal value +0,5.
            Assert.Equal({"Blatt1", "Kantensymbol 1"}, {dtF.Rows(0)("Blatt"), dtF.Rows(0)("SysName")})
            Assert.Equal({"Blatt2", "Kantensymbol 2", "+0,5"}, {dtF.Rows(2)("Blatt"), dtF.Rows(2)("SysName"), dtF.Rows(2)("Horizontal")})
            ' Anzahl is shown in the grouped view.
            ' NurEinmalig_WechseltZwischenGruppenUndAllenZeilen checks that it is hidden in the
            ' full view.
            Assert.True(frm.dgvEdges.Columns("Anzahl").Visible)
        Finally
            Beende(frm)
        End Try
    End Sub

    <Fact>
    Sub Start_NimmtBlockAusDerZeichnung()
        ' The drawing gets its own block Kantensymbole before the form starts.
        Dim frm = StarteForm(Sub(oXml) oXml.DocumentElement.InnerXml &=
            "<Block name='Kantensymbole'><CornerAnnotation Direction2Tolerance='0,7' /><CornerAnnotation UpperToleranceForEnhancedSymbol='0,6' LowerToleranceForEnhancedSymbol='0' /></Block>")
        Try
            ' A single block means the form used the drawing's block and did not add
            ' Kantensymbole.dft as a second one.
            Assert.Equal(1, SolidEdge.objDftDoc.Blocks.Count)
            ' The first annotation's Direction2Tolerance 0,7 lands in txtAussen4. The second
            ' annotation's upper 0,6 and lower 0 land in txtInnen2 and txtInnen3, and a value of 0
            ' is kept as text rather than left empty.
            Assert.Equal({"", "", "", "0,7"}, {frm.txtAussen1.Text, frm.txtAussen2.Text, frm.txtAussen3.Text, frm.txtAussen4.Text})
            Assert.Equal({"", "0,6", "0", ""}, {frm.txtInnen1.Text, frm.txtInnen2.Text, frm.txtInnen3.Text, frm.txtInnen4.Text})
        Finally
            Beende(frm)
        End Try
    End Sub

    <Fact>
    Sub NurEinmalig_WechseltZwischenGruppenUndAllenZeilen()
        Dim frm = StarteForm()
        Try
            ' OnClick toggles the check box as a user's click would. The first click switches to
            ' all five rows, showing Blatt and hiding Anzahl.
            Rufe(frm.chkDoppel, "OnClick", EventArgs.Empty)
            Assert.Equal(5, frm.dgvEdges.Rows.Count)
            Assert.True(frm.dgvEdges.Columns("Blatt").Visible)
            Assert.False(frm.dgvEdges.Columns("Anzahl").Visible)

            ' A second click returns to the three groups.
            Rufe(frm.chkDoppel, "OnClick", EventArgs.Empty)
            Assert.Equal(3, frm.dgvEdges.Rows.Count)
            Assert.False(frm.dgvEdges.Columns("Blatt").Visible)
        Finally
            Beende(frm)
        End Try
    End Sub

    <Fact>
    Sub Zeilenklick_AktiviertBlattUndWaehltSymbol()
        Dim frm = StarteForm()
        Try
            ' Grouped view: row 2 is Kantensymbol 2 on Blatt2.
            Rufe(frm, "dgvEdges_CellClick", frm.dgvEdges, New DataGridViewCellEventArgs(1, 2))
            Dim oXml = Zeichnung()
            ' In the stub, Sheet.Activate stores the sheet name as activeSheet on the root, and
            ' SelectSet.Add sets selected. This lets the click be checked in the drawing's XML.
            Assert.Equal("Blatt2", oXml.DocumentElement.GetAttribute("activeSheet"))
            Assert.Equal("Kantensymbol 2", oXml.SelectSingleNode("//*[@selected]/@name").Value)
            ' The selected element's parent element must be the sheet Blatt2.
            Assert.Equal("Blatt2", oXml.SelectSingleNode("//*[@selected]/..").Attributes("name").Value)

            ' All rows: row 2 is Kantensymbol 3 on Blatt1; the earlier selection goes.
            Rufe(frm.chkDoppel, "OnClick", EventArgs.Empty)
            ' In the full list the third row is Nr 3, the last symbol on Blatt1.
            Rufe(frm, "dgvEdges_CellClick", frm.dgvEdges, New DataGridViewCellEventArgs(1, 2))
            oXml = Zeichnung()
            Assert.Equal("Blatt1", oXml.DocumentElement.GetAttribute("activeSheet"))
            ' Exactly one selected element shows that the earlier selection of Kantensymbol 2 was
            ' removed before the new one was added.
            Assert.Equal(1, oXml.SelectNodes("//*[@selected]").Count)
            Assert.Equal("Kantensymbol 3", oXml.SelectSingleNode("//*[@selected]/@name").Value)
        Finally
            Beende(frm)
        End Try
    End Sub

End Class
