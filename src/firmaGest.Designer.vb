<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FirmaGest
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
        Me.Pbe = New System.Windows.Forms.Panel
        Me.Pbi = New System.Windows.Forms.PictureBox
        Me.help = New System.Windows.Forms.Label
        Me.EsciP = New System.Windows.Forms.Button
        Me.SalvaP = New System.Windows.Forms.Button
        Me.SaveDlg = New System.Windows.Forms.SaveFileDialog
        Me.btnCont0 = New System.Windows.Forms.PictureBox
        Me.btnLum0 = New System.Windows.Forms.PictureBox
        Me.tbContr = New System.Windows.Forms.TrackBar
        Me.tbLum = New System.Windows.Forms.TrackBar
        Me.SjsShape1 = New FotoFirmaMCTC.VelvanorShape
        Me.Imgd = New System.Windows.Forms.PictureBox
        Me.MsgW = New System.Windows.Forms.Button
        Me.Pbe.SuspendLayout()
        CType(Me.Pbi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnCont0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnLum0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbContr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbLum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SjsShape1.SuspendLayout()
        CType(Me.Imgd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Pbe
        '
        Me.Pbe.AutoScroll = True
        Me.Pbe.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Pbe.Controls.Add(Me.Pbi)
        Me.Pbe.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Pbe.Location = New System.Drawing.Point(6, 6)
        Me.Pbe.Name = "Pbe"
        Me.Pbe.Size = New System.Drawing.Size(1006, 454)
        Me.Pbe.TabIndex = 0
        '
        'Pbi
        '
        Me.Pbi.Location = New System.Drawing.Point(0, 0)
        Me.Pbi.Name = "Pbi"
        Me.Pbi.Size = New System.Drawing.Size(320, 312)
        Me.Pbi.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Pbi.TabIndex = 0
        Me.Pbi.TabStop = False
        '
        'help
        '
        Me.help.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.help.Location = New System.Drawing.Point(7, 463)
        Me.help.Name = "help"
        Me.help.Size = New System.Drawing.Size(718, 58)
        Me.help.TabIndex = 1
        Me.help.Text = "help"
        '
        'EsciP
        '
        Me.EsciP.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.EsciP.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EsciP.Image = My.Resources.Resources.button_cancel
        Me.EsciP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.EsciP.Location = New System.Drawing.Point(731, 617)
        Me.EsciP.Name = "EsciP"
        Me.EsciP.Size = New System.Drawing.Size(281, 46)
        Me.EsciP.TabIndex = 6
        Me.EsciP.Text = "Annulla"
        Me.EsciP.UseVisualStyleBackColor = True
        '
        'SalvaP
        '
        Me.SalvaP.BackColor = System.Drawing.Color.Lime
        Me.SalvaP.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SalvaP.Image = My.Resources.Resources.floppy
        Me.SalvaP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SalvaP.Location = New System.Drawing.Point(731, 564)
        Me.SalvaP.Name = "SalvaP"
        Me.SalvaP.Size = New System.Drawing.Size(281, 48)
        Me.SalvaP.TabIndex = 5
        Me.SalvaP.Text = "Salva"
        Me.SalvaP.UseVisualStyleBackColor = False
        '
        'btnCont0
        '
        Me.btnCont0.Image = My.Resources.Resources.contrast
        Me.btnCont0.Location = New System.Drawing.Point(733, 522)
        Me.btnCont0.Name = "btnCont0"
        Me.btnCont0.Size = New System.Drawing.Size(36, 36)
        Me.btnCont0.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.btnCont0.TabIndex = 62
        Me.btnCont0.TabStop = False
        '
        'btnLum0
        '
        Me.btnLum0.Image = My.Resources.Resources.brightness
        Me.btnLum0.Location = New System.Drawing.Point(731, 470)
        Me.btnLum0.Name = "btnLum0"
        Me.btnLum0.Size = New System.Drawing.Size(40, 40)
        Me.btnLum0.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.btnLum0.TabIndex = 61
        Me.btnLum0.TabStop = False
        '
        'tbContr
        '
        Me.tbContr.Location = New System.Drawing.Point(777, 530)
        Me.tbContr.Minimum = -10
        Me.tbContr.Name = "tbContr"
        Me.tbContr.Size = New System.Drawing.Size(235, 45)
        Me.tbContr.TabIndex = 60
        '
        'tbLum
        '
        Me.tbLum.Location = New System.Drawing.Point(777, 476)
        Me.tbLum.Minimum = -10
        Me.tbLum.Name = "tbLum"
        Me.tbLum.Size = New System.Drawing.Size(235, 45)
        Me.tbLum.TabIndex = 59
        '
        'SjsShape1
        '
        Me.SjsShape1.BorderColor = System.Drawing.Color.Silver
        Me.SjsShape1.Controls.Add(Me.Imgd)
        Me.SjsShape1.Location = New System.Drawing.Point(6, 524)
        Me.SjsShape1.Name = "SjsShape1"
        Me.SjsShape1.Radius = 0
        Me.SjsShape1.Size = New System.Drawing.Size(708, 140)
        Me.SjsShape1.TabIndex = 2
        Me.SjsShape1.TabStop = False
        '
        'Imgd
        '
        Me.Imgd.Location = New System.Drawing.Point(1, 1)
        Me.Imgd.Name = "Imgd"
        Me.Imgd.Size = New System.Drawing.Size(706, 138)
        Me.Imgd.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Imgd.TabIndex = 0
        Me.Imgd.TabStop = False
        '
        'MsgW
        '
        Me.MsgW.BackColor = System.Drawing.Color.Yellow
        Me.MsgW.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MsgW.Location = New System.Drawing.Point(155, 291)
        Me.MsgW.Name = "MsgW"
        Me.MsgW.Size = New System.Drawing.Size(708, 94)
        Me.MsgW.TabIndex = 63
        Me.MsgW.Tag = "Attendere....."
        Me.MsgW.Text = "Attendere....."
        Me.MsgW.UseVisualStyleBackColor = False
        '
        'FirmaGest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1018, 676)
        Me.Controls.Add(Me.MsgW)
        Me.Controls.Add(Me.SalvaP)
        Me.Controls.Add(Me.btnCont0)
        Me.Controls.Add(Me.btnLum0)
        Me.Controls.Add(Me.tbContr)
        Me.Controls.Add(Me.tbLum)
        Me.Controls.Add(Me.help)
        Me.Controls.Add(Me.EsciP)
        Me.Controls.Add(Me.SjsShape1)
        Me.Controls.Add(Me.Pbe)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FirmaGest"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Firma"
        Me.Pbe.ResumeLayout(False)
        Me.Pbe.PerformLayout()
        CType(Me.Pbi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnCont0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnLum0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbContr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbLum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SjsShape1.ResumeLayout(False)
        CType(Me.Imgd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Pbe As System.Windows.Forms.Panel
    Friend WithEvents Pbi As System.Windows.Forms.PictureBox
    Friend WithEvents help As System.Windows.Forms.Label
    Friend WithEvents SjsShape1 As FotoFirmaMCTC.VelvanorShape
    Friend WithEvents Imgd As System.Windows.Forms.PictureBox
    Friend WithEvents SalvaP As System.Windows.Forms.Button
    Friend WithEvents EsciP As System.Windows.Forms.Button
    Friend WithEvents SaveDlg As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnCont0 As System.Windows.Forms.PictureBox
    Friend WithEvents btnLum0 As System.Windows.Forms.PictureBox
    Friend WithEvents tbContr As System.Windows.Forms.TrackBar
    Friend WithEvents tbLum As System.Windows.Forms.TrackBar
    Friend WithEvents MsgW As System.Windows.Forms.Button
End Class
