' Runs a Solid Edge draft macro that reads every corner annotation symbol in the open drawing into
' a grid and writes the symbols used into a title block. Load reads the settings XML, checks for a
' second running copy, the Solid Edge connection, the document type, the Solid Edge version and
' the license, then prepares the form and the grid and reads the drawing. SEKantenSet holds the
' shared state: the two tables dtEdges (one row per symbol) and dtFiltered (one row per distinct
' ID with a count), the binding source and the registry key. SchreibeCorner then rebuilds the
' block's second view content from the outer and inner text boxes and from dtFiltered.
Imports Microsoft.Win32
Imports System.IO
Imports System.Xml
Imports System.ComponentModel

Public Class SEKanten
    Dim frmLizenz As WH_Lizenz
    ''' <summary>
    ''' The order of steps matters: SetzeGrid must create the columns before LeseZeichnung fills
    ''' them, and SetzeCorner needs the draft document confirmed by SolidEdgeTest. Every failed
    ''' check ends the process with End, so no later step runs.
    ''' </summary>
    Private Sub SEKanten_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        frmLizenz = New WH_Lizenz()

        ' Einstellung xml Datei laden
        SEKantenSet.objXML = New XmlDocument
        ' The settings file is expected next to the executable.
        SEKantenSet.sXML = Application.StartupPath & "\" & "SECornerAnnotationTab.xml"
        Try
            ' A failed load is only reported; Load continues with an empty XmlDocument.
            SEKantenSet.objXML.Load(SEKantenSet.sXML)
        Catch ex As Exception
            MessageBox.Show("Fehler beim Laden der Einstellungsdatei!" & vbCrLf & vbCrLf & SEKantenSet.sXML, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Try
            SEKantenSet.sNodes = "/SECornerAnnotationab/Settings"
            SEKantenSet.oNode = SEKantenSet.objXML.SelectSingleNode(SEKantenSet.sNodes)
            ' Any nonzero "lang" value selects English; zero selects German.
            SEKantenSet.bEnglish = SolidEdge.LeseAttributeInt(SEKantenSet.oNode, "lang") <> 0
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        ' Both tooltip sets are filled in SetzeForm, and only the one for the chosen language is
        ' active.
        ttEnglisch.Active = SEKantenSet.bEnglish
        ttGerman.Active = (Not SEKantenSet.bEnglish)


        Dim dtMyDate As Date = "30.11.2023"

        'Instanz Prüfung
        If Process.GetProcessesByName(Application.ProductName).Count > 1 Then
            ' A second process with the same product name means another copy is running, and this
            ' copy ends.
            If SEKantenSet.bEnglish Then
                MessageBox.Show("ATTENTION: macro " & vbCrLf & vbTab &
                                Application.ProductName & vbCrLf &
                                "already is running!" & vbCrLf &
                                "This instance will be closed!", "ERROR",
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show("ACHTUNG: das Makro " & vbCrLf & vbTab &
                                Application.ProductName & vbCrLf &
                                "läuft bereits!" & vbCrLf &
                                "Diese Instanz wird daher geschlossen!", "FEHLER",
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            End
        End If

        ' The macro only works on a draft document, which strSEType reports as "detail".
        If SolidEdge.SolidEdgeTest() Then
            If Not SolidEdge.strSEType = "detail" Then
                If SEKantenSet.bEnglish Then
                    MessageBox.Show("ATTENTION: current document " & vbCrLf & vbTab &
                                    Application.ProductName & vbCrLf &
                                    "is no draft document!", "ERROR",
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End
                Else
                    MessageBox.Show("ACHTUNG: aktuelles Dokument" & vbCrLf &
                                    SolidEdge.objSEdoc.Name & vbCrLf &
                                    "ist KEIN Draft Dokument!", "FEHLER",
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End
                End If
            End If
        Else
            MessageBox.Show("Fehler bei Verbindung zu Solid Edge", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End
        End If

        Dim iSEVers As Integer = SolidEdge.iGetSolidEdgeVersion

        ' Versions above 224 stop the program after the message.
        If iSEVers > 224 Then 'Passend zur aktuellen Version von Solid Edge 2023 ...
            If SEKantenSet.bEnglish Then
                MessageBox.Show("Current Solid Edge Version " & iSEVers &
                                " is newer than this macro is made for." & vbCrLf &
                                "Contact us to recieve a newer version!", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Die verwendete Solid Edge Version " & iSEVers &
                                " ist höher als für diese Anwendung bestimmt." & vbCrLf &
                                "Wenden sie sich an den Softwarehersteller um eine neuere Version!", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            End
        End If


        SetzeForm()

        If SolidEdge.SolidEdgeTest() Then
            If Not SolidEdge.strSEType = "detail" Then
                MessageBox.Show("ACHTUNG: aktuelles Dokument" & vbCrLf &
                            SolidEdge.objSEdoc.Name & vbCrLf &
                            "ist KEIN Draft Dokument!", "FEHLER",
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End
            End If
        Else
            MessageBox.Show("Fehler bei Verbindung zu Solid Edge", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End
        End If

        ' Writing into the block is only possible with a valid license; reading and browsing still
        ' work without one.
        btnSchreiben.Enabled = SolidEdge.bLizenz
        SEKantenSet.Setting()
        SetzeCorner()
        SetzeGrid()
        LeseZeichnung()

    End Sub


    ''' <summary>
    ''' Restores window position and size from the registry, checks the license, hooks up the edge
    ''' text boxes and sets tooltips and captions.
    ''' </summary>
    Private Sub SetzeForm()

        Dim iXpos As Integer = 0
        Dim iYpos As Integer = 0
        Dim iWidth As Integer = 750
        Dim iHeight As Integer = 750

        Me.Text = SEKantenSet.sFormTitel

        ' The key is opened writable because the Closing handler writes into it; it is created on
        ' first use.
        SEKantenSet.regApp = Registry.CurrentUser.OpenSubKey("SOFTWARE\CadCam\SEKantensymbole", True)
        If SEKantenSet.regApp Is Nothing Then
            SEKantenSet.regApp = Registry.CurrentUser.CreateSubKey("SOFTWARE\CadCam\SEKantensymbole")
        End If
        If Not SEKantenSet.regApp Is Nothing Then
            ' Stored values come back as strings written by the Closing handler and are converted
            ' implicitly. They are then clamped, for example a stored width of "1200" becomes 1000
            ' and a height of "200" becomes 300.
            iXpos = SEKantenSet.regApp.GetValue("Xpos", 50)
            If iXpos < 0 Then iXpos = 0
            iYpos = SEKantenSet.regApp.GetValue("Ypos", 50)
            If iYpos < 0 Then iYpos = 0
            iWidth = SEKantenSet.regApp.GetValue("Breite", 500)
            If iWidth < 300 Then iWidth = 300
            If iWidth > 1000 Then iWidth = 1000
            iHeight = SEKantenSet.regApp.GetValue("Höhe", 300)
            If iHeight < 300 Then iHeight = 300
            If iHeight > 700 Then iHeight = 700
            Me.Left = iXpos
            Me.Top = iYpos
            Me.Height = iHeight
            Me.Width = iWidth
            WH_System.iAppNum = 22110
            WH_System.iAppNum = 23110
            SEKantenSet.sLicensecode = SEKantenSet.regApp.GetValue("LizenzID", "")
            ' The domain check comes first, and the license code from the registry is only checked
            ' if it fails.
            SolidEdge.bLizenz = WH_System.PrüfeDomain()
            If Not SolidEdge.bLizenz Then
                SolidEdge.bLizenz = WH_System.PrüfeLizenz(SEKantenSet.sLicensecode)
            End If
            If Not SolidEdge.bLizenz Then
                ' Without a license the main form is minimized and the license form is shown on
                ' top.
                Me.WindowState = FormWindowState.Minimized
                WH_Lizenz.Show()
                WH_Lizenz.Focus()
            Else
                Me.Enabled = True
            End If
        End If
        ' Every text box in pnlEdges selects its whole text on click, double click or focus, and
        ' on leaving applies the exclusivity rules of Textfeld_Leave.
        For Each oStep In Me.pnlEdges.Controls
            If TypeOf oStep Is TextBox Then
                AddHandler CType(oStep, TextBox).Click, AddressOf Textfeld_Click
                AddHandler CType(oStep, TextBox).DoubleClick, AddressOf Textfeld_Click
                AddHandler CType(oStep, TextBox).Enter, AddressOf Textfeld_Click
                AddHandler CType(oStep, TextBox).Leave, AddressOf Textfeld_Leave
            End If
        Next
        ttGerman.SetToolTip(btnSchreiben, "Es werden alle aufgelisteten Kantensymbole in den Block für Kanten eingetragen!")
        ttGerman.SetToolTip(btnEnde, "Das Makro SEKantenSymbole wird beendet, aktuelle Position  und Größe in die Registry geschrieben!")
        ttGerman.SetToolTip(picEdges, "Geben Sie hier Ihre gewünschten Kantenwerte" & vbCrLf &
                                            "- jeweils für Aussen- und Innenkanten - ein!")
        ttGerman.SetToolTip(chkDoppel, "Kantensymbole nur einmalig anzeigen," & vbCrLf &
                                            "oder alle Symbole in der Zeichnung auflisten")

        ttEnglisch.SetToolTip(btnSchreiben, "All corner annotation symbols will be written" & vbCrLf &
                                            "into the general corner annotation block!")
        ttEnglisch.SetToolTip(btnEnde, "End macro and save position and size for next usage!")
        ttEnglisch.SetToolTip(picEdges, "Enter Your general corner values" & vbCrLf &
                                            "for outer and inner corners!")
        ttEnglisch.SetToolTip(chkDoppel, "Show every symbol only once" & vbCrLf &
                                            "or list every occurance of each symbol")

        'Language
        If SEKantenSet.bEnglish Then
            ' Captions are only replaced for English; otherwise the captions set on the form
            ' remain.
            btnSchreiben.Text = "Write"             '"Schreibe"
            btnEnde.Text = "End"                    '"Ende"
            chkDoppel.Text = "only show once"       '"nur einmalig anzeigen"
            txtDoppel.Text = "multiple"             '"Mehrfach"
            txtGenerell.Text = "General Corner Values" 'Generelle Kanten
            lblAussen.Text = "outer"                '"Aussenkanten"
            lblInnen.Text = "inner"                 '"Innenkanten"
        End If
    End Sub

    ''' <summary>
    ''' Builds the columns of both tables and binds dgvEdges to dtEdges through bsEdges.
    ''' </summary>
    Private Sub SetzeGrid()
        Dim dtc As DataColumnCollection
        Dim dtcF As DataColumnCollection

        ' NeuesKS reads columns by index (2 to 5), so this column order must not change.
        dtc = SEKantenSet.dtEdges.Columns
        dtc.Add("ID")
        dtc.Add("Nr", GetType(Integer))
        dtc.Add("Vertikal")
        dtc.Add("Ober")
        dtc.Add("Unter")
        dtc.Add("Horizontal")
        dtc.Add("Blatt")
        dtc.Add("Anzahl", GetType(Integer))
        dtc.Add("SysName")

        ' FiltereZeichen later replaces dtFiltered with a clone of dtEdges, which has the same
        ' columns.
        dtcF = SEKantenSet.dtFiltered.Columns
        dtcF.Add("ID")
        dtcF.Add("Nr", GetType(Integer))
        dtcF.Add("Vertikal")
        dtcF.Add("Ober")
        dtcF.Add("Unter")
        dtcF.Add("Horizontal")
        dtcF.Add("Blatt")
        dtcF.Add("Anzahl", GetType(Integer))
        dtcF.Add("SysName")

        ' The grid is always bound through bsEdges, so switching views only changes
        ' bsEdges.DataSource.
        SEKantenSet.bsEdges.DataSource = SEKantenSet.dtEdges
        dgvEdges.DataSource = SEKantenSet.bsEdges
        With Me.dgvEdges
            'vordefinierte Spaltenbreite
            Dim dgvColID As DataGridViewColumn = .Columns("ID")
            ' ID is only the grouping key, so it stays hidden.
            dgvColID.Width = 60
            dgvColID.MinimumWidth = 60
            dgvColID.Frozen = True
            dgvColID.Visible = False

            Dim dgvColNr As DataGridViewColumn = .Columns("Nr")
            dgvColNr.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            dgvColNr.Width = 60
            dgvColNr.MinimumWidth = 60
            dgvColNr.Frozen = True
            dgvColNr.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            Dim dgvColVertikal As DataGridViewColumn = .Columns("Vertikal")
            dgvColVertikal.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            dgvColVertikal.Width = 60
            dgvColVertikal.MinimumWidth = 60
            dgvColVertikal.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            If SEKantenSet.bEnglish Then
                dgvColVertikal.HeaderText = "Vertical"
            End If

            Dim dgvColOben As DataGridViewColumn = .Columns("Ober")
            dgvColOben.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            dgvColOben.Width = 60
            dgvColOben.MinimumWidth = 60
            dgvColOben.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            If SEKantenSet.bEnglish Then
                dgvColOben.HeaderText = "Upper"
            End If

            Dim dgvColUnter As DataGridViewColumn = .Columns("Unter")
            dgvColUnter.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            dgvColUnter.Width = 60
            dgvColUnter.MinimumWidth = 60
            dgvColUnter.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            If SEKantenSet.bEnglish Then
                dgvColUnter.HeaderText = "Lower"
            End If

            Dim dgvColHorizontal As DataGridViewColumn = .Columns("Horizontal")
            dgvColHorizontal.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            dgvColHorizontal.Width = 60
            dgvColHorizontal.MinimumWidth = 60
            dgvColHorizontal.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            Dim dgvColBlatt As DataGridViewColumn = .Columns("Blatt")
            dgvColBlatt.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvColBlatt.Width = 60
            dgvColBlatt.MinimumWidth = 60
            dgvColBlatt.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ' Blatt and Anzahl start hidden; chkDoppel shows one or the other depending on the
            ' view.
            dgvColBlatt.Visible = False
            If SEKantenSet.bEnglish Then
                dgvColBlatt.HeaderText = "Sheet"
            End If

            Dim dgvColCount As DataGridViewColumn = .Columns("Anzahl")
            dgvColCount.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvColCount.Width = 60
            dgvColCount.MinimumWidth = 60
            dgvColCount.HeaderText = "#"
            dgvColCount.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvColCount.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgvColCount.Visible = False
            If SEKantenSet.bEnglish Then
                dgvColCount.HeaderText = "Count"
            End If

            Dim dgvColSysName As DataGridViewColumn = .Columns("SysName")
            dgvColSysName.Visible = False

        End With

    End Sub

    ''' <summary>
    ''' Gets the title block named strCorner from the drawing, or loads it from a .dft file next to
    ''' the executable, and copies its first two corner annotations into the outer and inner text
    ''' boxes.
    ''' </summary>
    Private Sub SetzeCorner()
        Dim strBNA As String = Application.StartupPath & "\" & SEKantenSet.strCorner & ".dft"

        Try
            ' Item throws if the drawing has no block with this name, and that exception leads to
            ' loading the file.
            SolidEdge.objBlock = SolidEdge.objDftDoc.Blocks.Item(SEKantenSet.strCorner)
        Catch ex As Exception
            If File.Exists(strBNA) Then
                SolidEdge.objBlock = SolidEdge.objDftDoc.Blocks.AddBlockByFile(strBNA)
            Else
                MessageBox.Show("Blockdatei:" & vbCrLf & vbCrLf &
                                strBNA & vbCrLf & vbCrLf &
                                "NICHT vorhanden!", "Fehler in SECornerTab!",
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                End
            End If
        End Try

        Try
            With SolidEdge.objBlock.DefaultView.CornerAnnotations
                ' Item 1 feeds the outer boxes and item 2 the inner ones: box 1 is Direction1, 2
                ' is Upper, 3 is Lower and 4 is Direction2. SchreibeCorner uses the same mapping.
                txtAussen1.Text = .Item(1).Direction1Tolerance
                txtAussen2.Text = .Item(1).UpperToleranceForEnhancedSymbol
                txtAussen3.Text = .Item(1).LowerToleranceForEnhancedSymbol
                txtAussen4.Text = .Item(1).Direction2Tolerance

                txtInnen1.Text = .Item(2).Direction1Tolerance
                txtInnen2.Text = .Item(2).UpperToleranceForEnhancedSymbol
                txtInnen3.Text = .Item(2).LowerToleranceForEnhancedSymbol
                txtInnen4.Text = .Item(2).Direction2Tolerance

            End With
        Catch ex As Exception
            MessageBox.Show("Verwendeter Block:" & vbCrLf & vbCrLf &
                                            SEKantenSet.strCorner & vbCrLf & vbCrLf &
                                            "enthält kein gültiges Kantensymbol!", "Fehler in SECornerTab!",
                                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End Try
    End Sub

    ''' <summary>
    ''' Groups dtEdges by ID into dtFiltered and counts each ID. For example, rows with IDs A, B, A
    ''' give two rows: A with Anzahl 2 and B with Anzahl 1. Each kept row keeps the Nr, Blatt and
    ''' SysName of the first occurrence. The search is linear for each row.
    ''' </summary>
    Private Sub FiltereZeichen()

        SEKantenSet.dtFiltered = SEKantenSet.dtEdges.Clone()
        Dim bGefunden As Boolean
        Dim iRow As Integer

        For i As Integer = 0 To SEKantenSet.dtEdges.Rows.Count - 1
            bGefunden = False
            For j As Integer = 0 To SEKantenSet.dtFiltered.Rows.Count - 1
                If SEKantenSet.dtFiltered.Rows(j)("ID").ToString() = (SEKantenSet.dtEdges.Rows(i)("ID").ToString()) Then
                    bGefunden = True
                    iRow = j
                    Exit For
                End If
            Next
            If bGefunden Then
                ' A repeated ID only raises the count of the row already kept.
                SEKantenSet.dtFiltered.Rows(iRow)("Anzahl") = CInt(SEKantenSet.dtFiltered.Rows(iRow)("Anzahl")) + 1
            Else
                SEKantenSet.dtFiltered.Rows.Add(SEKantenSet.dtEdges.Rows(i).ItemArray)
                ' LeseCorners never sets Anzahl, so the copied value is DBNull and must be set to
                ' 1 before the next increment can use CInt.
                SEKantenSet.dtFiltered.Rows(SEKantenSet.dtFiltered.Rows.Count - 1)("Anzahl") = 1
            End If
        Next

        dgvEdges.Columns("Anzahl").Visible = True
        ' After each read the grid shows the grouped view, whatever state chkDoppel is in.
        SEKantenSet.bsEdges.DataSource = SEKantenSet.dtFiltered.DefaultView
        dgvEdges.DataSource = SEKantenSet.bsEdges

    End Sub

    Private Sub LeseZeichnung()

        ' Clearing dtEdges makes Nr start again at 1. The shared field oSheet serves as the loop
        ' variable, so it holds the last sheet afterwards.
        SEKantenSet.dtEdges.Clear()
        For Each SEKantenSet.oSheet In SolidEdge.objDftDoc.Sheets
            Cursor.Current = Cursors.WaitCursor
            ' Only working sheets are read; all other section types are skipped.
            Select Case SEKantenSet.oSheet.SectionType
                Case SolidEdgeDraft.SheetSectionTypeConstants.igWorkingSection
                    SolidEdge.objCASs = SEKantenSet.oSheet.CornerAnnotations
                    LeseCorners()
            End Select
        Next

        FiltereZeichen()
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Adds one dtEdges row for each corner annotation in objCASs, which LeseZeichnung sets to the
    ''' current sheet's collection.
    ''' </summary>
    Private Sub LeseCorners()


        For Each SolidEdge.objCAS In SolidEdge.objCASs
            Dim drNew As DataRow = SEKantenSet.dtEdges.NewRow()

            With SolidEdge.objCAS
                ' Nr is taken before the row is added, so numbering runs 1, 2, 3 across all sheets
                ' of one read.
                drNew("Nr") = SEKantenSet.dtEdges.Rows.Count + 1
                drNew("Ober") = .UpperToleranceForEnhancedSymbol
                drNew("Unter") = .LowerToleranceForEnhancedSymbol
                drNew("Vertikal") = .Direction1Tolerance
                drNew("Horizontal") = .Direction2Tolerance
                ' SysName and Blatt are what dgvEdges_CellClick later uses to find and select this
                ' symbol again.
                drNew("SysName") = .Item
                drNew("Blatt") = .Parent.Name
                ' The ID joins the four tolerance texts in a fixed order, for example "0.2", "",
                ' "", "" gives "0.2---". Symbols on different sheets with equal values therefore
                ' share one ID.
                drNew("ID") = drNew("Ober") & "-" & drNew("Unter") & "-" & drNew("Vertikal") & "-" & drNew("Horizontal")

                SEKantenSet.dtEdges.Rows.Add(drNew)
            End With
        Next


    End Sub

    Private Sub btnSchreiben_Click(sender As Object, e As EventArgs) Handles btnSchreiben.Click
        SchreibeCorner()
    End Sub

    ''' <summary>
    ''' Compares the name of each layer on the active sheet with strLayer and stops at the first
    ''' match.
    ''' </summary>
    Private Function LayerExists(strLayer As String) As Boolean
        LayerExists = False
        SolidEdge.objLayers = SolidEdge.objDftDoc.ActiveSheet.Layers
        For Each SolidEdge.objLayer In SolidEdge.objLayers
            If SolidEdge.objLayer.Name = strLayer Then
                LayerExists = True
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Checked shows the grouped rows with their count; unchecked shows every occurrence with its
    ''' sheet.
    ''' </summary>
    Private Sub chkDoppel_CheckStateChanged(sender As Object, e As EventArgs) Handles chkDoppel.CheckStateChanged
        ' The event can fire before SetzeGrid has bound the grid, and then there are no columns to
        ' change yet.
        If dgvEdges.DataSource Is Nothing Then Exit Sub
        If chkDoppel.Checked Then
            dgvEdges.Columns("Anzahl").Visible = True
            dgvEdges.Columns("Blatt").Visible = False
            SEKantenSet.bsEdges.DataSource = SEKantenSet.dtFiltered.DefaultView
        Else
            dgvEdges.Columns("Anzahl").Visible = False
            dgvEdges.Columns("Blatt").Visible = True
            SEKantenSet.bsEdges.DataSource = SEKantenSet.dtEdges.DefaultView
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the title block's view: it keeps the two template symbols, writes the text box
    ''' values into them, then adds after them a bracketed, comma separated list of one new symbol
    ''' per dtFiltered row.
    ''' </summary>
    Private Sub SchreibeCorner()

        ' The layer is checked and added on the active sheet only.
        If Not LayerExists(SEKantenSet.strLayer) Then
            SolidEdge.objDftDoc.ActiveSheet.Layers.Add(SEKantenSet.strLayer)
        End If
        SolidEdge.objApp.StatusBar = "Aktualisiere alle Kantensymbole!"
        ' Screen updates stay off until all symbols and balloons have been placed.
        SolidEdge.objApp.ScreenUpdating = False
        Cursor.Current = Cursors.WaitCursor

        With SolidEdge.objBlock.DefaultView
            Dim iCornerAnnots As Integer = .CornerAnnotations.Count
            ' Deletes from the end down to index 3 so the remaining indices stay valid and items 1
            ' and 2, the outer and inner templates, survive.
            Do Until iCornerAnnots < 3
                .CornerAnnotations.Item(iCornerAnnots).Delete()
                iCornerAnnots -= 1
            Loop
            Dim iBalloons As Integer = .Balloons.Count
            ' All balloons are removed, since each run draws new brackets and commas.
            Do Until iBalloons < 1
                .Balloons.Item(iBalloons).Delete()
                iBalloons -= 1
            Loop
            SEKantenSet.objCA1 = .CornerAnnotations.Item(1)
            SEKantenSet.objCA2 = .CornerAnnotations.Item(2)

            With SEKantenSet.objCA1
                ' All four values are cleared first, so an empty text box leaves that value empty
                ' rather than keeping an old value.
                .UpperToleranceForEnhancedSymbol = ""
                .LowerToleranceForEnhancedSymbol = ""
                .Direction1Tolerance = ""
                .Direction2Tolerance = ""
                If txtAussen1.Text <> "" Then
                    .Direction1Tolerance = txtAussen1.Text
                End If
                If txtAussen2.Text <> "" Then
                    .UpperToleranceForEnhancedSymbol = txtAussen2.Text
                End If
                If txtAussen3.Text <> "" Then
                    .LowerToleranceForEnhancedSymbol = txtAussen3.Text
                End If
                If txtAussen4.Text <> "" Then
                    .Direction2Tolerance = txtAussen4.Text
                End If
                ' The Range call on each template comes before the positions below are derived
                ' from x and y.
                .Range(SEKantenSet.x(1), SEKantenSet.y(1), SEKantenSet.x(2), SEKantenSet.y(2))
                .Layer = SEKantenSet.strLayer
            End With

            With SEKantenSet.objCA2
                .UpperToleranceForEnhancedSymbol = ""
                .LowerToleranceForEnhancedSymbol = ""
                .Direction1Tolerance = ""
                .Direction2Tolerance = ""
                If txtInnen1.Text <> "" Then
                    .Direction1Tolerance = txtInnen1.Text
                End If
                If txtInnen2.Text <> "" Then
                    .UpperToleranceForEnhancedSymbol = txtInnen2.Text
                End If
                If txtInnen3.Text <> "" Then
                    .LowerToleranceForEnhancedSymbol = txtInnen3.Text
                End If
                If txtInnen4.Text <> "" Then
                    .Direction2Tolerance = txtInnen4.Text
                End If
                .Range(SEKantenSet.x(3), SEKantenSet.y(3), SEKantenSet.x(4), SEKantenSet.y(4))
                .Layer = SEKantenSet.strLayer
            End With

            ' For example, a style height of 3.5 gives dx = 7 and dy = 5.25. xP then starts at the
            ' larger of x(2) and x(4) plus 10.5, and yP is the mean of y(1) and y(3).
            SEKantenSet.dx = SEKantenSet.objCA1.Style.Height * 2
            SEKantenSet.dy = SEKantenSet.objCA1.Style.Height * 1.5
            SEKantenSet.xP = SEKantenSet.x(2)
            If SEKantenSet.x(4) > SEKantenSet.x(2) Then SEKantenSet.xP = SEKantenSet.x(4)
            SEKantenSet.xP += SEKantenSet.dy * 2
            SEKantenSet.yP = (SEKantenSet.y(1) + SEKantenSet.y(3)) / 2

            If SEKantenSet.dtFiltered.Rows.Count > 0 Then
                ' The opening bracket is drawn with height dx (twice the symbol height) and only
                ' if there is at least one row.
                NeuerText("(", SEKantenSet.yP + SEKantenSet.dy)
            End If
            ' Halving dx gives the commas the symbol height (3.5 in the example) and sets the gap
            ' that NeuerText and NeuesKS add after each item.
            SEKantenSet.dx /= 2
            SEKantenSet.xP -= SEKantenSet.dx
            ' Row i - 1 of the grouped rows becomes one symbol followed by a comma. The number of
            ' rows written is always the row count of dtFiltered.
            For i = 1 To SEKantenSet.dtFiltered.Rows.Count
                NeuesKS(i - 1)
                NeuerText(",", SEKantenSet.yP + SEKantenSet.dy * 0.5)
            Next
            'letzten Text ..., löschen
            If SEKantenSet.dtFiltered.Rows.Count > 0 Then
                ' The last comma is the last balloon added, so deleting the last item removes it.
                .Balloons.Item(.Balloons.Count).Delete()
            End If
            ' dx is doubled back before the closing bracket so it has the same height as the
            ' opening one.
            SEKantenSet.xP -= SEKantenSet.dx
            SEKantenSet.dx = 2 * SEKantenSet.dx
            If SEKantenSet.dtFiltered.Rows.Count > 0 Then
                NeuerText(")", SEKantenSet.yP + SEKantenSet.dy)
            End If
        End With

        ' Screen updating is turned back on and the view is refreshed so the changed block is
        ' drawn.
        SolidEdge.objApp.ScreenUpdating = True
        SolidEdge.objApp.StartCommand(SolidEdgeFramework.SolidEdgeCommandConstants.seRefreshViewCommand)
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Places one text balloon at xP and yPos in the block view, with height dx, the template's
    ''' color and strLayer. It then moves xP to x(2) plus dx for the next item.
    ''' </summary>
    Private Sub NeuerText(sText As String, yPos As Double)

        SolidEdge.objPoint = SolidEdge.objBlock.DefaultView.Points2d.Add(SEKantenSet.xP, yPos)
        ' The balloon is attached to a temporary point, which is removed again after the balloon
        ' has been created.
        SolidEdge.objBalloon = SolidEdge.objBlock.DefaultView.Balloons.AddByTerminator(SolidEdge.objPoint, 0, 0, 0, True)
        With SolidEdge.objBalloon
            .Style.Height = SEKantenSet.dx
            .Style.DrivenColor = SEKantenSet.objCA1.Style.DrivenColor
            .BalloonText = sText
            .Layer = SEKantenSet.strLayer
        End With
        ' Deletes the last entry in Points2d, which is taken to be the point added above.
        SolidEdge.objBlock.DefaultView.Points2d.Item(SolidEdge.objBlock.DefaultView.Points2d.Count).Delete()
        SolidEdge.objBalloon.Range(SEKantenSet.x(1), SEKantenSet.y(1), SEKantenSet.x(2), SEKantenSet.y(2))
        ' The next item's position comes from x(2) after the Range call, not from the previous xP.
        SEKantenSet.xP = SEKantenSet.x(2) + SEKantenSet.dx
    End Sub

    ''' <summary>
    ''' iZ is a row index of the grouped rows (dtFiltered.DefaultView, as the grid shows them with
    ''' chkDoppel checked). Columns 2 to 5 are Vertikal, Ober, Unter and Horizontal. Values follow
    ''' the grouped view's sort order, also while the grid lists every occurrence.
    ''' </summary>
    Private Sub NeuesKS(iZ As Integer)

        ' Adds one corner annotation for row iZ at xP and yP, styled like the outer template. It
        ' then moves xP on in the same way as NeuerText, so brackets, symbols and commas form one
        ' row.
        SolidEdge.objPoint = SolidEdge.objBlock.DefaultView.Points2d.Add(SEKantenSet.xP, SEKantenSet.yP)
        SEKantenSet.objCA0 = SolidEdge.objBlock.DefaultView.CornerAnnotations.AddByTerminator(SolidEdge.objPoint, 0, 0, 0, True)

        With SEKantenSet.objCA0
            ' The ISO/DIN 2000 form is switched on before the values are set.
            .UseISODIN2000CornerAnnot = True
            ' Height and color are copied from objCA1, so changing the outer template also changes
            ' every listed symbol.
            .Style.Height = SEKantenSet.objCA1.Style.Height
            .Style.DrivenColor = SEKantenSet.objCA1.Style.DrivenColor
            ' The second vertex lies dy to the right of and dy above the start point.
            .AddVertex(SEKantenSet.xP + SEKantenSet.dy, SEKantenSet.yP + SEKantenSet.dy, 0)
            ' Empty values are skipped, so those values stay at the new symbol's defaults.
            Dim drvKS As DataRowView = SEKantenSet.dtFiltered.DefaultView(iZ)
            If drvKS(2) <> "" Then .Direction1Tolerance = drvKS(2)
            If drvKS(3) <> "" Then .UpperToleranceForEnhancedSymbol = drvKS(3)
            If drvKS(4) <> "" Then .LowerToleranceForEnhancedSymbol = drvKS(4)
            If drvKS(5) <> "" Then .Direction2Tolerance = drvKS(5)
            ' As in NeuerText, the temporary point is removed once the annotation exists.
            SolidEdge.objBlock.DefaultView.Points2d.Item(SolidEdge.objBlock.DefaultView.Points2d.Count).Delete()
            .Range(SEKantenSet.x(1), SEKantenSet.y(1), SEKantenSet.x(2), SEKantenSet.y(2))
            ' The gap is the dx that SchreibeCorner set before the loop.
            SEKantenSet.xP = SEKantenSet.x(2) + SEKantenSet.dx
            .Layer = SEKantenSet.strLayer
        End With
    End Sub

    ''' <summary>
    ''' Closing the form goes through SEKanten_Closing, which saves the window geometry.
    ''' </summary>
    Private Sub btnEnde_Click(sender As Object, e As EventArgs) Handles btnEnde.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears the Solid Edge selection left by grid clicks and saves position and size, which
    ''' SetzeForm reads and clamps on the next start.
    ''' </summary>
    Private Sub SEKanten_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.Closing
        SolidEdge.objDftDoc.SelectSet.RemoveAll()

        'speichere Fensterposition und Größe
        SEKantenSet.regApp.SetValue("Xpos", Me.Left.ToString)
        ' Values are stored as strings, which SetzeForm converts back to integers.
        SEKantenSet.regApp.SetValue("Ypos", Me.Top.ToString)
        SEKantenSet.regApp.SetValue("Breite", Me.Width.ToString)
        SEKantenSet.regApp.SetValue("Höhe", Me.Height.ToString)

    End Sub

    ''' <summary>
    ''' Selects in Solid Edge the symbol of the clicked row, switching to its sheet first if needed.
    ''' </summary>
    Private Sub dgvEdges_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvEdges.CellClick
        If e.RowIndex >= 0 Then
            ' In the grouped view the row holds the SysName and Blatt of the first occurrence, so
            ' that symbol is the one selected.
            Dim sSysName As String = dgvEdges.Item("SysName", e.RowIndex).Value
            Dim sBlatt As String = dgvEdges.Item("Blatt", e.RowIndex).Value

            SolidEdge.objApp.ScreenUpdating = False
            SolidEdge.objDftDoc.SelectSet.RemoveAll
            ' The sheet is switched first because the lookup below searches only the active sheet.
            If SolidEdge.objDftDoc.ActiveSheet.Name <> sBlatt Then SolidEdge.objDftDoc.Sheets.Item(sBlatt).Activate
            ' The symbol is found again by the name that LeseCorners stored in SysName.
            SEKantenSet.objCA0 = SolidEdge.objDftDoc.ActiveSheet.CornerAnnotations.item(sSysName)
            SolidEdge.objDftDoc.SelectSet.Add(SEKantenSet.objCA0)
            SolidEdge.objApp.ScreenUpdating = True
        End If
    End Sub

    ''' <summary>
    ''' The tooltip is shown for data rows only and is German in both languages.
    ''' </summary>
    Private Sub dgvEdges_CellToolTipTextNeeded(sender As Object, e As DataGridViewCellToolTipTextNeededEventArgs) Handles dgvEdges.CellToolTipTextNeeded
        If e.RowIndex >= 0 Then
            e.ToolTipText = "Klicken Sie eine Zeile an und das entsprechende Symbol" & vbCrLf &
                            "wird in der Solid Edge Zeichnung ausgewählt und angezeigt!"
        End If
    End Sub

    ''' <summary>
    ''' Handles Click, DoubleClick and Enter, so typing into a box replaces its whole content.
    ''' </summary>
    Private Sub Textfeld_Click(sender As Object, e As EventArgs)
        CType(sender, TextBox).SelectAll()
    End Sub

    ''' <summary>
    ''' Keeps the value forms of each box group exclusive: box 1 alone, boxes 2 and 3 together, or
    ''' box 4 alone. For example, leaving txtAussen2 with "0.1" clears txtAussen1 and txtAussen4 but
    ''' keeps txtAussen3. The inner boxes follow the same rules.
    ''' </summary>
    Private Sub Textfeld_Leave(sender As Object, e As EventArgs)
        Dim sName As String = CType(sender, TextBox).Name
        If sName = txtAussen1.Name Then
            If txtAussen1.Text <> "" Then
                txtAussen2.Text = ""
                txtAussen3.Text = ""
                txtAussen4.Text = ""
            End If
        ElseIf sName = txtAussen2.Name OrElse sName = txtAussen3.Name Then
            ' Either of the paired boxes being filled is enough to clear boxes 1 and 4.
            If txtAussen2.Text <> "" Or txtAussen3.Text <> "" Then
                txtAussen1.Text = ""
                txtAussen4.Text = ""
            End If
        ElseIf sName = txtAussen4.Name Then
            If txtAussen4.Text <> "" Then
                txtAussen1.Text = ""
                txtAussen2.Text = ""
                txtAussen3.Text = ""
            End If
        ElseIf sName = txtInnen1.Name Then
            If txtInnen1.Text <> "" Then
                txtInnen2.Text = ""
                txtInnen3.Text = ""
                txtInnen4.Text = ""
            End If
        ElseIf sName = txtInnen2.Name OrElse sName = txtInnen3.Name Then
            If txtInnen2.Text <> "" Or txtInnen3.Text <> "" Then
                txtInnen1.Text = ""
                txtInnen4.Text = ""
            End If
        ElseIf sName = txtInnen4.Name Then
            If txtInnen4.Text <> "" Then
                txtInnen1.Text = ""
                txtInnen2.Text = ""
                txtInnen3.Text = ""
            End If
        End If

    End Sub

End Class
