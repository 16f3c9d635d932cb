<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRiepilogoFlussi
    Inherits LeggiDatiTares.LeggiDatiTaresForm

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.grdRiepilogoFlussiDatiMetriciTarsu = New System.Windows.Forms.DataGridView()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.btnEliminaFlusso = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblNumeroFlussiImportati = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.grdTracciatoFlussiPlanimetrie = New System.Windows.Forms.DataGridView()
        Me.lblTracciatoPlanimetrieNumeroFlussi = New System.Windows.Forms.Label()
        Me.btnTracciatoPlanimetrieElimina = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        CType(Me.grdRiepilogoFlussiDatiMetriciTarsu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.grdTracciatoFlussiPlanimetrie, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdRiepilogoFlussiDatiMetriciTarsu
        '
        Me.grdRiepilogoFlussiDatiMetriciTarsu.AllowUserToAddRows = False
        Me.grdRiepilogoFlussiDatiMetriciTarsu.AllowUserToDeleteRows = False
        Me.grdRiepilogoFlussiDatiMetriciTarsu.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdRiepilogoFlussiDatiMetriciTarsu.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdRiepilogoFlussiDatiMetriciTarsu.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdRiepilogoFlussiDatiMetriciTarsu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdRiepilogoFlussiDatiMetriciTarsu.Location = New System.Drawing.Point(6, 19)
        Me.grdRiepilogoFlussiDatiMetriciTarsu.Name = "grdRiepilogoFlussiDatiMetriciTarsu"
        Me.grdRiepilogoFlussiDatiMetriciTarsu.ReadOnly = True
        Me.grdRiepilogoFlussiDatiMetriciTarsu.RowHeadersVisible = False
        Me.grdRiepilogoFlussiDatiMetriciTarsu.RowTemplate.Height = 20
        Me.grdRiepilogoFlussiDatiMetriciTarsu.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRiepilogoFlussiDatiMetriciTarsu.Size = New System.Drawing.Size(846, 234)
        Me.grdRiepilogoFlussiDatiMetriciTarsu.TabIndex = 0
        '
        'btnChiudi
        '
        Me.btnChiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChiudi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChiudi.ForeColor = System.Drawing.Color.Red
        Me.btnChiudi.Location = New System.Drawing.Point(783, 456)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(84, 30)
        Me.btnChiudi.TabIndex = 2
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'btnEliminaFlusso
        '
        Me.btnEliminaFlusso.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEliminaFlusso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEliminaFlusso.ForeColor = System.Drawing.Color.Red
        Me.btnEliminaFlusso.Location = New System.Drawing.Point(302, 253)
        Me.btnEliminaFlusso.Name = "btnEliminaFlusso"
        Me.btnEliminaFlusso.Size = New System.Drawing.Size(240, 28)
        Me.btnEliminaFlusso.TabIndex = 3
        Me.btnEliminaFlusso.Text = "ELIMINA FLUSSO SELEZIONATO"
        Me.btnEliminaFlusso.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(653, 269)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(167, 14)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Numero flussi importati:"
        '
        'lblNumeroFlussiImportati
        '
        Me.lblNumeroFlussiImportati.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNumeroFlussiImportati.AutoSize = True
        Me.lblNumeroFlussiImportati.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroFlussiImportati.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblNumeroFlussiImportati.Location = New System.Drawing.Point(818, 267)
        Me.lblNumeroFlussiImportati.Name = "lblNumeroFlussiImportati"
        Me.lblNumeroFlussiImportati.Size = New System.Drawing.Size(16, 14)
        Me.lblNumeroFlussiImportati.TabIndex = 5
        Me.lblNumeroFlussiImportati.Text = "0"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(9, 1)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(313, 15)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "ELENCO FLUSSI DATI METRICI TARSU / TARES"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.btnEliminaFlusso)
        Me.GroupBox1.Controls.Add(Me.lblNumeroFlussiImportati)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.grdRiepilogoFlussiDatiMetriciTarsu)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(859, 286)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.grdTracciatoFlussiPlanimetrie)
        Me.GroupBox4.Controls.Add(Me.lblTracciatoPlanimetrieNumeroFlussi)
        Me.GroupBox4.Controls.Add(Me.btnTracciatoPlanimetrieElimina)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Location = New System.Drawing.Point(10, 294)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(859, 153)
        Me.GroupBox4.TabIndex = 15
        Me.GroupBox4.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.Location = New System.Drawing.Point(13, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(209, 15)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "ELENCO FLUSSI PLANIMETRIE"
        '
        'grdTracciatoFlussiPlanimetrie
        '
        Me.grdTracciatoFlussiPlanimetrie.AllowUserToAddRows = False
        Me.grdTracciatoFlussiPlanimetrie.AllowUserToDeleteRows = False
        Me.grdTracciatoFlussiPlanimetrie.AllowUserToResizeRows = False
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdTracciatoFlussiPlanimetrie.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle6
        Me.grdTracciatoFlussiPlanimetrie.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdTracciatoFlussiPlanimetrie.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdTracciatoFlussiPlanimetrie.Location = New System.Drawing.Point(6, 19)
        Me.grdTracciatoFlussiPlanimetrie.Name = "grdTracciatoFlussiPlanimetrie"
        Me.grdTracciatoFlussiPlanimetrie.ReadOnly = True
        Me.grdTracciatoFlussiPlanimetrie.RowHeadersVisible = False
        Me.grdTracciatoFlussiPlanimetrie.RowTemplate.Height = 20
        Me.grdTracciatoFlussiPlanimetrie.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdTracciatoFlussiPlanimetrie.Size = New System.Drawing.Size(846, 104)
        Me.grdTracciatoFlussiPlanimetrie.TabIndex = 6
        '
        'lblTracciatoPlanimetrieNumeroFlussi
        '
        Me.lblTracciatoPlanimetrieNumeroFlussi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTracciatoPlanimetrieNumeroFlussi.AutoSize = True
        Me.lblTracciatoPlanimetrieNumeroFlussi.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTracciatoPlanimetrieNumeroFlussi.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblTracciatoPlanimetrieNumeroFlussi.Location = New System.Drawing.Point(818, 130)
        Me.lblTracciatoPlanimetrieNumeroFlussi.Name = "lblTracciatoPlanimetrieNumeroFlussi"
        Me.lblTracciatoPlanimetrieNumeroFlussi.Size = New System.Drawing.Size(16, 14)
        Me.lblTracciatoPlanimetrieNumeroFlussi.TabIndex = 10
        Me.lblTracciatoPlanimetrieNumeroFlussi.Text = "0"
        '
        'btnTracciatoPlanimetrieElimina
        '
        Me.btnTracciatoPlanimetrieElimina.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnTracciatoPlanimetrieElimina.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTracciatoPlanimetrieElimina.ForeColor = System.Drawing.Color.Red
        Me.btnTracciatoPlanimetrieElimina.Location = New System.Drawing.Point(309, 123)
        Me.btnTracciatoPlanimetrieElimina.Name = "btnTracciatoPlanimetrieElimina"
        Me.btnTracciatoPlanimetrieElimina.Size = New System.Drawing.Size(240, 28)
        Me.btnTracciatoPlanimetrieElimina.TabIndex = 8
        Me.btnTracciatoPlanimetrieElimina.Text = "ELIMINA FLUSSO SELEZIONATO"
        Me.btnTracciatoPlanimetrieElimina.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(653, 129)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(167, 14)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "Numero flussi importati:"
        '
        'frmRiepilogoFlussi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(879, 492)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnChiudi)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = Global.LeggiDatiTares.My.Resources.Resources.datitares
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRiepilogoFlussi"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Riepilogo Flussi"
        CType(Me.grdRiepilogoFlussiDatiMetriciTarsu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.grdTracciatoFlussiPlanimetrie, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdRiepilogoFlussiDatiMetriciTarsu As System.Windows.Forms.DataGridView
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents btnEliminaFlusso As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblNumeroFlussiImportati As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents grdTracciatoFlussiPlanimetrie As System.Windows.Forms.DataGridView
    Friend WithEvents lblTracciatoPlanimetrieNumeroFlussi As System.Windows.Forms.Label
    Friend WithEvents btnTracciatoPlanimetrieElimina As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
End Class
