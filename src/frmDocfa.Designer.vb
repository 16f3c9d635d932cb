<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDocfa
    Inherits LeggiDatiTaresForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mai nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDocfa))
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.grdDocfa = New System.Windows.Forms.DataGridView
        Me.Label32 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblSubalterno = New System.Windows.Forms.Label
        Me.lblDenominatore = New System.Windows.Forms.Label
        Me.lblNumero = New System.Windows.Forms.Label
        Me.lblFoglio = New System.Windows.Forms.Label
        Me.lblSezione = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.grdPlanimetrie = New System.Windows.Forms.DataGridView
        Me.Label7 = New System.Windows.Forms.Label
        Me.btnDocfaPlanimetrie = New System.Windows.Forms.Button
        Me.btnDocfaGeneraPdf = New System.Windows.Forms.Button
        Me.GroupBox4.SuspendLayout()
        CType(Me.grdDocfa, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdPlanimetrie, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.grdDocfa)
        Me.GroupBox4.Controls.Add(Me.Label32)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 69)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(540, 107)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        '
        'grdDocfa
        '
        Me.grdDocfa.AllowUserToAddRows = False
        Me.grdDocfa.AllowUserToDeleteRows = False
        Me.grdDocfa.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdDocfa.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdDocfa.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdDocfa.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdDocfa.Location = New System.Drawing.Point(11, 17)
        Me.grdDocfa.MultiSelect = False
        Me.grdDocfa.Name = "grdDocfa"
        Me.grdDocfa.ReadOnly = True
        Me.grdDocfa.RowHeadersVisible = False
        Me.grdDocfa.RowTemplate.Height = 20
        Me.grdDocfa.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDocfa.Size = New System.Drawing.Size(517, 84)
        Me.grdDocfa.TabIndex = 24
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.SystemColors.Control
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label32.Location = New System.Drawing.Point(6, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(48, 13)
        Me.Label32.TabIndex = 2
        Me.Label32.Text = "DOCFA"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.lblSubalterno)
        Me.GroupBox1.Controls.Add(Me.lblDenominatore)
        Me.GroupBox1.Controls.Add(Me.lblNumero)
        Me.GroupBox1.Controls.Add(Me.lblFoglio)
        Me.GroupBox1.Controls.Add(Me.lblSezione)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(540, 59)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        '
        'lblSubalterno
        '
        Me.lblSubalterno.AutoSize = True
        Me.lblSubalterno.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubalterno.ForeColor = System.Drawing.Color.Red
        Me.lblSubalterno.Location = New System.Drawing.Point(464, 26)
        Me.lblSubalterno.Name = "lblSubalterno"
        Me.lblSubalterno.Size = New System.Drawing.Size(12, 15)
        Me.lblSubalterno.TabIndex = 40
        Me.lblSubalterno.Text = "-"
        '
        'lblDenominatore
        '
        Me.lblDenominatore.AutoSize = True
        Me.lblDenominatore.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDenominatore.ForeColor = System.Drawing.Color.Red
        Me.lblDenominatore.Location = New System.Drawing.Point(350, 25)
        Me.lblDenominatore.Name = "lblDenominatore"
        Me.lblDenominatore.Size = New System.Drawing.Size(12, 15)
        Me.lblDenominatore.TabIndex = 39
        Me.lblDenominatore.Text = "-"
        '
        'lblNumero
        '
        Me.lblNumero.AutoSize = True
        Me.lblNumero.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumero.ForeColor = System.Drawing.Color.Red
        Me.lblNumero.Location = New System.Drawing.Point(250, 25)
        Me.lblNumero.Name = "lblNumero"
        Me.lblNumero.Size = New System.Drawing.Size(12, 15)
        Me.lblNumero.TabIndex = 38
        Me.lblNumero.Text = "-"
        '
        'lblFoglio
        '
        Me.lblFoglio.AutoSize = True
        Me.lblFoglio.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFoglio.ForeColor = System.Drawing.Color.Red
        Me.lblFoglio.Location = New System.Drawing.Point(151, 25)
        Me.lblFoglio.Name = "lblFoglio"
        Me.lblFoglio.Size = New System.Drawing.Size(12, 15)
        Me.lblFoglio.TabIndex = 37
        Me.lblFoglio.Text = "-"
        '
        'lblSezione
        '
        Me.lblSezione.AutoSize = True
        Me.lblSezione.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSezione.ForeColor = System.Drawing.Color.Red
        Me.lblSezione.Location = New System.Drawing.Point(61, 25)
        Me.lblSezione.Name = "lblSezione"
        Me.lblSezione.Size = New System.Drawing.Size(12, 15)
        Me.lblSezione.TabIndex = 36
        Me.lblSezione.Text = "-"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(397, 27)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 13)
        Me.Label5.TabIndex = 35
        Me.Label5.Text = "Subalterno:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(298, 27)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(54, 13)
        Me.Label6.TabIndex = 34
        Me.Label6.Text = "Denom.:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(199, 27)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(54, 13)
        Me.Label4.TabIndex = 33
        Me.Label4.Text = "Numero:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(109, 27)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 13)
        Me.Label3.TabIndex = 32
        Me.Label3.Text = "Foglio:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(6, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(173, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "IMMOBILE DI RIFERIMENTO"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 13)
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "Sezione:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.grdPlanimetrie)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 182)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(540, 110)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        '
        'grdPlanimetrie
        '
        Me.grdPlanimetrie.AllowUserToAddRows = False
        Me.grdPlanimetrie.AllowUserToDeleteRows = False
        Me.grdPlanimetrie.AllowUserToResizeRows = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdPlanimetrie.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.grdPlanimetrie.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdPlanimetrie.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdPlanimetrie.Location = New System.Drawing.Point(11, 17)
        Me.grdPlanimetrie.MultiSelect = False
        Me.grdPlanimetrie.Name = "grdPlanimetrie"
        Me.grdPlanimetrie.ReadOnly = True
        Me.grdPlanimetrie.RowHeadersVisible = False
        Me.grdPlanimetrie.RowTemplate.Height = 20
        Me.grdPlanimetrie.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdPlanimetrie.Size = New System.Drawing.Size(517, 87)
        Me.grdPlanimetrie.TabIndex = 24
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label7.Location = New System.Drawing.Point(6, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(90, 13)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "PLANIMETRIE"
        '
        'btnDocfaPlanimetrie
        '
        Me.btnDocfaPlanimetrie.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnDocfaPlanimetrie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDocfaPlanimetrie.Image = My.Resources.Resources._1269336790_Maps
        Me.btnDocfaPlanimetrie.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDocfaPlanimetrie.Location = New System.Drawing.Point(149, 298)
        Me.btnDocfaPlanimetrie.Name = "btnDocfaPlanimetrie"
        Me.btnDocfaPlanimetrie.Size = New System.Drawing.Size(126, 26)
        Me.btnDocfaPlanimetrie.TabIndex = 47
        Me.btnDocfaPlanimetrie.Text = "PLANIMETRIE"
        Me.btnDocfaPlanimetrie.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDocfaPlanimetrie.UseVisualStyleBackColor = True
        '
        'btnDocfaGeneraPdf
        '
        Me.btnDocfaGeneraPdf.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnDocfaGeneraPdf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDocfaGeneraPdf.Image = My.Resources.Resources.pdf
        Me.btnDocfaGeneraPdf.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDocfaGeneraPdf.Location = New System.Drawing.Point(281, 298)
        Me.btnDocfaGeneraPdf.Name = "btnDocfaGeneraPdf"
        Me.btnDocfaGeneraPdf.Size = New System.Drawing.Size(126, 26)
        Me.btnDocfaGeneraPdf.TabIndex = 48
        Me.btnDocfaGeneraPdf.Text = "PDF DOCFA   "
        Me.btnDocfaGeneraPdf.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDocfaGeneraPdf.UseVisualStyleBackColor = True
        '
        'frmDocfa
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(556, 330)
        Me.Controls.Add(Me.btnDocfaGeneraPdf)
        Me.Controls.Add(Me.btnDocfaPlanimetrie)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Icon = My.Resources.Resources.datitares
        Me.Name = "frmDocfa"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Visualizzatore DOCFA"
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.grdDocfa, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.grdPlanimetrie, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents grdDocfa As System.Windows.Forms.DataGridView
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents grdPlanimetrie As System.Windows.Forms.DataGridView
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents lblSubalterno As System.Windows.Forms.Label
    Public WithEvents lblDenominatore As System.Windows.Forms.Label
    Public WithEvents lblNumero As System.Windows.Forms.Label
    Public WithEvents lblFoglio As System.Windows.Forms.Label
    Public WithEvents lblSezione As System.Windows.Forms.Label
    Friend WithEvents btnDocfaGeneraPdf As System.Windows.Forms.Button
    Friend WithEvents btnDocfaPlanimetrie As System.Windows.Forms.Button
End Class
