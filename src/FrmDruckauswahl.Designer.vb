<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDruckauswahl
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmDruckauswahl))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RBHäufig = New System.Windows.Forms.RadioButton()
        Me.RBWeitere = New System.Windows.Forms.RadioButton()
        Me.RBAlle = New System.Windows.Forms.RadioButton()
        Me.CMDDrucken = New System.Windows.Forms.Button()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.CMDAnsehen = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.DGVDruck = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.DGVDruck, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(31, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(219, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Welche Liste wollen Sie drucken?"
        '
        'RBHäufig
        '
        Me.RBHäufig.AutoSize = True
        Me.RBHäufig.Location = New System.Drawing.Point(83, 38)
        Me.RBHäufig.Name = "RBHäufig"
        Me.RBHäufig.Size = New System.Drawing.Size(134, 19)
        Me.RBHäufig.TabIndex = 1
        Me.RBHäufig.Text = "aktuelle Kennwörter"
        Me.RBHäufig.UseVisualStyleBackColor = True
        '
        'RBWeitere
        '
        Me.RBWeitere.AutoSize = True
        Me.RBWeitere.Location = New System.Drawing.Point(83, 63)
        Me.RBWeitere.Name = "RBWeitere"
        Me.RBWeitere.Size = New System.Drawing.Size(127, 19)
        Me.RBWeitere.TabIndex = 2
        Me.RBWeitere.Text = "Archiv- Kennwörter"
        Me.RBWeitere.UseVisualStyleBackColor = True
        '
        'RBAlle
        '
        Me.RBAlle.AutoSize = True
        Me.RBAlle.Location = New System.Drawing.Point(83, 88)
        Me.RBAlle.Name = "RBAlle"
        Me.RBAlle.Size = New System.Drawing.Size(111, 19)
        Me.RBAlle.TabIndex = 3
        Me.RBAlle.Text = "alle Kennwörter"
        Me.RBAlle.UseVisualStyleBackColor = True
        '
        'CMDDrucken
        '
        Me.CMDDrucken.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CMDDrucken.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CMDDrucken.Image = CType(resources.GetObject("CMDDrucken.Image"), System.Drawing.Image)
        Me.CMDDrucken.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CMDDrucken.Location = New System.Drawing.Point(83, 125)
        Me.CMDDrucken.Name = "CMDDrucken"
        Me.CMDDrucken.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.CMDDrucken.Size = New System.Drawing.Size(96, 31)
        Me.CMDDrucken.TabIndex = 4
        Me.CMDDrucken.Text = "   drucken"
        Me.ToolTip1.SetToolTip(Me.CMDDrucken, "drucken")
        Me.CMDDrucken.UseVisualStyleBackColor = False
        '
        'PrintDocument1
        '
        '
        'CMDAnsehen
        '
        Me.CMDAnsehen.BackColor = System.Drawing.SystemColors.Info
        Me.CMDAnsehen.Image = CType(resources.GetObject("CMDAnsehen.Image"), System.Drawing.Image)
        Me.CMDAnsehen.Location = New System.Drawing.Point(185, 125)
        Me.CMDAnsehen.Name = "CMDAnsehen"
        Me.CMDAnsehen.Size = New System.Drawing.Size(31, 31)
        Me.CMDAnsehen.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.CMDAnsehen, "Druckansicht")
        Me.CMDAnsehen.UseVisualStyleBackColor = False
        '
        'DGVDruck
        '
        Me.DGVDruck.AllowUserToAddRows = False
        Me.DGVDruck.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVDruck.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6})
        Me.DGVDruck.Location = New System.Drawing.Point(12, 103)
        Me.DGVDruck.Name = "DGVDruck"
        Me.DGVDruck.RowHeadersVisible = False
        Me.DGVDruck.Size = New System.Drawing.Size(54, 53)
        Me.DGVDruck.TabIndex = 6
        Me.DGVDruck.Visible = False
        '
        'Column1
        '
        Me.Column1.HeaderText = "Anwendung"
        Me.Column1.Name = "Column1"
        '
        'Column2
        '
        Me.Column2.HeaderText = "Benutzername"
        Me.Column2.Name = "Column2"
        '
        'Column3
        '
        Me.Column3.HeaderText = "Kennwort"
        Me.Column3.Name = "Column3"
        '
        'Column4
        '
        Me.Column4.HeaderText = "Sonstiges"
        Me.Column4.Name = "Column4"
        '
        'Column5
        '
        Me.Column5.HeaderText = "Kd-Nr."
        Me.Column5.Name = "Column5"
        '
        'Column6
        '
        Me.Column6.HeaderText = "Datum"
        Me.Column6.Name = "Column6"
        '
        'FrmDruckauswahl
        '
        Me.AcceptButton = Me.CMDDrucken
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(290, 177)
        Me.Controls.Add(Me.DGVDruck)
        Me.Controls.Add(Me.CMDAnsehen)
        Me.Controls.Add(Me.CMDDrucken)
        Me.Controls.Add(Me.RBAlle)
        Me.Controls.Add(Me.RBWeitere)
        Me.Controls.Add(Me.RBHäufig)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "FrmDruckauswahl"
        Me.Text = "Druckauswahl"
        CType(Me.DGVDruck, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RBHäufig As System.Windows.Forms.RadioButton
    Friend WithEvents RBWeitere As System.Windows.Forms.RadioButton
    Friend WithEvents RBAlle As System.Windows.Forms.RadioButton
    Friend WithEvents CMDDrucken As System.Windows.Forms.Button
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents CMDAnsehen As Button
    Friend WithEvents DGVDruck As DataGridView
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents Column2 As DataGridViewTextBoxColumn
    Friend WithEvents Column3 As DataGridViewTextBoxColumn
    Friend WithEvents Column4 As DataGridViewTextBoxColumn
    Friend WithEvents Column5 As DataGridViewTextBoxColumn
    Friend WithEvents Column6 As DataGridViewTextBoxColumn
End Class
