<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FotoFirma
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FotoFirma))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.msgW = New System.Windows.Forms.Button()
        Me.FotoP = New System.Windows.Forms.Button()
        Me.FirmaP = New System.Windows.Forms.Button()
        Me.OpenDlg = New System.Windows.Forms.OpenFileDialog()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.AnteprimaP = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ScannerP3 = New System.Windows.Forms.Button()
        Me.ScannerP2 = New System.Windows.Forms.Button()
        Me.FirmaA = New System.Windows.Forms.PictureBox()
        Me.FotoA = New System.Windows.Forms.PictureBox()
        Me.Neutro = New System.Windows.Forms.PictureBox()
        Me.AnteprimaI = New System.Windows.Forms.PictureBox()
        Me.CfgP = New System.Windows.Forms.Button()
        Me.EsciP = New System.Windows.Forms.Button()
        Me.ScannerP1 = New System.Windows.Forms.Button()
        Me.ScannerP0 = New System.Windows.Forms.Button()
        Me.VelvanorShape1 = New FotoFirmaMCTC.VelvanorShape()
        Me.FirmaI = New System.Windows.Forms.PictureBox()
        Me.FotoS = New FotoFirmaMCTC.VelvanorShape()
        Me.FotoI = New System.Windows.Forms.PictureBox()
        Me.ImgS = New FotoFirmaMCTC.VelvanorShape()
        Me.Img = New System.Windows.Forms.PictureBox()
        CType(Me.FirmaA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FotoA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Neutro, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AnteprimaI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.VelvanorShape1.SuspendLayout()
        CType(Me.FirmaI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FotoS.SuspendLayout()
        CType(Me.FotoI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ImgS.SuspendLayout()
        CType(Me.Img, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(464, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(184, 24)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "2) Selezionare la foto"
        '
        'msgW
        '
        Me.msgW.BackColor = System.Drawing.Color.Yellow
        Me.msgW.Font = New System.Drawing.Font("Arial", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.msgW.Location = New System.Drawing.Point(601, -70)
        Me.msgW.Name = "msgW"
        Me.msgW.Size = New System.Drawing.Size(395, 96)
        Me.msgW.TabIndex = 146
        Me.msgW.Text = "Attendi..."
        Me.msgW.UseVisualStyleBackColor = False
        Me.msgW.Visible = False
        '
        'FotoP
        '
        Me.FotoP.Enabled = False
        Me.FotoP.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FotoP.Location = New System.Drawing.Point(464, 104)
        Me.FotoP.Name = "FotoP"
        Me.FotoP.Size = New System.Drawing.Size(208, 208)
        Me.FotoP.TabIndex = 3
        Me.FotoP.Text = "Foto"
        Me.FotoP.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.FotoP.UseVisualStyleBackColor = True
        '
        'FirmaP
        '
        Me.FirmaP.Enabled = False
        Me.FirmaP.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FirmaP.Location = New System.Drawing.Point(464, 376)
        Me.FirmaP.Name = "FirmaP"
        Me.FirmaP.Size = New System.Drawing.Size(208, 208)
        Me.FirmaP.TabIndex = 4
        Me.FirmaP.Text = "Firma"
        Me.FirmaP.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.FirmaP.UseVisualStyleBackColor = True
        '
        'OpenDlg
        '
        Me.OpenDlg.FileName = "OpenFileDialog1"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(687, 23)
        Me.Label3.TabIndex = 152
        Me.Label3.Text = "1) Usare lo Scanner (a 300 DPI), la WebCam, il Tablet, oppure selezionare il file"
        '
        'AnteprimaP
        '
        Me.AnteprimaP.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnteprimaP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.AnteprimaP.Location = New System.Drawing.Point(747, 32)
        Me.AnteprimaP.Name = "AnteprimaP"
        Me.AnteprimaP.Size = New System.Drawing.Size(184, 48)
        Me.AnteprimaP.TabIndex = 7
        Me.AnteprimaP.Text = "Anteprima patente"
        Me.AnteprimaP.UseVisualStyleBackColor = True
        Me.AnteprimaP.Visible = False
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(464, 352)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(184, 24)
        Me.Label4.TabIndex = 158
        Me.Label4.Text = "3) Selezionare la firma"
        '
        'ScannerP3
        '
        Me.ScannerP3.BackgroundImage = CType(resources.GetObject("ScannerP3.BackgroundImage"), System.Drawing.Image)
        Me.ScannerP3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.ScannerP3.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ScannerP3.Location = New System.Drawing.Point(254, 32)
        Me.ScannerP3.Name = "ScannerP3"
        Me.ScannerP3.Size = New System.Drawing.Size(64, 48)
        Me.ScannerP3.TabIndex = 2
        Me.ScannerP3.UseVisualStyleBackColor = True
        '
        'ScannerP2
        '
        Me.ScannerP2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ScannerP2.Image = My.Resources.webcam
        Me.ScannerP2.Location = New System.Drawing.Point(130, 32)
        Me.ScannerP2.Name = "ScannerP2"
        Me.ScannerP2.Size = New System.Drawing.Size(64, 48)
        Me.ScannerP2.TabIndex = 1
        Me.ScannerP2.UseVisualStyleBackColor = True
        '
        'FirmaA
        '
        Me.FirmaA.Location = New System.Drawing.Point(886, 545)
        Me.FirmaA.Name = "FirmaA"
        Me.FirmaA.Size = New System.Drawing.Size(100, 50)
        Me.FirmaA.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.FirmaA.TabIndex = 157
        Me.FirmaA.TabStop = False
        Me.FirmaA.Visible = False
        '
        'FotoA
        '
        Me.FotoA.Location = New System.Drawing.Point(809, 545)
        Me.FotoA.Name = "FotoA"
        Me.FotoA.Size = New System.Drawing.Size(100, 50)
        Me.FotoA.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.FotoA.TabIndex = 156
        Me.FotoA.TabStop = False
        Me.FotoA.Visible = False
        '
        'Neutro
        '
        Me.Neutro.Image = CType(resources.GetObject("Neutro.Image"), System.Drawing.Image)
        Me.Neutro.Location = New System.Drawing.Point(809, 489)
        Me.Neutro.Name = "Neutro"
        Me.Neutro.Size = New System.Drawing.Size(100, 50)
        Me.Neutro.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Neutro.TabIndex = 155
        Me.Neutro.TabStop = False
        Me.Neutro.Visible = False
        '
        'AnteprimaI
        '
        Me.AnteprimaI.Image = CType(resources.GetObject("AnteprimaI.Image"), System.Drawing.Image)
        Me.AnteprimaI.Location = New System.Drawing.Point(700, 545)
        Me.AnteprimaI.Name = "AnteprimaI"
        Me.AnteprimaI.Size = New System.Drawing.Size(100, 50)
        Me.AnteprimaI.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.AnteprimaI.TabIndex = 154
        Me.AnteprimaI.TabStop = False
        Me.AnteprimaI.Visible = False
        '
        'CfgP
        '
        Me.CfgP.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CfgP.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CfgP.Image = My.Resources.settings
        Me.CfgP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CfgP.Location = New System.Drawing.Point(616, 616)
        Me.CfgP.Name = "CfgP"
        Me.CfgP.Size = New System.Drawing.Size(184, 56)
        Me.CfgP.TabIndex = 5
        Me.CfgP.Text = "            Configurazione"
        Me.CfgP.UseVisualStyleBackColor = True
        '
        'EsciP
        '
        Me.EsciP.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.EsciP.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EsciP.Image = My.Resources.button_cancel
        Me.EsciP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.EsciP.Location = New System.Drawing.Point(824, 616)
        Me.EsciP.Name = "EsciP"
        Me.EsciP.Size = New System.Drawing.Size(184, 56)
        Me.EsciP.TabIndex = 6
        Me.EsciP.Text = "            Esci"
        Me.EsciP.UseVisualStyleBackColor = True
        '
        'ScannerP1
        '
        Me.ScannerP1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ScannerP1.Image = My.Resources.folder_open
        Me.ScannerP1.Location = New System.Drawing.Point(378, 32)
        Me.ScannerP1.Name = "ScannerP1"
        Me.ScannerP1.Size = New System.Drawing.Size(64, 48)
        Me.ScannerP1.TabIndex = 3
        Me.ScannerP1.UseVisualStyleBackColor = True
        '
        'ScannerP0
        '
        Me.ScannerP0.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ScannerP0.Image = My.Resources.scanner_1
        Me.ScannerP0.Location = New System.Drawing.Point(6, 32)
        Me.ScannerP0.Name = "ScannerP0"
        Me.ScannerP0.Size = New System.Drawing.Size(64, 48)
        Me.ScannerP0.TabIndex = 0
        Me.ScannerP0.UseVisualStyleBackColor = True
        '
        'VelvanorShape1
        '
        Me.VelvanorShape1.BorderColor = System.Drawing.Color.Silver
        Me.VelvanorShape1.Controls.Add(Me.FirmaI)
        Me.VelvanorShape1.Location = New System.Drawing.Point(680, 416)
        Me.VelvanorShape1.Name = "VelvanorShape1"
        Me.VelvanorShape1.Radius = 0
        Me.VelvanorShape1.Size = New System.Drawing.Size(328, 69)
        Me.VelvanorShape1.TabIndex = 150
        Me.VelvanorShape1.TabStop = False
        '
        'FirmaI
        '
        Me.FirmaI.Location = New System.Drawing.Point(2, 2)
        Me.FirmaI.Name = "FirmaI"
        Me.FirmaI.Size = New System.Drawing.Size(324, 65)
        Me.FirmaI.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.FirmaI.TabIndex = 0
        Me.FirmaI.TabStop = False
        '
        'FotoS
        '
        Me.FotoS.BorderColor = System.Drawing.Color.Silver
        Me.FotoS.Controls.Add(Me.FotoI)
        Me.FotoS.Location = New System.Drawing.Point(760, 104)
        Me.FotoS.Name = "FotoS"
        Me.FotoS.Radius = 0
        Me.FotoS.Size = New System.Drawing.Size(173, 209)
        Me.FotoS.TabIndex = 149
        Me.FotoS.TabStop = False
        '
        'FotoI
        '
        Me.FotoI.Location = New System.Drawing.Point(2, 2)
        Me.FotoI.Name = "FotoI"
        Me.FotoI.Size = New System.Drawing.Size(169, 205)
        Me.FotoI.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.FotoI.TabIndex = 0
        Me.FotoI.TabStop = False
        '
        'ImgS
        '
        Me.ImgS.BorderColor = System.Drawing.Color.Silver
        Me.ImgS.Controls.Add(Me.Img)
        Me.ImgS.Location = New System.Drawing.Point(6, 86)
        Me.ImgS.Name = "ImgS"
        Me.ImgS.Radius = 0
        Me.ImgS.Size = New System.Drawing.Size(437, 589)
        Me.ImgS.TabIndex = 2
        Me.ImgS.TabStop = False
        '
        'Img
        '
        Me.Img.Location = New System.Drawing.Point(2, 2)
        Me.Img.Name = "Img"
        Me.Img.Size = New System.Drawing.Size(433, 585)
        Me.Img.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Img.TabIndex = 0
        Me.Img.TabStop = False
        '
        'FotoFirma
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1018, 684)
        Me.Controls.Add(Me.ScannerP3)
        Me.Controls.Add(Me.ScannerP2)
        Me.Controls.Add(Me.FirmaA)
        Me.Controls.Add(Me.FotoA)
        Me.Controls.Add(Me.Neutro)
        Me.Controls.Add(Me.AnteprimaI)
        Me.Controls.Add(Me.AnteprimaP)
        Me.Controls.Add(Me.CfgP)
        Me.Controls.Add(Me.VelvanorShape1)
        Me.Controls.Add(Me.msgW)
        Me.Controls.Add(Me.EsciP)
        Me.Controls.Add(Me.FotoS)
        Me.Controls.Add(Me.FirmaP)
        Me.Controls.Add(Me.FotoP)
        Me.Controls.Add(Me.ScannerP1)
        Me.Controls.Add(Me.ScannerP0)
        Me.Controls.Add(Me.ImgS)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FotoFirma"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Foto e Firma per MCTC"
        CType(Me.FirmaA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FotoA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Neutro, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AnteprimaI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.VelvanorShape1.ResumeLayout(False)
        CType(Me.FirmaI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FotoS.ResumeLayout(False)
        CType(Me.FotoI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ImgS.ResumeLayout(False)
        CType(Me.Img, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ImgS As FotoFirmaMCTC.VelvanorShape
    Friend WithEvents ScannerP0 As System.Windows.Forms.Button
    Friend WithEvents ScannerP1 As System.Windows.Forms.Button
    Friend WithEvents Img As System.Windows.Forms.PictureBox
    Friend WithEvents msgW As System.Windows.Forms.Button
    Friend WithEvents FotoP As System.Windows.Forms.Button
    Friend WithEvents FirmaP As System.Windows.Forms.Button
    Friend WithEvents FotoS As FotoFirmaMCTC.VelvanorShape
    Friend WithEvents FotoI As System.Windows.Forms.PictureBox
    Friend WithEvents VelvanorShape1 As FotoFirmaMCTC.VelvanorShape
    Friend WithEvents FirmaI As System.Windows.Forms.PictureBox
    Friend WithEvents EsciP As System.Windows.Forms.Button
    Friend WithEvents OpenDlg As System.Windows.Forms.OpenFileDialog
    Friend WithEvents CfgP As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents AnteprimaP As System.Windows.Forms.Button
    Friend WithEvents AnteprimaI As System.Windows.Forms.PictureBox
    Friend WithEvents Neutro As System.Windows.Forms.PictureBox
    Friend WithEvents FotoA As System.Windows.Forms.PictureBox
    Friend WithEvents FirmaA As System.Windows.Forms.PictureBox
    Friend WithEvents ScannerP2 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ScannerP3 As System.Windows.Forms.Button

End Class
