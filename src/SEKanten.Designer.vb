<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SEKanten
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SEKanten))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tlp1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblWH = New System.Windows.Forms.Label()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.dgvEdges = New System.Windows.Forms.DataGridView()
        Me.tlpEdges = New System.Windows.Forms.TableLayoutPanel()
        Me.txtGenerell = New System.Windows.Forms.TextBox()
        Me.pnlEdges = New System.Windows.Forms.Panel()
        Me.lblInnen = New System.Windows.Forms.Label()
        Me.lblAussen = New System.Windows.Forms.Label()
        Me.txtAussen4 = New System.Windows.Forms.TextBox()
        Me.txtInnen4 = New System.Windows.Forms.TextBox()
        Me.txtInnen1 = New System.Windows.Forms.TextBox()
        Me.txtInnen2 = New System.Windows.Forms.TextBox()
        Me.txtAussen1 = New System.Windows.Forms.TextBox()
        Me.txtAussen2 = New System.Windows.Forms.TextBox()
        Me.txtInnen3 = New System.Windows.Forms.TextBox()
        Me.txtAussen3 = New System.Windows.Forms.TextBox()
        Me.picEdges = New System.Windows.Forms.PictureBox()
        Me.btnEnde = New System.Windows.Forms.Button()
        Me.imlButton = New System.Windows.Forms.ImageList(Me.components)
        Me.btnSchreiben = New System.Windows.Forms.Button()
        Me.tlpDoppel = New System.Windows.Forms.TableLayoutPanel()
        Me.txtDoppel = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkDoppel = New System.Windows.Forms.CheckBox()
        Me.ttGerman = New System.Windows.Forms.ToolTip(Me.components)
        Me.ttEnglisch = New System.Windows.Forms.ToolTip(Me.components)
        Me.tlp1.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvEdges, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpEdges.SuspendLayout()
        Me.pnlEdges.SuspendLayout()
        CType(Me.picEdges, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpDoppel.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlp1
        '
        Me.tlp1.BackColor = System.Drawing.Color.Transparent
        Me.tlp1.ColumnCount = 3
        Me.tlp1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 419.0!))
        Me.tlp1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.tlp1.Controls.Add(Me.lblWH, 0, 0)
        Me.tlp1.Controls.Add(Me.picLogo, 2, 0)
        Me.tlp1.Controls.Add(Me.dgvEdges, 0, 1)
        Me.tlp1.Controls.Add(Me.tlpEdges, 0, 2)
        Me.tlp1.Controls.Add(Me.btnEnde, 2, 4)
        Me.tlp1.Controls.Add(Me.btnSchreiben, 2, 3)
        Me.tlp1.Controls.Add(Me.tlpDoppel, 2, 2)
        Me.tlp1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp1.Location = New System.Drawing.Point(0, 0)
        Me.tlp1.Margin = New System.Windows.Forms.Padding(13, 12, 13, 12)
        Me.tlp1.Name = "tlp1"
        Me.tlp1.Padding = New System.Windows.Forms.Padding(7, 6, 7, 6)
        Me.tlp1.RowCount = 5
        Me.tlp1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 68.0!))
        Me.tlp1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 111.0!))
        Me.tlp1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 111.0!))
        Me.tlp1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 111.0!))
        Me.tlp1.Size = New System.Drawing.Size(582, 612)
        Me.tlp1.TabIndex = 1
        '
        'lblWH
        '
        Me.lblWH.AutoEllipsis = True
        Me.lblWH.BackColor = System.Drawing.Color.Navy
        Me.lblWH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tlp1.SetColumnSpan(Me.lblWH, 2)
        Me.lblWH.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblWH.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWH.ForeColor = System.Drawing.Color.White
        Me.lblWH.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblWH.Location = New System.Drawing.Point(11, 6)
        Me.lblWH.Margin = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.lblWH.Name = "lblWH"
        Me.lblWH.Padding = New System.Windows.Forms.Padding(20, 6, 7, 6)
        Me.lblWH.Size = New System.Drawing.Size(414, 68)
        Me.lblWH.TabIndex = 13
        Me.lblWH.Text = "Caldaro Tormelio,  CAD/CAM - Consult"
        Me.lblWH.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picLogo
        '
        Me.picLogo.BackColor = System.Drawing.Color.White
        Me.picLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picLogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picLogo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picLogo.Image = CType(resources.GetObject("picLogo.Image"), System.Drawing.Image)
        Me.picLogo.Location = New System.Drawing.Point(425, 6)
        Me.picLogo.Margin = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(146, 68)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLogo.TabIndex = 14
        Me.picLogo.TabStop = False
        '
        'dgvEdges
        '
        Me.dgvEdges.AllowUserToAddRows = False
        Me.dgvEdges.AllowUserToDeleteRows = False
        Me.dgvEdges.AllowUserToResizeRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.LightYellow
        Me.dgvEdges.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvEdges.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.DarkBlue
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvEdges.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvEdges.ColumnHeadersHeight = 44
        Me.dgvEdges.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.tlp1.SetColumnSpan(Me.dgvEdges, 3)
        Me.dgvEdges.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvEdges.EnableHeadersVisualStyles = False
        Me.dgvEdges.Location = New System.Drawing.Point(11, 78)
        Me.dgvEdges.Margin = New System.Windows.Forms.Padding(4)
        Me.dgvEdges.Name = "dgvEdges"
        Me.dgvEdges.ReadOnly = True
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvEdges.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvEdges.RowHeadersVisible = False
        Me.dgvEdges.RowHeadersWidth = 62
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvEdges.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvEdges.RowTemplate.Height = 36
        Me.dgvEdges.Size = New System.Drawing.Size(560, 191)
        Me.dgvEdges.TabIndex = 31
        Me.dgvEdges.TabStop = False
        '
        'tlpEdges
        '
        Me.tlpEdges.BackColor = System.Drawing.Color.White
        Me.tlpEdges.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.InsetDouble
        Me.tlpEdges.ColumnCount = 1
        Me.tlpEdges.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpEdges.Controls.Add(Me.txtGenerell, 0, 0)
        Me.tlpEdges.Controls.Add(Me.pnlEdges, 0, 1)
        Me.tlpEdges.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpEdges.Location = New System.Drawing.Point(11, 277)
        Me.tlpEdges.Margin = New System.Windows.Forms.Padding(4)
        Me.tlpEdges.Name = "tlpEdges"
        Me.tlpEdges.RowCount = 2
        Me.tlp1.SetRowSpan(Me.tlpEdges, 3)
        Me.tlpEdges.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.tlpEdges.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpEdges.Size = New System.Drawing.Size(411, 325)
        Me.tlpEdges.TabIndex = 34
        '
        'txtGenerell
        '
        Me.txtGenerell.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.txtGenerell.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtGenerell.ForeColor = System.Drawing.Color.DarkBlue
        Me.txtGenerell.Location = New System.Drawing.Point(7, 7)
        Me.txtGenerell.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGenerell.Name = "txtGenerell"
        Me.txtGenerell.ReadOnly = True
        Me.txtGenerell.Size = New System.Drawing.Size(397, 22)
        Me.txtGenerell.TabIndex = 20
        Me.txtGenerell.TabStop = False
        Me.txtGenerell.Text = "Generelle Kanten"
        Me.txtGenerell.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'pnlEdges
        '
        Me.pnlEdges.Controls.Add(Me.lblInnen)
        Me.pnlEdges.Controls.Add(Me.lblAussen)
        Me.pnlEdges.Controls.Add(Me.txtAussen4)
        Me.pnlEdges.Controls.Add(Me.txtInnen4)
        Me.pnlEdges.Controls.Add(Me.txtInnen1)
        Me.pnlEdges.Controls.Add(Me.txtInnen2)
        Me.pnlEdges.Controls.Add(Me.txtAussen1)
        Me.pnlEdges.Controls.Add(Me.txtAussen2)
        Me.pnlEdges.Controls.Add(Me.txtInnen3)
        Me.pnlEdges.Controls.Add(Me.txtAussen3)
        Me.pnlEdges.Controls.Add(Me.picEdges)
        Me.pnlEdges.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlEdges.Location = New System.Drawing.Point(7, 41)
        Me.pnlEdges.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlEdges.Name = "pnlEdges"
        Me.pnlEdges.Size = New System.Drawing.Size(397, 277)
        Me.pnlEdges.TabIndex = 33
        '
        'lblInnen
        '
        Me.lblInnen.AutoSize = True
        Me.lblInnen.BackColor = System.Drawing.Color.White
        Me.lblInnen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInnen.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblInnen.Location = New System.Drawing.Point(243, 121)
        Me.lblInnen.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblInnen.Name = "lblInnen"
        Me.lblInnen.Size = New System.Drawing.Size(109, 20)
        Me.lblInnen.TabIndex = 35
        Me.lblInnen.Text = "Innenkanten"
        '
        'lblAussen
        '
        Me.lblAussen.AutoSize = True
        Me.lblAussen.BackColor = System.Drawing.Color.White
        Me.lblAussen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAussen.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblAussen.Location = New System.Drawing.Point(140, 10)
        Me.lblAussen.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAussen.Name = "lblAussen"
        Me.lblAussen.Size = New System.Drawing.Size(126, 20)
        Me.lblAussen.TabIndex = 34
        Me.lblAussen.Text = "Aussenkanten"
        '
        'txtAussen4
        '
        Me.txtAussen4.Location = New System.Drawing.Point(200, 74)
        Me.txtAussen4.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAussen4.Name = "txtAussen4"
        Me.txtAussen4.Size = New System.Drawing.Size(52, 22)
        Me.txtAussen4.TabIndex = 7
        Me.txtAussen4.Text = "0,3"
        Me.txtAussen4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtInnen4
        '
        Me.txtInnen4.Location = New System.Drawing.Point(303, 185)
        Me.txtInnen4.Margin = New System.Windows.Forms.Padding(4)
        Me.txtInnen4.Name = "txtInnen4"
        Me.txtInnen4.Size = New System.Drawing.Size(52, 22)
        Me.txtInnen4.TabIndex = 11
        Me.txtInnen4.Text = "0,3"
        Me.txtInnen4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtInnen1
        '
        Me.txtInnen1.Location = New System.Drawing.Point(183, 123)
        Me.txtInnen1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtInnen1.Name = "txtInnen1"
        Me.txtInnen1.Size = New System.Drawing.Size(52, 22)
        Me.txtInnen1.TabIndex = 8
        Me.txtInnen1.Text = "0,3"
        Me.txtInnen1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtInnen2
        '
        Me.txtInnen2.Location = New System.Drawing.Point(243, 142)
        Me.txtInnen2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtInnen2.Name = "txtInnen2"
        Me.txtInnen2.Size = New System.Drawing.Size(52, 22)
        Me.txtInnen2.TabIndex = 9
        Me.txtInnen2.Text = "0,2"
        Me.txtInnen2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtAussen1
        '
        Me.txtAussen1.Location = New System.Drawing.Point(80, 12)
        Me.txtAussen1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAussen1.Name = "txtAussen1"
        Me.txtAussen1.Size = New System.Drawing.Size(52, 22)
        Me.txtAussen1.TabIndex = 4
        Me.txtAussen1.Text = "0,3"
        Me.txtAussen1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtAussen2
        '
        Me.txtAussen2.Location = New System.Drawing.Point(140, 31)
        Me.txtAussen2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAussen2.Name = "txtAussen2"
        Me.txtAussen2.Size = New System.Drawing.Size(52, 22)
        Me.txtAussen2.TabIndex = 5
        Me.txtAussen2.Text = "0,2"
        Me.txtAussen2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtInnen3
        '
        Me.txtInnen3.Location = New System.Drawing.Point(243, 166)
        Me.txtInnen3.Margin = New System.Windows.Forms.Padding(4)
        Me.txtInnen3.Name = "txtInnen3"
        Me.txtInnen3.Size = New System.Drawing.Size(52, 22)
        Me.txtInnen3.TabIndex = 10
        Me.txtInnen3.Text = "0,1"
        Me.txtInnen3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtAussen3
        '
        Me.txtAussen3.Location = New System.Drawing.Point(140, 55)
        Me.txtAussen3.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAussen3.Name = "txtAussen3"
        Me.txtAussen3.Size = New System.Drawing.Size(52, 22)
        Me.txtAussen3.TabIndex = 6
        Me.txtAussen3.Text = "0,1"
        Me.txtAussen3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'picEdges
        '
        Me.picEdges.BackColor = System.Drawing.Color.White
        Me.picEdges.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picEdges.Image = CType(resources.GetObject("picEdges.Image"), System.Drawing.Image)
        Me.picEdges.Location = New System.Drawing.Point(0, 0)
        Me.picEdges.Margin = New System.Windows.Forms.Padding(4)
        Me.picEdges.Name = "picEdges"
        Me.picEdges.Size = New System.Drawing.Size(397, 277)
        Me.picEdges.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picEdges.TabIndex = 33
        Me.picEdges.TabStop = False
        '
        'btnEnde
        '
        Me.btnEnde.BackColor = System.Drawing.Color.MistyRose
        Me.btnEnde.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnEnde.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnEnde.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnde.ForeColor = System.Drawing.Color.DarkRed
        Me.btnEnde.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnEnde.ImageKey = "imageres_105.ico"
        Me.btnEnde.ImageList = Me.imlButton
        Me.btnEnde.Location = New System.Drawing.Point(429, 499)
        Me.btnEnde.Margin = New System.Windows.Forms.Padding(4)
        Me.btnEnde.Name = "btnEnde"
        Me.btnEnde.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.btnEnde.Size = New System.Drawing.Size(142, 103)
        Me.btnEnde.TabIndex = 2
        Me.btnEnde.Text = "Ende"
        Me.btnEnde.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnEnde.UseVisualStyleBackColor = False
        '
        'imlButton
        '
        Me.imlButton.ImageStream = CType(resources.GetObject("imlButton.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlButton.TransparentColor = System.Drawing.Color.Transparent
        Me.imlButton.Images.SetKeyName(0, "imageres_106.ico")
        Me.imlButton.Images.SetKeyName(1, "imageres_105.ico")
        Me.imlButton.Images.SetKeyName(2, "blue_upgrade_recyclearrows_arrow_azul_12426.ico")
        '
        'btnSchreiben
        '
        Me.btnSchreiben.BackColor = System.Drawing.Color.Honeydew
        Me.btnSchreiben.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSchreiben.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSchreiben.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnSchreiben.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSchreiben.ImageKey = "imageres_106.ico"
        Me.btnSchreiben.ImageList = Me.imlButton
        Me.btnSchreiben.Location = New System.Drawing.Point(429, 388)
        Me.btnSchreiben.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSchreiben.Name = "btnSchreiben"
        Me.btnSchreiben.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.btnSchreiben.Size = New System.Drawing.Size(142, 103)
        Me.btnSchreiben.TabIndex = 1
        Me.btnSchreiben.Text = "Schreibe"
        Me.btnSchreiben.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSchreiben.UseVisualStyleBackColor = False
        '
        'tlpDoppel
        '
        Me.tlpDoppel.BackColor = System.Drawing.Color.White
        Me.tlpDoppel.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.InsetDouble
        Me.tlpDoppel.ColumnCount = 1
        Me.tlpDoppel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpDoppel.Controls.Add(Me.txtDoppel, 0, 0)
        Me.tlpDoppel.Controls.Add(Me.Panel1, 0, 1)
        Me.tlpDoppel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpDoppel.ForeColor = System.Drawing.Color.DarkBlue
        Me.tlpDoppel.Location = New System.Drawing.Point(429, 277)
        Me.tlpDoppel.Margin = New System.Windows.Forms.Padding(4)
        Me.tlpDoppel.Name = "tlpDoppel"
        Me.tlpDoppel.RowCount = 2
        Me.tlpDoppel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpDoppel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpDoppel.Size = New System.Drawing.Size(142, 103)
        Me.tlpDoppel.TabIndex = 40
        '
        'txtDoppel
        '
        Me.txtDoppel.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.txtDoppel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDoppel.ForeColor = System.Drawing.Color.DarkBlue
        Me.txtDoppel.Location = New System.Drawing.Point(7, 7)
        Me.txtDoppel.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDoppel.Name = "txtDoppel"
        Me.txtDoppel.ReadOnly = True
        Me.txtDoppel.Size = New System.Drawing.Size(128, 22)
        Me.txtDoppel.TabIndex = 19
        Me.txtDoppel.TabStop = False
        Me.txtDoppel.Text = "Mehrfach"
        Me.txtDoppel.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.Panel1.Controls.Add(Me.chkDoppel)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(10, 37)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(7, 6, 7, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(122, 57)
        Me.Panel1.TabIndex = 20
        '
        'chkDoppel
        '
        Me.chkDoppel.AutoSize = True
        Me.chkDoppel.BackColor = System.Drawing.Color.White
        Me.chkDoppel.Checked = True
        Me.chkDoppel.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDoppel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkDoppel.Location = New System.Drawing.Point(0, 0)
        Me.chkDoppel.Margin = New System.Windows.Forms.Padding(7, 6, 7, 6)
        Me.chkDoppel.Name = "chkDoppel"
        Me.chkDoppel.Padding = New System.Windows.Forms.Padding(4)
        Me.chkDoppel.Size = New System.Drawing.Size(122, 57)
        Me.chkDoppel.TabIndex = 3
        Me.chkDoppel.Text = "nur einmalig anzeigen"
        Me.chkDoppel.UseVisualStyleBackColor = False
        '
        'ttGerman
        '
        Me.ttGerman.AutomaticDelay = 200
        Me.ttGerman.AutoPopDelay = 8000
        Me.ttGerman.InitialDelay = 200
        Me.ttGerman.IsBalloon = True
        Me.ttGerman.OwnerDraw = True
        Me.ttGerman.ReshowDelay = 40
        Me.ttGerman.ShowAlways = True
        Me.ttGerman.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ttGerman.ToolTipTitle = "SEKanten"
        Me.ttGerman.UseFading = False
        '
        'ttEnglisch
        '
        Me.ttEnglisch.Active = False
        Me.ttEnglisch.AutoPopDelay = 5000
        Me.ttEnglisch.InitialDelay = 500
        Me.ttEnglisch.IsBalloon = True
        Me.ttEnglisch.OwnerDraw = True
        Me.ttEnglisch.ReshowDelay = 40
        Me.ttEnglisch.ShowAlways = True
        Me.ttEnglisch.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'SEKanten
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(582, 612)
        Me.Controls.Add(Me.tlp1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximumSize = New System.Drawing.Size(825, 966)
        Me.MinimumSize = New System.Drawing.Size(600, 659)
        Me.Name = "SEKanten"
        Me.Text = "SEKanten, WTormelio 2020"
        Me.TopMost = True
        Me.tlp1.ResumeLayout(False)
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvEdges, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpEdges.ResumeLayout(False)
        Me.tlpEdges.PerformLayout()
        Me.pnlEdges.ResumeLayout(False)
        Me.pnlEdges.PerformLayout()
        CType(Me.picEdges, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpDoppel.ResumeLayout(False)
        Me.tlpDoppel.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tlp1 As TableLayoutPanel
    Friend WithEvents lblWH As Label
    Friend WithEvents picLogo As PictureBox
    Friend WithEvents dgvEdges As DataGridView
    Friend WithEvents tlpEdges As TableLayoutPanel
    Friend WithEvents txtGenerell As TextBox
    Friend WithEvents pnlEdges As Panel
    Friend WithEvents txtInnen3 As TextBox
    Friend WithEvents txtAussen3 As TextBox
    Friend WithEvents picEdges As PictureBox
    Friend WithEvents btnEnde As Button
    Friend WithEvents btnSchreiben As Button
    Friend WithEvents tlpDoppel As TableLayoutPanel
    Friend WithEvents txtDoppel As TextBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents chkDoppel As CheckBox
    Friend WithEvents txtAussen4 As TextBox
    Friend WithEvents txtInnen4 As TextBox
    Friend WithEvents txtInnen1 As TextBox
    Friend WithEvents txtInnen2 As TextBox
    Friend WithEvents txtAussen1 As TextBox
    Friend WithEvents txtAussen2 As TextBox
    Friend WithEvents lblInnen As Label
    Friend WithEvents lblAussen As Label
    Friend WithEvents ttGerman As ToolTip
    Friend WithEvents ttEnglisch As ToolTip
    Friend WithEvents imlButton As ImageList
End Class
