<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FotoGest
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
    'Non modificarla mai con lo strumento di modifica del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FotoGest))
        Me.Pbe = New System.Windows.Forms.Panel()
        Me.Pbi = New System.Windows.Forms.PictureBox()
        Me.MsgW = New System.Windows.Forms.Button()
        Me.SaveDlg = New System.Windows.Forms.SaveFileDialog()
        Me.zoomata = New System.Windows.Forms.Label()
        Me.tbLum = New System.Windows.Forms.TrackBar()
        Me.tbContr = New System.Windows.Forms.TrackBar()
        Me.btnCont0 = New System.Windows.Forms.PictureBox()
        Me.btnLum0 = New System.Windows.Forms.PictureBox()
        Me.btnRuota90 = New System.Windows.Forms.PictureBox()
        Me.btnRuotaDx = New System.Windows.Forms.PictureBox()
        Me.btnRuotaSx = New System.Windows.Forms.PictureBox()
        Me.Piu = New System.Windows.Forms.PictureBox()
        Me.Meno = New System.Windows.Forms.PictureBox()
        Me.TestP = New System.Windows.Forms.Button()
        Me.EsciP = New System.Windows.Forms.Button()
        Me.SalvaP = New System.Windows.Forms.Button()
        Me.VelvanorShape1 = New FotoFirmaMCTC.VelvanorShape()
        Me.Imgd = New System.Windows.Forms.PictureBox()
        Me.bAutomatico = New System.Windows.Forms.Button()
        Me.Pbe.SuspendLayout()
        CType(Me.Pbi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbLum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbContr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnCont0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnLum0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnRuota90, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnRuotaDx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnRuotaSx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Piu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Meno, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.VelvanorShape1.SuspendLayout()
        CType(Me.Imgd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Pbe
        '
        Me.Pbe.AutoScroll = True
        Me.Pbe.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Pbe.Controls.Add(Me.Pbi)
        Me.Pbe.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Pbe.Location = New System.Drawing.Point(12, 8)
        Me.Pbe.Name = "Pbe"
        Me.Pbe.Size = New System.Drawing.Size(700, 661)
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
        'MsgW
        '
        Me.MsgW.BackColor = System.Drawing.Color.Yellow
        Me.MsgW.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MsgW.Location = New System.Drawing.Point(158, 280)
        Me.MsgW.Name = "MsgW"
        Me.MsgW.Size = New System.Drawing.Size(708, 94)
        Me.MsgW.TabIndex = 46
        Me.MsgW.Tag = "Attendere....."
        Me.MsgW.Text = "Attendere....."
        Me.MsgW.UseVisualStyleBackColor = False
        '
        'zoomata
        '
        Me.zoomata.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.zoomata.Location = New System.Drawing.Point(920, 8)
        Me.zoomata.Name = "zoomata"
        Me.zoomata.Size = New System.Drawing.Size(50, 40)
        Me.zoomata.TabIndex = 49
        Me.zoomata.Text = "100%"
        Me.zoomata.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.zoomata.UseCompatibleTextRendering = True
        '
        'tbLum
        '
        Me.tbLum.Location = New System.Drawing.Point(774, 66)
        Me.tbLum.Minimum = -10
        Me.tbLum.Name = "tbLum"
        Me.tbLum.Size = New System.Drawing.Size(235, 45)
        Me.tbLum.TabIndex = 50
        '
        'tbContr
        '
        Me.tbContr.Location = New System.Drawing.Point(774, 120)
        Me.tbContr.Minimum = -10
        Me.tbContr.Name = "tbContr"
        Me.tbContr.Size = New System.Drawing.Size(235, 45)
        Me.tbContr.TabIndex = 52
        '
        'btnCont0
        '
        Me.btnCont0.Image = Global.FotoFirmaMCTC.My.Resources.Resources.contrast
        Me.btnCont0.Location = New System.Drawing.Point(730, 112)
        Me.btnCont0.Name = "btnCont0"
        Me.btnCont0.Size = New System.Drawing.Size(36, 36)
        Me.btnCont0.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.btnCont0.TabIndex = 58
        Me.btnCont0.TabStop = False
        '
        'btnLum0
        '
        Me.btnLum0.Image = Global.FotoFirmaMCTC.My.Resources.Resources.brightness
        Me.btnLum0.Location = New System.Drawing.Point(728, 60)
        Me.btnLum0.Name = "btnLum0"
        Me.btnLum0.Size = New System.Drawing.Size(40, 40)
        Me.btnLum0.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.btnLum0.TabIndex = 57
        Me.btnLum0.TabStop = False
        '
        'btnRuota90
        '
        Me.btnRuota90.Image = Global.FotoFirmaMCTC.My.Resources.Resources.process_arrows
        Me.btnRuota90.Location = New System.Drawing.Point(832, 8)
        Me.btnRuota90.Name = "btnRuota90"
        Me.btnRuota90.Size = New System.Drawing.Size(40, 40)
        Me.btnRuota90.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.btnRuota90.TabIndex = 56
        Me.btnRuota90.TabStop = False
        '
        'btnRuotaDx
        '
        Me.btnRuotaDx.Image = Global.FotoFirmaMCTC.My.Resources.Resources.forward
        Me.btnRuotaDx.Location = New System.Drawing.Point(780, 8)
        Me.btnRuotaDx.Name = "btnRuotaDx"
        Me.btnRuotaDx.Size = New System.Drawing.Size(40, 40)
        Me.btnRuotaDx.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.btnRuotaDx.TabIndex = 55
        Me.btnRuotaDx.TabStop = False
        '
        'btnRuotaSx
        '
        Me.btnRuotaSx.Image = Global.FotoFirmaMCTC.My.Resources.Resources.back
        Me.btnRuotaSx.Location = New System.Drawing.Point(728, 8)
        Me.btnRuotaSx.Name = "btnRuotaSx"
        Me.btnRuotaSx.Size = New System.Drawing.Size(40, 40)
        Me.btnRuotaSx.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.btnRuotaSx.TabIndex = 54
        Me.btnRuotaSx.TabStop = False
        '
        'Piu
        '
        Me.Piu.Image = CType(resources.GetObject("Piu.Image"), System.Drawing.Image)
        Me.Piu.Location = New System.Drawing.Point(884, 8)
        Me.Piu.Name = "Piu"
        Me.Piu.Size = New System.Drawing.Size(40, 40)
        Me.Piu.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Piu.TabIndex = 48
        Me.Piu.TabStop = False
        '
        'Meno
        '
        Me.Meno.Image = CType(resources.GetObject("Meno.Image"), System.Drawing.Image)
        Me.Meno.Location = New System.Drawing.Point(969, 8)
        Me.Meno.Name = "Meno"
        Me.Meno.Size = New System.Drawing.Size(40, 40)
        Me.Meno.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Meno.TabIndex = 47
        Me.Meno.TabStop = False
        '
        'TestP
        '
        Me.TestP.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TestP.Image = CType(resources.GetObject("TestP.Image"), System.Drawing.Image)
        Me.TestP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TestP.Location = New System.Drawing.Point(728, 613)
        Me.TestP.Name = "TestP"
        Me.TestP.Size = New System.Drawing.Size(120, 56)
        Me.TestP.TabIndex = 7
        Me.TestP.Text = "Test "
        Me.TestP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TestP.UseVisualStyleBackColor = True
        '
        'EsciP
        '
        Me.EsciP.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.EsciP.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EsciP.Image = Global.FotoFirmaMCTC.My.Resources.Resources.button_cancel
        Me.EsciP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.EsciP.Location = New System.Drawing.Point(889, 613)
        Me.EsciP.Name = "EsciP"
        Me.EsciP.Size = New System.Drawing.Size(120, 56)
        Me.EsciP.TabIndex = 6
        Me.EsciP.Text = "Annulla"
        Me.EsciP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.EsciP.UseVisualStyleBackColor = True
        '
        'SalvaP
        '
        Me.SalvaP.BackColor = System.Drawing.Color.Lime
        Me.SalvaP.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SalvaP.Image = Global.FotoFirmaMCTC.My.Resources.Resources.floppy
        Me.SalvaP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SalvaP.Location = New System.Drawing.Point(728, 551)
        Me.SalvaP.Name = "SalvaP"
        Me.SalvaP.Size = New System.Drawing.Size(281, 56)
        Me.SalvaP.TabIndex = 5
        Me.SalvaP.Text = "Salva"
        Me.SalvaP.UseVisualStyleBackColor = False
        '
        'VelvanorShape1
        '
        Me.VelvanorShape1.BorderColor = System.Drawing.Color.Silver
        Me.VelvanorShape1.Controls.Add(Me.Imgd)
        Me.VelvanorShape1.Location = New System.Drawing.Point(728, 209)
        Me.VelvanorShape1.Name = "VelvanorShape1"
        Me.VelvanorShape1.Radius = 0
        Me.VelvanorShape1.Size = New System.Drawing.Size(281, 336)
        Me.VelvanorShape1.TabIndex = 2
        Me.VelvanorShape1.TabStop = False
        '
        'Imgd
        '
        Me.Imgd.Location = New System.Drawing.Point(8, 8)
        Me.Imgd.Name = "Imgd"
        Me.Imgd.Size = New System.Drawing.Size(265, 320)
        Me.Imgd.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Imgd.TabIndex = 0
        Me.Imgd.TabStop = False
        '
        'bAutomatico
        '
        Me.bAutomatico.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bAutomatico.Location = New System.Drawing.Point(727, 154)
        Me.bAutomatico.Name = "bAutomatico"
        Me.bAutomatico.Size = New System.Drawing.Size(279, 28)
        Me.bAutomatico.TabIndex = 59
        Me.bAutomatico.Text = "Regolazione automatica"
        Me.bAutomatico.UseVisualStyleBackColor = True
        '
        'FotoGest
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1018, 676)
        Me.Controls.Add(Me.bAutomatico)
        Me.Controls.Add(Me.Piu)
        Me.Controls.Add(Me.btnCont0)
        Me.Controls.Add(Me.btnLum0)
        Me.Controls.Add(Me.btnRuota90)
        Me.Controls.Add(Me.btnRuotaDx)
        Me.Controls.Add(Me.btnRuotaSx)
        Me.Controls.Add(Me.tbContr)
        Me.Controls.Add(Me.tbLum)
        Me.Controls.Add(Me.zoomata)
        Me.Controls.Add(Me.Meno)
        Me.Controls.Add(Me.MsgW)
        Me.Controls.Add(Me.TestP)
        Me.Controls.Add(Me.EsciP)
        Me.Controls.Add(Me.SalvaP)
        Me.Controls.Add(Me.VelvanorShape1)
        Me.Controls.Add(Me.Pbe)
        Me.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FotoGest"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Foto"
        Me.Pbe.ResumeLayout(False)
        Me.Pbe.PerformLayout()
        CType(Me.Pbi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbLum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbContr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnCont0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnLum0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnRuota90, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnRuotaDx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnRuotaSx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Piu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Meno, System.ComponentModel.ISupportInitialize).EndInit()
        Me.VelvanorShape1.ResumeLayout(False)
        CType(Me.Imgd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Pbe As System.Windows.Forms.Panel
    Friend WithEvents Pbi As System.Windows.Forms.PictureBox
    Friend WithEvents VelvanorShape1 As VelvanorShape
    Friend WithEvents Imgd As System.Windows.Forms.PictureBox
    Friend WithEvents SalvaP As System.Windows.Forms.Button
    Friend WithEvents EsciP As System.Windows.Forms.Button
    Friend WithEvents TestP As System.Windows.Forms.Button
    Friend WithEvents MsgW As System.Windows.Forms.Button
    Friend WithEvents SaveDlg As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Meno As System.Windows.Forms.PictureBox
    Friend WithEvents Piu As System.Windows.Forms.PictureBox
    Friend WithEvents zoomata As System.Windows.Forms.Label
    Friend WithEvents tbLum As System.Windows.Forms.TrackBar
    Friend WithEvents tbContr As System.Windows.Forms.TrackBar
    Friend WithEvents btnRuotaSx As System.Windows.Forms.PictureBox
    Friend WithEvents btnRuotaDx As System.Windows.Forms.PictureBox
    Friend WithEvents btnRuota90 As System.Windows.Forms.PictureBox
    Friend WithEvents btnLum0 As System.Windows.Forms.PictureBox
    Friend WithEvents btnCont0 As System.Windows.Forms.PictureBox
    Friend WithEvents bAutomatico As System.Windows.Forms.Button
End Class
