<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WebCam
    Inherits System.Windows.Forms.Form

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
        Me.Anteprima = New System.Windows.Forms.PictureBox()
        Me.AcquisisciP = New System.Windows.Forms.Button()
        Me.AnnullaP = New System.Windows.Forms.Button()
        CType(Me.Anteprima, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Anteprima
        '
        Me.Anteprima.BackColor = System.Drawing.Color.Black
        Me.Anteprima.Location = New System.Drawing.Point(12, 12)
        Me.Anteprima.Name = "Anteprima"
        Me.Anteprima.Size = New System.Drawing.Size(640, 480)
        Me.Anteprima.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Anteprima.TabIndex = 0
        Me.Anteprima.TabStop = False
        '
        'AcquisisciP
        '
        Me.AcquisisciP.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AcquisisciP.Image = My.Resources.webcam
        Me.AcquisisciP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.AcquisisciP.Location = New System.Drawing.Point(284, 504)
        Me.AcquisisciP.Name = "AcquisisciP"
        Me.AcquisisciP.Size = New System.Drawing.Size(184, 56)
        Me.AcquisisciP.TabIndex = 1
        Me.AcquisisciP.Text = "Acquisisci"
        Me.AcquisisciP.UseVisualStyleBackColor = True
        '
        'AnnullaP
        '
        Me.AnnullaP.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.AnnullaP.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnnullaP.Image = My.Resources.button_cancel
        Me.AnnullaP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.AnnullaP.Location = New System.Drawing.Point(468, 504)
        Me.AnnullaP.Name = "AnnullaP"
        Me.AnnullaP.Size = New System.Drawing.Size(184, 56)
        Me.AnnullaP.TabIndex = 2
        Me.AnnullaP.Text = "Annulla"
        Me.AnnullaP.UseVisualStyleBackColor = True
        '
        'WebCam
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.AnnullaP
        Me.ClientSize = New System.Drawing.Size(664, 572)
        Me.Controls.Add(Me.Anteprima)
        Me.Controls.Add(Me.AcquisisciP)
        Me.Controls.Add(Me.AnnullaP)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "WebCam"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "WebCam"
        CType(Me.Anteprima, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Anteprima As System.Windows.Forms.PictureBox
    Friend WithEvents AcquisisciP As System.Windows.Forms.Button
    Friend WithEvents AnnullaP As System.Windows.Forms.Button
End Class
