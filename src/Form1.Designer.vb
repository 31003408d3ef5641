Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.AbfindungsjahrB = New C1.Win.C1Input.C1TextBox()
        Me.combo2b = New System.Windows.Forms.ComboBox()
        Me.Progeinkommenb = New C1.Win.C1Input.C1TextBox()
        Me.Combo2 = New System.Windows.Forms.ComboBox()
        Me.Progeinkommen = New C1.Win.C1Input.C1TextBox()
        Me.Abfindungsjahr = New C1.Win.C1Input.C1TextBox()
        Me.Combo8 = New System.Windows.Forms.ComboBox()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonNeu = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonSpeichern = New System.Windows.Forms.ToolStripButton()
        Me.Berechnen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripDrucken = New System.Windows.Forms.ToolStripSplitButton()
        Me.KurzergebnisToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AbfindungstabelleToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripExcel = New System.Windows.Forms.ToolStripSplitButton()
        Me.KurzeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AbfindungstabelleToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Export = New System.Windows.Forms.ToolStripSplitButton()
        Me.KurzergebnisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AbfindungstabelleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.NeuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ÖffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.SpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpeichernUnterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.DruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KurzergebnisToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AbfindungstabelleToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeendenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BearbeitenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RückgängigToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.AusschneidenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EinfügenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImpressumToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NutzungsbestimmungenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UpdateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UpdateToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Hinweis = New System.Windows.Forms.Label()
        Me.combo7 = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.fg = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.sst = New System.Windows.Forms.StatusStrip()
        Me.TTs = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.combo6b = New System.Windows.Forms.ComboBox()
        Me.combo5b = New System.Windows.Forms.ComboBox()
        Me.zveB = New C1.Win.C1Input.C1TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.combo6 = New System.Windows.Forms.ComboBox()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.combo5 = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.zve = New C1.Win.C1Input.C1TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Abfindung = New C1.Win.C1Input.C1TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Zi = New C1.Win.C1Input.C1TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.combo1 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Rate = New C1.Win.C1Input.C1TextBox()
        Me.zins = New C1.Win.C1Input.C1TextBox()
        Me.EG = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.C1PdfDocument1 = New C1.C1Pdf.C1PdfDocument()
        Me.C1XLBook1 = New C1.C1Excel.C1XLBook()
        Me.PBox = New System.Windows.Forms.PictureBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.fgK = New C1.Win.C1FlexGrid.C1FlexGrid()
        CType(Me.AbfindungsjahrB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Progeinkommenb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Progeinkommen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Abfindungsjahr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.fg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.sst.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.zveB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.zve, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.Abfindung, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Zi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Rate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.zins, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.fgK, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 0
        Me.ToolTip1.AutoPopDelay = 32000
        Me.ToolTip1.InitialDelay = 1
        Me.ToolTip1.ReshowDelay = 1
        '
        'AbfindungsjahrB
        '
        Me.AbfindungsjahrB.DataType = GetType(Double)
        Me.AbfindungsjahrB.DisplayFormat.FormatType = CType(3, C1.Win.C1Input.FormatTypeEnum)
        Me.AbfindungsjahrB.DisplayFormat.Inherit = CType(212, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.AbfindungsjahrB.EditFormat.FormatType = CType(10, C1.Win.C1Input.FormatTypeEnum)
        Me.AbfindungsjahrB.EditFormat.Inherit = CType(220, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.AbfindungsjahrB.Enabled = False
        Me.AbfindungsjahrB.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AbfindungsjahrB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AbfindungsjahrB.Location = New System.Drawing.Point(385, 11)
        Me.AbfindungsjahrB.Name = "AbfindungsjahrB"
        Me.AbfindungsjahrB.Size = New System.Drawing.Size(77, 21)
        Me.AbfindungsjahrB.TabIndex = 129
        Me.AbfindungsjahrB.TabStop = False
        Me.AbfindungsjahrB.Tag = Nothing
        Me.AbfindungsjahrB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.AbfindungsjahrB, "Die Nutzungsdauer beginnt ab dem Datum des Afa-Beginns")
        '
        'combo2b
        '
        Me.combo2b.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo2b.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.combo2b.FormattingEnabled = True
        Me.combo2b.Items.AddRange(New Object() {"Grundtabelle", "Splittingtabelle"})
        Me.combo2b.Location = New System.Drawing.Point(385, 38)
        Me.combo2b.Name = "combo2b"
        Me.combo2b.Size = New System.Drawing.Size(99, 21)
        Me.combo2b.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.combo2b, "Grundtabelle bei Einzelveranlagung ; Splittingtabelle bei Zusammenveranlagung")
        '
        'Progeinkommenb
        '
        Me.Progeinkommenb.DataType = GetType(Double)
        Me.Progeinkommenb.DisplayFormat.FormatType = CType(6, C1.Win.C1Input.FormatTypeEnum)
        Me.Progeinkommenb.DisplayFormat.Inherit = CType(220, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.Progeinkommenb.EditFormat.FormatType = CType(6, C1.Win.C1Input.FormatTypeEnum)
        Me.Progeinkommenb.EditFormat.Inherit = CType(220, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.Progeinkommenb.EmptyAsNull = True
        Me.Progeinkommenb.ErrorInfo.ShowErrorMessage = False
        Me.Progeinkommenb.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Progeinkommenb.FormatType = CType(6, C1.Win.C1Input.FormatTypeEnum)
        Me.Progeinkommenb.Location = New System.Drawing.Point(385, 146)
        Me.Progeinkommenb.MaxLength = 3
        Me.Progeinkommenb.Name = "Progeinkommenb"
        Me.Progeinkommenb.NumericInputKeys = CType(232, C1.Win.C1Input.NumericInputKeyFlags)
        Me.Progeinkommenb.Size = New System.Drawing.Size(85, 21)
        Me.Progeinkommenb.TabIndex = 14
        Me.Progeinkommenb.Tag = Nothing
        Me.Progeinkommenb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Progeinkommenb, "z.B. Arbeitslosengeld")
        '
        'Combo2
        '
        Me.Combo2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Combo2.FormattingEnabled = True
        Me.Combo2.Items.AddRange(New Object() {"Grundtabelle", "Splittingtabelle"})
        Me.Combo2.Location = New System.Drawing.Point(265, 38)
        Me.Combo2.Name = "Combo2"
        Me.Combo2.Size = New System.Drawing.Size(99, 21)
        Me.Combo2.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.Combo2, "Grundtabelle bei Einzelveranlagung ; Splittingtabelle bei Zusammenveranlagung")
        '
        'Progeinkommen
        '
        Me.Progeinkommen.DataType = GetType(Double)
        Me.Progeinkommen.DisplayFormat.FormatType = CType(6, C1.Win.C1Input.FormatTypeEnum)
        Me.Progeinkommen.DisplayFormat.Inherit = CType(220, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.Progeinkommen.EditFormat.FormatType = CType(6, C1.Win.C1Input.FormatTypeEnum)
        Me.Progeinkommen.EditFormat.Inherit = CType(220, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.Progeinkommen.EmptyAsNull = True
        Me.Progeinkommen.ErrorInfo.ShowErrorMessage = False
        Me.Progeinkommen.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Progeinkommen.FormatType = CType(6, C1.Win.C1Input.FormatTypeEnum)
        Me.Progeinkommen.Location = New System.Drawing.Point(265, 146)
        Me.Progeinkommen.MaxLength = 3
        Me.Progeinkommen.Name = "Progeinkommen"
        Me.Progeinkommen.NumericInputKeys = CType(232, C1.Win.C1Input.NumericInputKeyFlags)
        Me.Progeinkommen.Size = New System.Drawing.Size(85, 21)
        Me.Progeinkommen.TabIndex = 9
        Me.Progeinkommen.Tag = Nothing
        Me.Progeinkommen.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Progeinkommen, "z.B. Arbeitslosengeld")
        '
        'Abfindungsjahr
        '
        Me.Abfindungsjahr.DataType = GetType(Double)
        Me.Abfindungsjahr.DisplayFormat.FormatType = CType(3, C1.Win.C1Input.FormatTypeEnum)
        Me.Abfindungsjahr.DisplayFormat.Inherit = CType(212, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.Abfindungsjahr.EditFormat.FormatType = CType(10, C1.Win.C1Input.FormatTypeEnum)
        Me.Abfindungsjahr.EditFormat.Inherit = CType(220, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.Abfindungsjahr.Enabled = False
        Me.Abfindungsjahr.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Abfindungsjahr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Abfindungsjahr.Location = New System.Drawing.Point(265, 11)
        Me.Abfindungsjahr.Name = "Abfindungsjahr"
        Me.Abfindungsjahr.Size = New System.Drawing.Size(77, 21)
        Me.Abfindungsjahr.TabIndex = 130
        Me.Abfindungsjahr.TabStop = False
        Me.Abfindungsjahr.Tag = Nothing
        Me.Abfindungsjahr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Abfindungsjahr, "Die Nutzungsdauer beginnt ab dem Datum des Afa-Beginns")
        '
        'Combo8
        '
        Me.Combo8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Combo8.FormattingEnabled = True
        Me.Combo8.Items.AddRange(New Object() {"Abfindung: mit Anwendung der 1/5 Regel", "übrige Fälle: keine 1/5 Regel"})
        Me.Combo8.Location = New System.Drawing.Point(271, 19)
        Me.Combo8.Name = "Combo8"
        Me.Combo8.Size = New System.Drawing.Size(231, 21)
        Me.Combo8.TabIndex = 118
        Me.ToolTip1.SetToolTip(Me.Combo8, "Grundtabelle bei Einzelveranlagung ; Splittingtabelle bei Zusammenveranlagung")
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackgroundImage = CType(resources.GetObject("ToolStrip1.BackgroundImage"), System.Drawing.Image)
        Me.ToolStrip1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonNeu, Me.ToolStripButtonSpeichern, Me.Berechnen, Me.ToolStripDrucken, Me.ToolStripExcel, Me.Export})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(970, 27)
        Me.ToolStrip1.Stretch = True
        Me.ToolStrip1.TabIndex = 27
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButtonNeu
        '
        Me.ToolStripButtonNeu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ToolStripButtonNeu.Image = CType(resources.GetObject("ToolStripButtonNeu.Image"), System.Drawing.Image)
        Me.ToolStripButtonNeu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonNeu.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonNeu.Margin = New System.Windows.Forms.Padding(10, 1, 0, 2)
        Me.ToolStripButtonNeu.Name = "ToolStripButtonNeu"
        Me.ToolStripButtonNeu.Size = New System.Drawing.Size(50, 24)
        Me.ToolStripButtonNeu.Text = "Neu"
        '
        'ToolStripButtonSpeichern
        '
        Me.ToolStripButtonSpeichern.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ToolStripButtonSpeichern.Image = CType(resources.GetObject("ToolStripButtonSpeichern.Image"), System.Drawing.Image)
        Me.ToolStripButtonSpeichern.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonSpeichern.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonSpeichern.Margin = New System.Windows.Forms.Padding(10, 1, 0, 2)
        Me.ToolStripButtonSpeichern.Name = "ToolStripButtonSpeichern"
        Me.ToolStripButtonSpeichern.Size = New System.Drawing.Size(78, 24)
        Me.ToolStripButtonSpeichern.Text = "Speichern"
        '
        'Berechnen
        '
        Me.Berechnen.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.Berechnen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Berechnen.Image = CType(resources.GetObject("Berechnen.Image"), System.Drawing.Image)
        Me.Berechnen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Berechnen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Berechnen.Margin = New System.Windows.Forms.Padding(10, 1, 0, 2)
        Me.Berechnen.Name = "Berechnen"
        Me.Berechnen.Size = New System.Drawing.Size(82, 24)
        Me.Berechnen.Text = "Berechnen"
        '
        'p
        '
        Me.ToolStripDrucken.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripDrucken.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ToolStripDrucken.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KurzergebnisToolStripMenuItem1, Me.AbfindungstabelleToolStripMenuItem2})
        Me.ToolStripDrucken.Image = CType(resources.GetObject("ToolStripDrucken.Image"), System.Drawing.Image)
        Me.ToolStripDrucken.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripDrucken.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDrucken.Margin = New System.Windows.Forms.Padding(10, 1, 0, 2)
        Me.ToolStripDrucken.Name = "ToolStripDrucken"
        Me.ToolStripDrucken.Size = New System.Drawing.Size(82, 24)
        Me.ToolStripDrucken.Text = "Drucken"
        '
        'KurzergebnisToolStripMenuItem1
        '
        Me.KurzergebnisToolStripMenuItem1.Name = "KurzergebnisToolStripMenuItem1"
        Me.KurzergebnisToolStripMenuItem1.Size = New System.Drawing.Size(171, 22)
        Me.KurzergebnisToolStripMenuItem1.Text = "Kurzergebnis"
        '
        'AbfindungstabelleToolStripMenuItem2
        '
        Me.AbfindungstabelleToolStripMenuItem2.Name = "AbfindungstabelleToolStripMenuItem2"
        Me.AbfindungstabelleToolStripMenuItem2.Size = New System.Drawing.Size(171, 22)
        Me.AbfindungstabelleToolStripMenuItem2.Text = "Abfindungstabelle"
        '
        'ToolStripExcel
        '
        Me.ToolStripExcel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripExcel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ToolStripExcel.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KurzeToolStripMenuItem, Me.AbfindungstabelleToolStripMenuItem1})
        Me.ToolStripExcel.Image = CType(resources.GetObject("ToolStripExcel.Image"), System.Drawing.Image)
        Me.ToolStripExcel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripExcel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripExcel.Margin = New System.Windows.Forms.Padding(10, 1, 0, 2)
        Me.ToolStripExcel.Name = "ToolStripExcel"
        Me.ToolStripExcel.Size = New System.Drawing.Size(64, 24)
        Me.ToolStripExcel.Text = "Excel"
        '
        'KurzeToolStripMenuItem
        '
        Me.KurzeToolStripMenuItem.Name = "KurzeToolStripMenuItem"
        Me.KurzeToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.KurzeToolStripMenuItem.Text = "Kurzergebnis"
        '
        'AbfindungstabelleToolStripMenuItem1
        '
        Me.AbfindungstabelleToolStripMenuItem1.Name = "AbfindungstabelleToolStripMenuItem1"
        Me.AbfindungstabelleToolStripMenuItem1.Size = New System.Drawing.Size(171, 22)
        Me.AbfindungstabelleToolStripMenuItem1.Text = "Abfindungstabelle"
        '
        'Export
        '
        Me.Export.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.Export.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KurzergebnisToolStripMenuItem, Me.AbfindungstabelleToolStripMenuItem})
        Me.Export.Image = CType(resources.GetObject("Export.Image"), System.Drawing.Image)
        Me.Export.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Export.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Export.Margin = New System.Windows.Forms.Padding(10, 1, 0, 2)
        Me.Export.Name = "Export"
        Me.Export.Size = New System.Drawing.Size(95, 24)
        Me.Export.Text = "Pdf-Export"
        '
        'KurzergebnisToolStripMenuItem
        '
        Me.KurzergebnisToolStripMenuItem.Name = "KurzergebnisToolStripMenuItem"
        Me.KurzergebnisToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.KurzergebnisToolStripMenuItem.Text = "Kurzergebnis"
        '
        'AbfindungstabelleToolStripMenuItem
        '
        Me.AbfindungstabelleToolStripMenuItem.Name = "AbfindungstabelleToolStripMenuItem"
        Me.AbfindungstabelleToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.AbfindungstabelleToolStripMenuItem.Text = "Abfindungstabelle"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.BearbeitenToolStripMenuItem, Me.ToolStripMenuItem3, Me.UpdateToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(970, 24)
        Me.MenuStrip1.TabIndex = 26
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NeuToolStripMenuItem, Me.ÖffnenToolStripMenuItem, Me.ToolStripSeparator1, Me.SpeichernToolStripMenuItem, Me.SpeichernUnterToolStripMenuItem, Me.ToolStripSeparator2, Me.DruckenToolStripMenuItem, Me.BeendenToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(44, 20)
        Me.ToolStripMenuItem1.Text = "Datei"
        '
        'NeuToolStripMenuItem
        '
        Me.NeuToolStripMenuItem.Name = "NeuToolStripMenuItem"
        Me.NeuToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NeuToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.NeuToolStripMenuItem.Text = "Neu"
        '
        'ÖffnenToolStripMenuItem
        '
        Me.ÖffnenToolStripMenuItem.Name = "ÖffnenToolStripMenuItem"
        Me.ÖffnenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.ÖffnenToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.ÖffnenToolStripMenuItem.Text = "Öffnen"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(229, 6)
        '
        'SpeichernToolStripMenuItem
        '
        Me.SpeichernToolStripMenuItem.Name = "SpeichernToolStripMenuItem"
        Me.SpeichernToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SpeichernToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.SpeichernToolStripMenuItem.Text = "Speichern"
        '
        'SpeichernUnterToolStripMenuItem
        '
        Me.SpeichernUnterToolStripMenuItem.Name = "SpeichernUnterToolStripMenuItem"
        Me.SpeichernUnterToolStripMenuItem.ShortcutKeyDisplayString = "Strg+S+Shift"
        Me.SpeichernUnterToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SpeichernUnterToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.SpeichernUnterToolStripMenuItem.Text = "Speichern unter"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(229, 6)
        '
        'DruckenToolStripMenuItem
        '
        Me.DruckenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KurzergebnisToolStripMenuItem2, Me.AbfindungstabelleToolStripMenuItem3})
        Me.DruckenToolStripMenuItem.Name = "DruckenToolStripMenuItem"
        Me.DruckenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.DruckenToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.DruckenToolStripMenuItem.Text = "Drucken"
        '
        'KurzergebnisToolStripMenuItem2
        '
        Me.KurzergebnisToolStripMenuItem2.Name = "KurzergebnisToolStripMenuItem2"
        Me.KurzergebnisToolStripMenuItem2.Size = New System.Drawing.Size(171, 22)
        Me.KurzergebnisToolStripMenuItem2.Text = "Kurzergebnis"
        '
        'AbfindungstabelleToolStripMenuItem3
        '
        Me.AbfindungstabelleToolStripMenuItem3.Name = "AbfindungstabelleToolStripMenuItem3"
        Me.AbfindungstabelleToolStripMenuItem3.Size = New System.Drawing.Size(171, 22)
        Me.AbfindungstabelleToolStripMenuItem3.Text = "Abfindungstabelle"
        '
        'BeendenToolStripMenuItem
        '
        Me.BeendenToolStripMenuItem.Name = "BeendenToolStripMenuItem"
        Me.BeendenToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.BeendenToolStripMenuItem.Text = "Beenden"
        '
        'BearbeitenToolStripMenuItem
        '
        Me.BearbeitenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RückgängigToolStripMenuItem, Me.ToolStripSeparator3, Me.AusschneidenToolStripMenuItem, Me.KopierenToolStripMenuItem, Me.EinfügenToolStripMenuItem})
        Me.BearbeitenToolStripMenuItem.Name = "BearbeitenToolStripMenuItem"
        Me.BearbeitenToolStripMenuItem.Size = New System.Drawing.Size(71, 20)
        Me.BearbeitenToolStripMenuItem.Text = "Bearbeiten"
        '
        'RückgängigToolStripMenuItem
        '
        Me.RückgängigToolStripMenuItem.Name = "RückgängigToolStripMenuItem"
        Me.RückgängigToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.RückgängigToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.RückgängigToolStripMenuItem.Text = "Rückgängig"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(189, 6)
        '
        'AusschneidenToolStripMenuItem
        '
        Me.AusschneidenToolStripMenuItem.Name = "AusschneidenToolStripMenuItem"
        Me.AusschneidenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.AusschneidenToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.AusschneidenToolStripMenuItem.Text = "Ausschneiden"
        '
        'KopierenToolStripMenuItem
        '
        Me.KopierenToolStripMenuItem.Name = "KopierenToolStripMenuItem"
        Me.KopierenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.KopierenToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.KopierenToolStripMenuItem.Text = "Kopieren"
        '
        'EinfügenToolStripMenuItem
        '
        Me.EinfügenToolStripMenuItem.Name = "EinfügenToolStripMenuItem"
        Me.EinfügenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.EinfügenToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.EinfügenToolStripMenuItem.Text = "Einfügen"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem4, Me.ImpressumToolStripMenuItem, Me.NutzungsbestimmungenToolStripMenuItem})
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(24, 20)
        Me.ToolStripMenuItem3.Text = "?"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.ShortcutKeyDisplayString = "F1"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(192, 22)
        Me.ToolStripMenuItem4.Text = "Hilfe"
        '
        'ImpressumToolStripMenuItem
        '
        Me.ImpressumToolStripMenuItem.Name = "ImpressumToolStripMenuItem"
        Me.ImpressumToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.ImpressumToolStripMenuItem.Text = "Impressum"
        '
        'NutzungsbestimmungenToolStripMenuItem
        '
        Me.NutzungsbestimmungenToolStripMenuItem.Name = "NutzungsbestimmungenToolStripMenuItem"
        Me.NutzungsbestimmungenToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.NutzungsbestimmungenToolStripMenuItem.Text = "Nutzungsbedingungen"
        '
        'UpdateToolStripMenuItem
        '
        Me.UpdateToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UpdateToolStripMenuItem1})
        Me.UpdateToolStripMenuItem.Name = "UpdateToolStripMenuItem"
        Me.UpdateToolStripMenuItem.Size = New System.Drawing.Size(96, 20)
        Me.UpdateToolStripMenuItem.Text = "Update-Prüfung"
        '
        'UpdateToolStripMenuItem1
        '
        Me.UpdateToolStripMenuItem1.Name = "UpdateToolStripMenuItem1"
        Me.UpdateToolStripMenuItem1.Size = New System.Drawing.Size(622, 22)
        Me.UpdateToolStripMenuItem1.Text = "Dieses Programm wird regelmäßig überarbeit. Prüfen Sie hier durch anklicken, ob S" & _
            "ie die aktuelle Version nutzen."
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = ""
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Hinweis)
        Me.GroupBox2.Controls.Add(Me.combo7)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.fg)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(29, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(123, Byte), Integer))
        Me.HelpProvider1.SetHelpNavigator(Me.GroupBox2, System.Windows.Forms.HelpNavigator.TableOfContents)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 392)
        Me.GroupBox2.Name = "GroupBox2"
        Me.HelpProvider1.SetShowHelp(Me.GroupBox2, True)
        Me.GroupBox2.Size = New System.Drawing.Size(953, 274)
        Me.GroupBox2.TabIndex = 54
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Abfindungstabelle"
        '
        'Hinweis
        '
        Me.Hinweis.AutoSize = True
        Me.Hinweis.BackColor = System.Drawing.Color.Yellow
        Me.Hinweis.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Hinweis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Hinweis.Location = New System.Drawing.Point(302, 21)
        Me.Hinweis.Name = "Hinweis"
        Me.Hinweis.Size = New System.Drawing.Size(43, 13)
        Me.Hinweis.TabIndex = 119
        Me.Hinweis.Text = "Hinweis"
        '
        'combo7
        '
        Me.combo7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.combo7.FormattingEnabled = True
        Me.combo7.Items.AddRange(New Object() {"50 €", "100 €", "1000 €"})
        Me.combo7.Location = New System.Drawing.Point(155, 18)
        Me.combo7.Name = "combo7"
        Me.combo7.Size = New System.Drawing.Size(99, 21)
        Me.combo7.TabIndex = 111
        Me.combo7.TabStop = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(9, 21)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(113, 13)
        Me.Label14.TabIndex = 29
        Me.Label14.Text = "Abfindungsschrittweite"
        '
        'fg
        '
        Me.fg.ColumnInfo = "10,1,0,0,0,90,Columns:2{Style:""Margins:1, 0, 0, 0;TextAlign:RightCenter;TextEffe" & _
            "ct:Flat;TextDirection:Normal;Trimming:None;"";}" & vbTab & "3{Style:""TextAlign:RightCenter;"";}" & vbTab & "4" & _
            "{Style:""TextAlign:RightCenter;"";}" & vbTab
        Me.fg.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fg.Location = New System.Drawing.Point(6, 46)
        Me.fg.Name = "fg"
        Me.fg.Rows.DefaultSize = 18
        Me.fg.Size = New System.Drawing.Size(940, 222)
        Me.fg.StyleInfo = resources.GetString("fg.StyleInfo")
        Me.fg.TabIndex = 28
        Me.fg.TabStop = False
        '
        'PrintDialog1
        '
        Me.PrintDialog1.AllowCurrentPage = True
        Me.PrintDialog1.UseEXDialog = True
        '
        'sst
        '
        Me.sst.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TTs, Me.ToolStripStatusLabel1})
        Me.sst.Location = New System.Drawing.Point(0, 669)
        Me.sst.Name = "sst"
        Me.sst.Size = New System.Drawing.Size(970, 22)
        Me.sst.TabIndex = 28
        Me.sst.Text = "StatusStrip1"
        '
        'TTs
        '
        Me.TTs.Name = "TTs"
        Me.TTs.Size = New System.Drawing.Size(0, 17)
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Combo8)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(29, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(123, Byte), Integer))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 54)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(517, 332)
        Me.GroupBox1.TabIndex = 31
        Me.GroupBox1.TabStop = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(14, 24)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(83, 13)
        Me.Label15.TabIndex = 119
        Me.Label15.Text = "Berechnungsfall"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.Abfindungsjahr)
        Me.GroupBox4.Controls.Add(Me.AbfindungsjahrB)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.combo6b)
        Me.GroupBox4.Controls.Add(Me.combo5b)
        Me.GroupBox4.Controls.Add(Me.combo2b)
        Me.GroupBox4.Controls.Add(Me.Progeinkommenb)
        Me.GroupBox4.Controls.Add(Me.zveB)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.Label17)
        Me.GroupBox4.Controls.Add(Me.combo6)
        Me.GroupBox4.Controls.Add(Me.Label87)
        Me.GroupBox4.Controls.Add(Me.combo5)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.Combo2)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.Progeinkommen)
        Me.GroupBox4.Controls.Add(Me.zve)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 151)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(496, 175)
        Me.GroupBox4.TabIndex = 109
        Me.GroupBox4.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(8, 14)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(91, 13)
        Me.Label9.TabIndex = 131
        Me.Label9.Text = "Veranlagungsjahr"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(476, 122)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(13, 13)
        Me.Label7.TabIndex = 128
        Me.Label7.Text = "€"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(476, 149)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(13, 13)
        Me.Label8.TabIndex = 127
        Me.Label8.Text = "€"
        '
        'combo6b
        '
        Me.combo6b.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo6b.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.combo6b.FormattingEnabled = True
        Me.combo6b.Items.AddRange(New Object() {"Kein", "0,5  %", "1,0  %", "1,5  %", "2,0  %", "2,5  %", "3,0  %", "3,5  %", "4,0  %"})
        Me.combo6b.Location = New System.Drawing.Point(385, 92)
        Me.combo6b.Name = "combo6b"
        Me.combo6b.Size = New System.Drawing.Size(65, 21)
        Me.combo6b.TabIndex = 12
        '
        'combo5b
        '
        Me.combo5b.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo5b.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.combo5b.FormattingEnabled = True
        Me.combo5b.Items.AddRange(New Object() {"0  %", "8  %", "9  %"})
        Me.combo5b.Location = New System.Drawing.Point(385, 65)
        Me.combo5b.Name = "combo5b"
        Me.combo5b.Size = New System.Drawing.Size(53, 21)
        Me.combo5b.TabIndex = 11
        '
        'zveB
        '
        Me.zveB.DataType = GetType(Double)
        Me.zveB.DisplayFormat.FormatType = CType(6, C1.Win.C1Input.FormatTypeEnum)
        Me.zveB.DisplayFormat.Inherit = CType(220, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.zveB.EditFormat.FormatType = CType(6, C1.Win.C1Input.FormatTypeEnum)
        Me.zveB.EditFormat.Inherit = CType(220, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.zveB.EmptyAsNull = True
        Me.zveB.ErrorInfo.ShowErrorMessage = False
        Me.zveB.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.zveB.FormatType = CType(6, C1.Win.C1Input.FormatTypeEnum)
        Me.zveB.Location = New System.Drawing.Point(385, 119)
        Me.zveB.MaxLength = 5
        Me.zveB.Name = "zveB"
        Me.zveB.Size = New System.Drawing.Size(85, 21)
        Me.zveB.TabIndex = 13
        Me.zveB.Tag = Nothing
        Me.zveB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(356, 122)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(13, 13)
        Me.Label2.TabIndex = 121
        Me.Label2.Text = "€"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(356, 149)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(13, 13)
        Me.Label17.TabIndex = 120
        Me.Label17.Text = "€"
        '
        'combo6
        '
        Me.combo6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.combo6.FormattingEnabled = True
        Me.combo6.Items.AddRange(New Object() {"Kein", "0,5  %", "1,0  %", "1,5  %", "2,0  %", "2,5  %", "3,0  %", "3,5  %", "4,0  %"})
        Me.combo6.Location = New System.Drawing.Point(265, 92)
        Me.combo6.Name = "combo6"
        Me.combo6.Size = New System.Drawing.Size(65, 21)
        Me.combo6.TabIndex = 7
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label87.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label87.Location = New System.Drawing.Point(8, 97)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(139, 13)
        Me.Label87.TabIndex = 119
        Me.Label87.Text = "Kappungskirchensteuersatz"
        '
        'combo5
        '
        Me.combo5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.combo5.FormattingEnabled = True
        Me.combo5.Items.AddRange(New Object() {"0  %", "8  %", "9  %"})
        Me.combo5.Location = New System.Drawing.Point(265, 65)
        Me.combo5.Name = "combo5"
        Me.combo5.Size = New System.Drawing.Size(53, 21)
        Me.combo5.TabIndex = 6
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(8, 70)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(73, 13)
        Me.Label12.TabIndex = 118
        Me.Label12.Text = "Kirchensteuer"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 43)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 13)
        Me.Label3.TabIndex = 117
        Me.Label3.Text = "Tabelle"
        '
        'zve
        '
        Me.zve.DataType = GetType(Double)
        Me.zve.DisplayFormat.FormatType = CType(6, C1.Win.C1Input.FormatTypeEnum)
        Me.zve.DisplayFormat.Inherit = CType(220, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.zve.EditFormat.FormatType = CType(6, C1.Win.C1Input.FormatTypeEnum)
        Me.zve.EditFormat.Inherit = CType(220, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.zve.EmptyAsNull = True
        Me.zve.ErrorInfo.ShowErrorMessage = False
        Me.zve.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.zve.FormatType = CType(6, C1.Win.C1Input.FormatTypeEnum)
        Me.zve.Location = New System.Drawing.Point(265, 119)
        Me.zve.MaxLength = 5
        Me.zve.Name = "zve"
        Me.zve.Size = New System.Drawing.Size(85, 21)
        Me.zve.TabIndex = 8
        Me.zve.Tag = Nothing
        Me.zve.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(8, 151)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(247, 13)
        Me.Label10.TabIndex = 116
        Me.Label10.Text = "steuerfreie Einkünfte unter Progressionsvorbehalt"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(8, 124)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(234, 13)
        Me.Label6.TabIndex = 114
        Me.Label6.Text = "zu versteuerndes Einkommen (ohne Abfindung)"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Abfindung)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.Zi)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.combo1)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 48)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(496, 97)
        Me.GroupBox3.TabIndex = 108
        Me.GroupBox3.TabStop = False
        '
        'Abfindung
        '
        Me.Abfindung.DataType = GetType(Double)
        Me.Abfindung.DisplayFormat.FormatType = CType(6, C1.Win.C1Input.FormatTypeEnum)
        Me.Abfindung.DisplayFormat.Inherit = CType(220, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.Abfindung.EditFormat.FormatType = CType(6, C1.Win.C1Input.FormatTypeEnum)
        Me.Abfindung.EditFormat.Inherit = CType(220, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.Abfindung.EmptyAsNull = True
        Me.Abfindung.ErrorInfo.ShowErrorMessage = False
        Me.Abfindung.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Abfindung.FormatType = CType(6, C1.Win.C1Input.FormatTypeEnum)
        Me.Abfindung.Location = New System.Drawing.Point(265, 11)
        Me.Abfindung.MaxLength = 5
        Me.Abfindung.Name = "Abfindung"
        Me.Abfindung.NumericInputKeys = CType(232, C1.Win.C1Input.NumericInputKeyFlags)
        Me.Abfindung.Size = New System.Drawing.Size(85, 21)
        Me.Abfindung.TabIndex = 2
        Me.Abfindung.Tag = Nothing
        Me.Abfindung.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(321, 68)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(18, 13)
        Me.Label13.TabIndex = 118
        Me.Label13.Text = "%"
        '
        'Zi
        '
        Me.Zi.DataType = GetType(Double)
        Me.Zi.DisplayFormat.FormatType = CType(6, C1.Win.C1Input.FormatTypeEnum)
        Me.Zi.DisplayFormat.Inherit = CType(220, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.Zi.EditFormat.FormatType = CType(6, C1.Win.C1Input.FormatTypeEnum)
        Me.Zi.EditFormat.Inherit = CType(220, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.Zi.EmptyAsNull = True
        Me.Zi.ErrorInfo.ShowErrorMessage = False
        Me.Zi.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Zi.FormatType = CType(6, C1.Win.C1Input.FormatTypeEnum)
        Me.Zi.Location = New System.Drawing.Point(265, 65)
        Me.Zi.MaxLength = 5
        Me.Zi.Name = "Zi"
        Me.Zi.Size = New System.Drawing.Size(50, 21)
        Me.Zi.TabIndex = 4
        Me.Zi.Tag = Nothing
        Me.Zi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(12, 68)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(81, 13)
        Me.Label11.TabIndex = 116
        Me.Label11.Text = "Kalkulationszins"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(12, 41)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 13)
        Me.Label5.TabIndex = 115
        Me.Label5.Text = "Abfindungsjahr"
        '
        'combo1
        '
        Me.combo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.combo1.FormattingEnabled = True
        Me.combo1.Items.AddRange(New Object() {"2006", "2007", "2008", "2009", "2010", "2011", "2012", "2013", "2014", "2015", "2016"})
        Me.combo1.Location = New System.Drawing.Point(265, 38)
        Me.combo1.Name = "combo1"
        Me.combo1.Size = New System.Drawing.Size(65, 21)
        Me.combo1.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(356, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(13, 13)
        Me.Label4.TabIndex = 101
        Me.Label4.Text = "€"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(12, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 13)
        Me.Label1.TabIndex = 99
        Me.Label1.Text = "Abfindungsbetrag"
        '
        'Rate
        '
        Me.Rate.DataType = GetType(Double)
        Me.Rate.DisplayFormat.FormatType = CType(6, C1.Win.C1Input.FormatTypeEnum)
        Me.Rate.DisplayFormat.Inherit = CType(220, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.Rate.EditFormat.FormatType = CType(6, C1.Win.C1Input.FormatTypeEnum)
        Me.Rate.EditFormat.Inherit = CType(220, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.Rate.EmptyAsNull = True
        Me.Rate.ErrorInfo.ShowErrorMessage = False
        Me.Rate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Rate.FormatType = CType(6, C1.Win.C1Input.FormatTypeEnum)
        Me.Rate.Location = New System.Drawing.Point(105, 192)
        Me.Rate.MaxLength = 3
        Me.Rate.Name = "Rate"
        Me.Rate.NumericInputKeys = CType(232, C1.Win.C1Input.NumericInputKeyFlags)
        Me.Rate.Size = New System.Drawing.Size(85, 21)
        Me.Rate.TabIndex = 32
        Me.Rate.Tag = Nothing
        Me.Rate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'zins
        '
        Me.zins.DataType = GetType(Double)
        Me.zins.DisplayFormat.FormatType = CType(3, C1.Win.C1Input.FormatTypeEnum)
        Me.zins.DisplayFormat.Inherit = CType(220, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.zins.EditFormat.FormatType = CType(3, C1.Win.C1Input.FormatTypeEnum)
        Me.zins.EditFormat.Inherit = CType(220, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.zins.EmptyAsNull = True
        Me.zins.ErrorInfo.ShowErrorMessage = False
        Me.zins.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.zins.Location = New System.Drawing.Point(20, 20)
        Me.zins.MaxLength = 8
        Me.zins.Name = "zins"
        Me.zins.Size = New System.Drawing.Size(47, 21)
        Me.zins.TabIndex = 33
        Me.zins.Tag = Nothing
        Me.zins.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'EG
        '
        Me.EG.ColumnInfo = "10,1,0,0,0,85,Columns:"
        Me.EG.Location = New System.Drawing.Point(10000, 10000)
        Me.EG.Name = "EG"
        Me.EG.Rows.DefaultSize = 17
        Me.EG.Size = New System.Drawing.Size(55, 43)
        Me.EG.TabIndex = 55
        '
        'PBox
        '
        Me.PBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PBox.BackColor = System.Drawing.Color.Transparent
        Me.PBox.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PBox.Image = CType(resources.GetObject("PBox.Image"), System.Drawing.Image)
        Me.PBox.InitialImage = Nothing
        Me.PBox.Location = New System.Drawing.Point(860, 0)
        Me.PBox.Name = "PBox"
        Me.PBox.Size = New System.Drawing.Size(110, 21)
        Me.PBox.TabIndex = 128
        Me.PBox.TabStop = False
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 3500
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.fgK)
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(29, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(123, Byte), Integer))
        Me.GroupBox5.Location = New System.Drawing.Point(535, 54)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(430, 332)
        Me.GroupBox5.TabIndex = 129
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Kurzergebnis"
        '
        'fgK
        '
        Me.fgK.ColumnInfo = "4,1,0,0,0,90,Columns:2{Style:""Margins:1, 0, 0, 0;TextAlign:RightCenter;TextEffe" & _
            "ct:Flat;TextDirection:Normal;Trimming:None;"";}" & vbTab & "3{Style:""TextAlign:RightCenter;"";}" & vbTab
        Me.fgK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fgK.Location = New System.Drawing.Point(6, 19)
        Me.fgK.Name = "fgK"
        Me.fgK.Rows.Count = 22
        Me.fgK.Rows.DefaultSize = 18
        Me.fgK.Size = New System.Drawing.Size(418, 307)
        Me.fgK.StyleInfo = resources.GetString("fgK.StyleInfo")
        Me.fgK.TabIndex = 130
        Me.fgK.TabStop = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(970, 691)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.PBox)
        Me.Controls.Add(Me.EG)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.sst)
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TableOfContents)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        CType(Me.AbfindungsjahrB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Progeinkommenb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Progeinkommen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Abfindungsjahr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.fg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.sst.ResumeLayout(False)
        Me.sst.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.zveB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.zve, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.Abfindung, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Zi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Rate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.zins, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.fgK, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
