Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' The general fields, the window placement and the settings file.
''' </summary>
Public Class FormTests

    <Fact>
    Sub Textfelder_LeerenAndereGruppenDerEcke()
        Dim frm = StarteForm()
        Try
            ' Click, double-click and enter select the whole text.
            Rufe(frm.txtAussen2, "OnDoubleClick", EventArgs.Empty)
            Assert.Equal(frm.txtAussen2.Text.Length, frm.txtAussen2.SelectionLength)

            ' Field 1 alone, fields 2 and 3 together, field 4 alone.
            frm.txtAussen1.Text = "0,5"
            Rufe(frm.txtAussen1, "OnLeave", EventArgs.Empty)
            ' txtAussen2 held "+0,4" from the loaded block, so leaving field 1 with a value
            ' visibly empties the other groups of the outer side.
            Assert.Equal({"0,5", "", "", ""}, {frm.txtAussen1.Text, frm.txtAussen2.Text, frm.txtAussen3.Text, frm.txtAussen4.Text})
            frm.txtAussen3.Text = "0,1"
            frm.txtAussen4.Text = "0,2"
            Rufe(frm.txtAussen3, "OnLeave", EventArgs.Empty)
            ' Field 4 was just set to 0,2, yet leaving field 3 empties it along with the 0,5 from
            ' the step before, while field 3 keeps its 0,1.
            Assert.Equal({"", "", "0,1", ""}, {frm.txtAussen1.Text, frm.txtAussen2.Text, frm.txtAussen3.Text, frm.txtAussen4.Text})
            frm.txtInnen4.Text = "0,3"
            Rufe(frm.txtInnen4, "OnLeave", EventArgs.Empty)
            ' The inner fields follow the same grouping: leaving field 4 also clears the block's
            ' -0,5 in txtInnen1.
            Assert.Equal({"", "", "", "0,3"}, {frm.txtInnen1.Text, frm.txtInnen2.Text, frm.txtInnen3.Text, frm.txtInnen4.Text})
            ' An empty field clears nothing.
            Rufe(frm.txtInnen1, "OnLeave", EventArgs.Empty)
            Assert.Equal("0,3", frm.txtInnen4.Text)
        Finally
            Beende(frm)
        End Try
    End Sub

    <Fact>
    Sub Fensterlage_WirdBegrenztGeladenUndBeimEndeGespeichert()
        ' The placement is written to the registry key before the form starts, so the form's load
        ' reads it. Xpos and Höhe lie outside the limits.
        Dim regApp = Registry.CurrentUser.CreateSubKey(SEKantenSet.sAppReg)
        regApp.SetValue("Xpos", "-5")
        regApp.SetValue("Ypos", "30")
        regApp.SetValue("Breite", "700")
        regApp.SetValue("Höhe", "900")
        Dim frm = StarteForm()
        Try
            ' Left at least 0, height at most 700.
            frm.WindowState = FormWindowState.Normal
            ' Worked values: Xpos -5 becomes 0 and Höhe 900 becomes 700, while Top 30 and Breite
            ' 700 pass unchanged.
            Assert.Equal({0, 30, 700, 700}, {frm.Left, frm.Top, frm.Width, frm.Height})

            ' These bounds lie within the limits, so clicking End must store the four numbers
            ' unchanged. They are read back as strings.
            frm.SetBounds(40, 50, 650, 680)
            frm.btnEnde.PerformClick()
            Assert.Equal({"40", "50", "650", "680"}, {regApp.GetValue("Xpos"), regApp.GetValue("Ypos"), regApp.GetValue("Breite"), regApp.GetValue("Höhe")})
        Finally
            Beende(frm)
        End Try
    End Sub

    <Fact>
    Sub Einstellungen_SpracheBlockUndLayer()
        ' The settings file is read first so that Finally can write it back unchanged, whatever
        ' this test writes into it.
        Dim sEinstellung As String = IO.File.ReadAllText(Datei("SECornerAnnotationTab.xml"))
        Try
            ' Changing lang from 0 to 1 makes the form start in English. The button and check box
            ' texts, the column headers and the active tool tip all switch.
            IO.File.WriteAllText(Datei("SECornerAnnotationTab.xml"), sEinstellung.Replace("lang=""0""", "lang=""1"""))
            Dim frm = StarteForm()
            Assert.Equal({"Write", "End", "only show once"}, {frm.btnSchreiben.Text, frm.btnEnde.Text, frm.chkDoppel.Text})
            Assert.Equal({"Vertical", "Count"}, {frm.dgvEdges.Columns("Vertikal").HeaderText, frm.dgvEdges.Columns("Anzahl").HeaderText})
            Assert.True(frm.ttEnglisch.Active And Not frm.ttGerman.Active)
            Beende(frm)

            ' Without lang German; block and layer as named.
            IO.File.WriteAllText(Datei("SECornerAnnotationTab.xml"), "<SECornerAnnotationab><Settings name=""Eckblock"" layer=""Ebene2"" /></SECornerAnnotationab>")
            ' The callback adds the block Eckblock to the drawing before the form starts, so the
            ' block named in the settings is found. Its first annotation's 0,9 goes to txtAussen1
            ' and the second's 0,8 to txtInnen1.
            frm = StarteForm(Sub(oXml) oXml.DocumentElement.InnerXml &=
                "<Block name='Eckblock'><CornerAnnotation Direction1Tolerance='0,9' Height='2' /><CornerAnnotation Direction1Tolerance='0,8' /></Block>")
            Assert.Equal({"Schreibe", "0,9", "0,8"}, {frm.btnSchreiben.Text, frm.txtAussen1.Text, frm.txtInnen1.Text})
            Rufe(frm, "SchreibeCorner")
            ' After SchreibeCorner, the drawing must hold layer Ebene2 on Blatt1. Every symbol
            ' inside the block must carry Layer Ebene2, so Distinct leaves exactly one value.
            Dim oXml2 = Zeichnung()
            Assert.NotNull(oXml2.SelectSingleNode("/Document/Sheet[@name='Blatt1']/Layer[@name='Ebene2']"))
            Assert.Equal({"Ebene2"}, oXml2.SelectNodes("/Document/Block[@name='Eckblock']/*/@Layer").Cast(Of XmlNode).Select(Function(a) a.Value).Distinct())
            Beende(frm)
        Finally
            IO.File.WriteAllText(Datei("SECornerAnnotationTab.xml"), sEinstellung)
        End Try
    End Sub

End Class
