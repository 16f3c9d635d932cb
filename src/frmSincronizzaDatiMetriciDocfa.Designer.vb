<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSincronizzaDatiMetriciDocfa
    Inherits LeggiDatiTares.LeggiDatiTaresForm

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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.bckSincronizzaCatastoGestionale = New System.ComponentModel.BackgroundWorker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pbarStatoIncroci = New System.Windows.Forms.ProgressBar()
        Me.btnAnnullaOperazione = New System.Windows.Forms.Button()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.lblDescrizione = New System.Windows.Forms.Label()
        Me.lblPercentuale = New System.Windows.Forms.Label()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bckSincronizzaCatastoGestionale
        '
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(490, 40)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Aggiornamento degli incroci tra i Dati Metrici TARSU e dei DOCFA: questa operazio" & _
    "ne aggiornerà tutti gli incroci esistenti mediante l'identificativo catastale de" & _
    "ll'immobile."
        '
        'pbarStatoIncroci
        '
        Me.pbarStatoIncroci.Location = New System.Drawing.Point(12, 140)
        Me.pbarStatoIncroci.Name = "pbarStatoIncroci"
        Me.pbarStatoIncroci.Size = New System.Drawing.Size(481, 23)
        Me.pbarStatoIncroci.TabIndex = 7
        '
        'btnAnnullaOperazione
        '
        Me.btnAnnullaOperazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnnullaOperazione.ForeColor = System.Drawing.Color.Red
        Me.btnAnnullaOperazione.Location = New System.Drawing.Point(163, 180)
        Me.btnAnnullaOperazione.Name = "btnAnnullaOperazione"
        Me.btnAnnullaOperazione.Size = New System.Drawing.Size(179, 30)
        Me.btnAnnullaOperazione.TabIndex = 8
        Me.btnAnnullaOperazione.Text = "ANNULLA"
        Me.btnAnnullaOperazione.UseVisualStyleBackColor = True
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = My.Resources.Resources.loading
        Me.PictureBox3.Location = New System.Drawing.Point(210, 59)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(86, 76)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox3.TabIndex = 9
        Me.PictureBox3.TabStop = False
        '
        'lblDescrizione
        '
        Me.lblDescrizione.AutoSize = True
        Me.lblDescrizione.Location = New System.Drawing.Point(12, 166)
        Me.lblDescrizione.Name = "lblDescrizione"
        Me.lblDescrizione.Size = New System.Drawing.Size(10, 13)
        Me.lblDescrizione.TabIndex = 10
        Me.lblDescrizione.Text = "-"
        '
        'lblPercentuale
        '
        Me.lblPercentuale.AutoSize = True
        Me.lblPercentuale.Location = New System.Drawing.Point(12, 124)
        Me.lblPercentuale.Name = "lblPercentuale"
        Me.lblPercentuale.Size = New System.Drawing.Size(10, 13)
        Me.lblPercentuale.TabIndex = 11
        Me.lblPercentuale.Text = "-"
        '
        'frmSincronizzaDatiMetriciDocfa
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(505, 222)
        Me.Controls.Add(Me.lblPercentuale)
        Me.Controls.Add(Me.lblDescrizione)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.btnAnnullaOperazione)
        Me.Controls.Add(Me.pbarStatoIncroci)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = My.Resources.Resources.datitares
        Me.MaximizeBox = False
        Me.Name = "frmSincronizzaDatiMetriciDocfa"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sincronizza Incroci"
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents bckSincronizzaCatastoGestionale As System.ComponentModel.BackgroundWorker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pbarStatoIncroci As System.Windows.Forms.ProgressBar
    Friend WithEvents btnAnnullaOperazione As System.Windows.Forms.Button
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents lblDescrizione As System.Windows.Forms.Label
    Friend WithEvents lblPercentuale As System.Windows.Forms.Label
End Class
