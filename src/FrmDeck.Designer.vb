<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmDeck
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmDeck))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tbAnw = New System.Windows.Forms.TextBox()
        Me.tbBenutz = New System.Windows.Forms.TextBox()
        Me.tbKennw = New System.Windows.Forms.TextBox()
        Me.tbSonst = New System.Windows.Forms.TextBox()
        Me.tbKdnr = New System.Windows.Forms.TextBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdKop = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmdNeu = New System.Windows.Forms.Button()
        Me.cmdMehrneu = New System.Windows.Forms.Button()
        Me.cmdLösch = New System.Windows.Forms.Button()
        Me.cmdAllLösch = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CMDWeitere = New System.Windows.Forms.Button()
        Me.CMDverschieb = New System.Windows.Forms.Button()
        Me.DGV1 = New System.Windows.Forms.DataGridView()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripDropDownButtonDatei = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BenutzerEingebenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeendenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButtonDruck = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonInfo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonAdmin = New System.Windows.Forms.ToolStripButton()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.DGV1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbAnw
        '
        Me.tbAnw.Location = New System.Drawing.Point(12, 238)
        Me.tbAnw.Name = "tbAnw"
        Me.tbAnw.Size = New System.Drawing.Size(255, 21)
        Me.tbAnw.TabIndex = 1
        '
        'tbBenutz
        '
        Me.tbBenutz.Location = New System.Drawing.Point(12, 277)
        Me.tbBenutz.Name = "tbBenutz"
        Me.tbBenutz.Size = New System.Drawing.Size(255, 21)
        Me.tbBenutz.TabIndex = 2
        '
        'tbKennw
        '
        Me.tbKennw.Location = New System.Drawing.Point(12, 322)
        Me.tbKennw.Name = "tbKennw"
        Me.tbKennw.Size = New System.Drawing.Size(255, 21)
        Me.tbKennw.TabIndex = 3
        '
        'tbSonst
        '
        Me.tbSonst.Location = New System.Drawing.Point(13, 416)
        Me.tbSonst.Name = "tbSonst"
        Me.tbSonst.Size = New System.Drawing.Size(253, 21)
        Me.tbSonst.TabIndex = 4
        '
        'tbKdnr
        '
        Me.tbKdnr.Location = New System.Drawing.Point(11, 369)
        Me.tbKdnr.Name = "tbKdnr"
        Me.tbKdnr.Size = New System.Drawing.Size(255, 21)
        Me.tbKdnr.TabIndex = 5
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdOK.Image = CType(resources.GetObject("cmdOK.Image"), System.Drawing.Image)
        Me.cmdOK.Location = New System.Drawing.Point(92, 443)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(47, 40)
        Me.cmdOK.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.cmdOK, "speichern")
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdKop
        '
        Me.cmdKop.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdKop.Image = CType(resources.GetObject("cmdKop.Image"), System.Drawing.Image)
        Me.cmdKop.Location = New System.Drawing.Point(145, 443)
        Me.cmdKop.Name = "cmdKop"
        Me.cmdKop.Size = New System.Drawing.Size(42, 40)
        Me.cmdKop.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.cmdKop, "Inhalt des markierten Feldes in die Zwischenablage kopieren")
        Me.cmdKop.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 352)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(97, 15)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Kundennummer"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 223)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 15)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Anwendung"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 262)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 15)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Benutzername"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 304)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 15)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Kennwort/PIN"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(11, 397)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 15)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "sonstiges"
        '
        'cmdNeu
        '
        Me.cmdNeu.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdNeu.Image = CType(resources.GetObject("cmdNeu.Image"), System.Drawing.Image)
        Me.cmdNeu.Location = New System.Drawing.Point(223, 33)
        Me.cmdNeu.Name = "cmdNeu"
        Me.cmdNeu.Size = New System.Drawing.Size(43, 28)
        Me.cmdNeu.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.cmdNeu, "neuer Eintrag")
        Me.cmdNeu.UseVisualStyleBackColor = False
        '
        'cmdMehrneu
        '
        Me.cmdMehrneu.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdMehrneu.Image = CType(resources.GetObject("cmdMehrneu.Image"), System.Drawing.Image)
        Me.cmdMehrneu.Location = New System.Drawing.Point(223, 67)
        Me.cmdMehrneu.Name = "cmdMehrneu"
        Me.cmdMehrneu.Size = New System.Drawing.Size(43, 28)
        Me.cmdMehrneu.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.cmdMehrneu, "mehrere neue Einträge")
        Me.cmdMehrneu.UseVisualStyleBackColor = False
        '
        'cmdLösch
        '
        Me.cmdLösch.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdLösch.Image = CType(resources.GetObject("cmdLösch.Image"), System.Drawing.Image)
        Me.cmdLösch.Location = New System.Drawing.Point(223, 101)
        Me.cmdLösch.Name = "cmdLösch"
        Me.cmdLösch.Size = New System.Drawing.Size(43, 28)
        Me.cmdLösch.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.cmdLösch, "ausgewählten Eintrag löschen")
        Me.cmdLösch.UseVisualStyleBackColor = False
        '
        'cmdAllLösch
        '
        Me.cmdAllLösch.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdAllLösch.Image = CType(resources.GetObject("cmdAllLösch.Image"), System.Drawing.Image)
        Me.cmdAllLösch.Location = New System.Drawing.Point(223, 135)
        Me.cmdAllLösch.Name = "cmdAllLösch"
        Me.cmdAllLösch.Size = New System.Drawing.Size(43, 28)
        Me.cmdAllLösch.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.cmdAllLösch, "alle Einträge dieser Liste löschen")
        Me.cmdAllLösch.UseVisualStyleBackColor = False
        '
        'CMDWeitere
        '
        Me.CMDWeitere.BackColor = System.Drawing.SystemColors.Control
        Me.CMDWeitere.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CMDWeitere.ForeColor = System.Drawing.Color.Blue
        Me.CMDWeitere.Location = New System.Drawing.Point(12, 197)
        Me.CMDWeitere.Name = "CMDWeitere"
        Me.CMDWeitere.Size = New System.Drawing.Size(70, 23)
        Me.CMDWeitere.TabIndex = 22
        Me.CMDWeitere.Text = "Archiv"
        Me.ToolTip1.SetToolTip(Me.CMDWeitere, "weitere Kennwortliste")
        Me.CMDWeitere.UseVisualStyleBackColor = False
        '
        'CMDverschieb
        '
        Me.CMDverschieb.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CMDverschieb.Enabled = False
        Me.CMDverschieb.Image = CType(resources.GetObject("CMDverschieb.Image"), System.Drawing.Image)
        Me.CMDverschieb.Location = New System.Drawing.Point(223, 169)
        Me.CMDverschieb.Name = "CMDverschieb"
        Me.CMDverschieb.Size = New System.Drawing.Size(43, 28)
        Me.CMDverschieb.TabIndex = 26
        Me.ToolTip1.SetToolTip(Me.CMDverschieb, "verschieben")
        Me.CMDverschieb.UseVisualStyleBackColor = False
        '
        'DGV1
        '
        Me.DGV1.AllowUserToAddRows = False
        Me.DGV1.AllowUserToDeleteRows = False
        Me.DGV1.AllowUserToResizeColumns = False
        Me.DGV1.AllowUserToResizeRows = False
        Me.DGV1.BackgroundColor = System.Drawing.Color.OldLace
        Me.DGV1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DGV1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV1.ColumnHeadersVisible = False
        Me.DGV1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7, Me.Column8})
        Me.DGV1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGV1.EnableHeadersVisualStyles = False
        Me.DGV1.Location = New System.Drawing.Point(13, 35)
        Me.DGV1.MultiSelect = False
        Me.DGV1.Name = "DGV1"
        Me.DGV1.ReadOnly = True
        Me.DGV1.RowHeadersVisible = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.OldLace
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.NullValue = Nothing
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.Bisque
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Blue
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV1.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DGV1.Size = New System.Drawing.Size(204, 163)
        Me.DGV1.TabIndex = 20
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropDownButtonDatei, Me.ToolStripButtonDruck, Me.ToolStripButtonInfo, Me.ToolStripButtonAdmin})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, -2)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(278, 25)
        Me.ToolStrip1.TabIndex = 25
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripDropDownButtonDatei
        '
        Me.ToolStripDropDownButtonDatei.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButtonDatei.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BenutzerEingebenToolStripMenuItem, Me.BeendenToolStripMenuItem})
        Me.ToolStripDropDownButtonDatei.Image = CType(resources.GetObject("ToolStripDropDownButtonDatei.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButtonDatei.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButtonDatei.Name = "ToolStripDropDownButtonDatei"
        Me.ToolStripDropDownButtonDatei.Size = New System.Drawing.Size(47, 22)
        Me.ToolStripDropDownButtonDatei.Text = "Datei"
        '
        'BenutzerEingebenToolStripMenuItem
        '
        Me.BenutzerEingebenToolStripMenuItem.Image = CType(resources.GetObject("BenutzerEingebenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BenutzerEingebenToolStripMenuItem.Name = "BenutzerEingebenToolStripMenuItem"
        Me.BenutzerEingebenToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.BenutzerEingebenToolStripMenuItem.Text = "Benutzer eingeben"
        '
        'BeendenToolStripMenuItem
        '
        Me.BeendenToolStripMenuItem.Image = CType(resources.GetObject("BeendenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BeendenToolStripMenuItem.Name = "BeendenToolStripMenuItem"
        Me.BeendenToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.BeendenToolStripMenuItem.Text = "beenden"
        '
        'ToolStripButtonDruck
        '
        Me.ToolStripButtonDruck.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDruck.Image = CType(resources.GetObject("ToolStripButtonDruck.Image"), System.Drawing.Image)
        Me.ToolStripButtonDruck.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDruck.Name = "ToolStripButtonDruck"
        Me.ToolStripButtonDruck.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonDruck.ToolTipText = "drucken"
        '
        'ToolStripButtonInfo
        '
        Me.ToolStripButtonInfo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonInfo.Image = CType(resources.GetObject("ToolStripButtonInfo.Image"), System.Drawing.Image)
        Me.ToolStripButtonInfo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonInfo.Name = "ToolStripButtonInfo"
        Me.ToolStripButtonInfo.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonInfo.Text = "ToolStripButton3"
        Me.ToolStripButtonInfo.ToolTipText = "Versionsinfo"
        '
        'ToolStripButtonAdmin
        '
        Me.ToolStripButtonAdmin.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonAdmin.Image = CType(resources.GetObject("ToolStripButtonAdmin.Image"), System.Drawing.Image)
        Me.ToolStripButtonAdmin.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonAdmin.Name = "ToolStripButtonAdmin"
        Me.ToolStripButtonAdmin.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonAdmin.ToolTipText = "Administration"
        '
        'Column1
        '
        Me.Column1.HeaderText = "Index"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Visible = False
        '
        'Column2
        '
        Me.Column2.HeaderText = "Anw"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 120
        '
        'Column3
        '
        Me.Column3.HeaderText = "nutznam"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Visible = False
        '
        'Column4
        '
        Me.Column4.HeaderText = "kw"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.Visible = False
        '
        'Column5
        '
        Me.Column5.HeaderText = "sonst"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.Visible = False
        '
        'Column6
        '
        Me.Column6.HeaderText = "kdnr"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        Me.Column6.Visible = False
        '
        'Column7
        '
        Me.Column7.HeaderText = "häufig"
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        Me.Column7.Visible = False
        '
        'Column8
        '
        Me.Column8.HeaderText = "aktdatum"
        Me.Column8.Name = "Column8"
        Me.Column8.ReadOnly = True
        Me.Column8.Visible = False
        '
        'FrmDeck
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(278, 490)
        Me.Controls.Add(Me.CMDverschieb)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.CMDWeitere)
        Me.Controls.Add(Me.DGV1)
        Me.Controls.Add(Me.cmdAllLösch)
        Me.Controls.Add(Me.cmdLösch)
        Me.Controls.Add(Me.cmdMehrneu)
        Me.Controls.Add(Me.cmdNeu)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdKop)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.tbKdnr)
        Me.Controls.Add(Me.tbSonst)
        Me.Controls.Add(Me.tbKennw)
        Me.Controls.Add(Me.tbBenutz)
        Me.Controls.Add(Me.tbAnw)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmDeck"
        Me.Text = "zendedor - Zahlen"
        Me.TopMost = True
        CType(Me.DGV1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tbAnw As TextBox
    Friend WithEvents tbBenutz As TextBox
    Friend WithEvents tbKennw As TextBox
    Friend WithEvents tbSonst As TextBox
    Friend WithEvents tbKdnr As TextBox
    Friend WithEvents cmdOK As Button
    Friend WithEvents cmdKop As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents cmdNeu As Button
    Friend WithEvents cmdMehrneu As Button
    Friend WithEvents cmdLösch As Button
    Friend WithEvents cmdAllLösch As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents DGV1 As DataGridView
    Friend WithEvents CMDWeitere As Button
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripButtonDruck As ToolStripButton
    Friend WithEvents ToolStripButtonInfo As ToolStripButton
    Friend WithEvents ToolStripButtonAdmin As ToolStripButton
    Friend WithEvents CMDverschieb As Button
    Friend WithEvents ToolStripDropDownButtonDatei As ToolStripDropDownButton
    Friend WithEvents BenutzerEingebenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BeendenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents Column2 As DataGridViewTextBoxColumn
    Friend WithEvents Column3 As DataGridViewTextBoxColumn
    Friend WithEvents Column4 As DataGridViewTextBoxColumn
    Friend WithEvents Column5 As DataGridViewTextBoxColumn
    Friend WithEvents Column6 As DataGridViewTextBoxColumn
    Friend WithEvents Column7 As DataGridViewTextBoxColumn
    Friend WithEvents Column8 As DataGridViewTextBoxColumn
End Class
