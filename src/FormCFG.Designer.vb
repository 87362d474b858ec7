<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormCFG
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormCFG))
        Me.ScannerP = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.WCres = New System.Windows.Forms.ComboBox
        Me.WCname = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.SerialT = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.KeyT = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.email = New System.Windows.Forms.LinkLabel
        Me.Label3 = New System.Windows.Forms.Label
        Me.OkP = New System.Windows.Forms.Button
        Me.EsciP = New System.Windows.Forms.Button
        Me.TabletT = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Passwordt = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.UsernameT = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.firmaDPI200 = New System.Windows.Forms.RadioButton
        Me.firmaDPI600 = New System.Windows.Forms.RadioButton
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'ScannerP
        '
        Me.ScannerP.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ScannerP.Image = Global.FotoFirmaMCTC.My.Resources.Resources.scanner_1
        Me.ScannerP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ScannerP.Location = New System.Drawing.Point(12, 12)
        Me.ScannerP.Name = "ScannerP"
        Me.ScannerP.Size = New System.Drawing.Size(289, 48)
        Me.ScannerP.TabIndex = 1
        Me.ScannerP.Text = "            Seleziona scanner"
        Me.ScannerP.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.WCres)
        Me.GroupBox1.Controls.Add(Me.WCname)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 66)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(289, 113)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "WebCam"
        '
        'WCres
        '
        Me.WCres.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.WCres.FormattingEnabled = True
        Me.WCres.Location = New System.Drawing.Point(6, 68)
        Me.WCres.Name = "WCres"
        Me.WCres.Size = New System.Drawing.Size(277, 27)
        Me.WCres.TabIndex = 1
        '
        'WCname
        '
        Me.WCname.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.WCname.FormattingEnabled = True
        Me.WCname.Location = New System.Drawing.Point(6, 25)
        Me.WCname.Name = "WCname"
        Me.WCname.Size = New System.Drawing.Size(277, 27)
        Me.WCname.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(-11, 194)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(168, 27)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Numero di serie"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SerialT
        '
        Me.SerialT.BackColor = System.Drawing.Color.Yellow
        Me.SerialT.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SerialT.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SerialT.Location = New System.Drawing.Point(163, 192)
        Me.SerialT.Name = "SerialT"
        Me.SerialT.Size = New System.Drawing.Size(138, 29)
        Me.SerialT.TabIndex = 5
        Me.SerialT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(-11, 237)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(168, 27)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Attivazione"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'KeyT
        '
        Me.KeyT.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyT.Location = New System.Drawing.Point(163, 235)
        Me.KeyT.MaxLength = 5
        Me.KeyT.Name = "KeyT"
        Me.KeyT.Size = New System.Drawing.Size(138, 29)
        Me.KeyT.TabIndex = 8
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.email)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 494)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(289, 91)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        '
        'email
        '
        Me.email.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.email.Location = New System.Drawing.Point(6, 45)
        Me.email.Name = "email"
        Me.email.Size = New System.Drawing.Size(277, 31)
        Me.email.TabIndex = 10
        Me.email.TabStop = True
        Me.email.Text = "assistenza@helpdesk.example"
        Me.email.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(277, 23)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Servizio di assistenza tecnica:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'OkP
        '
        Me.OkP.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkP.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OkP.Image = CType(resources.GetObject("OkP.Image"), System.Drawing.Image)
        Me.OkP.Location = New System.Drawing.Point(53, 605)
        Me.OkP.Name = "OkP"
        Me.OkP.Size = New System.Drawing.Size(56, 56)
        Me.OkP.TabIndex = 153
        Me.OkP.UseVisualStyleBackColor = True
        '
        'EsciP
        '
        Me.EsciP.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.EsciP.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EsciP.Image = Global.FotoFirmaMCTC.My.Resources.Resources.button_cancel
        Me.EsciP.Location = New System.Drawing.Point(193, 605)
        Me.EsciP.Name = "EsciP"
        Me.EsciP.Size = New System.Drawing.Size(56, 56)
        Me.EsciP.TabIndex = 152
        Me.EsciP.UseVisualStyleBackColor = True
        '
        'TabletT
        '
        Me.TabletT.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabletT.Location = New System.Drawing.Point(163, 281)
        Me.TabletT.MaxLength = 20
        Me.TabletT.Name = "TabletT"
        Me.TabletT.Size = New System.Drawing.Size(138, 29)
        Me.TabletT.TabIndex = 9
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(-11, 283)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(168, 27)
        Me.Label2.TabIndex = 154
        Me.Label2.Text = "Attivazione Tablet"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Passwordt
        '
        Me.Passwordt.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Passwordt.Location = New System.Drawing.Point(164, 373)
        Me.Passwordt.MaxLength = 30
        Me.Passwordt.Name = "Passwordt"
        Me.Passwordt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Passwordt.Size = New System.Drawing.Size(138, 29)
        Me.Passwordt.TabIndex = 157
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(-10, 375)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(168, 27)
        Me.Label5.TabIndex = 158
        Me.Label5.Text = "Password"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UsernameT
        '
        Me.UsernameT.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UsernameT.Location = New System.Drawing.Point(164, 327)
        Me.UsernameT.MaxLength = 10
        Me.UsernameT.Name = "UsernameT"
        Me.UsernameT.Size = New System.Drawing.Size(138, 29)
        Me.UsernameT.TabIndex = 156
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(-10, 329)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(168, 27)
        Me.Label6.TabIndex = 155
        Me.Label6.Text = "Username"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.firmaDPI200)
        Me.GroupBox3.Controls.Add(Me.firmaDPI600)
        Me.GroupBox3.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(12, 417)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(289, 61)
        Me.GroupBox3.TabIndex = 159
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Generazione immagine firma"
        '
        'firmaDPI200
        '
        Me.firmaDPI200.AutoSize = True
        Me.firmaDPI200.Location = New System.Drawing.Point(150, 25)
        Me.firmaDPI200.Name = "firmaDPI200"
        Me.firmaDPI200.Size = New System.Drawing.Size(85, 23)
        Me.firmaDPI200.TabIndex = 157
        Me.firmaDPI200.Text = "200 DPI"
        Me.firmaDPI200.UseVisualStyleBackColor = True
        '
        'firmaDPI600
        '
        Me.firmaDPI600.AutoSize = True
        Me.firmaDPI600.Checked = True
        Me.firmaDPI600.Location = New System.Drawing.Point(11, 25)
        Me.firmaDPI600.Name = "firmaDPI600"
        Me.firmaDPI600.Size = New System.Drawing.Size(85, 23)
        Me.firmaDPI600.TabIndex = 156
        Me.firmaDPI600.TabStop = True
        Me.firmaDPI600.Text = "600 DPI"
        Me.firmaDPI600.UseVisualStyleBackColor = True
        '
        'FormCFG
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.EsciP
        Me.ClientSize = New System.Drawing.Size(314, 671)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Passwordt)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.UsernameT)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TabletT)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.OkP)
        Me.Controls.Add(Me.EsciP)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.KeyT)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.SerialT)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ScannerP)
        Me.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormCFG"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FotoFirmaMCTC - configurazione"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ScannerP As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents WCname As System.Windows.Forms.ComboBox
    Friend WithEvents WCres As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SerialT As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents KeyT As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents email As System.Windows.Forms.LinkLabel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents OkP As System.Windows.Forms.Button
    Friend WithEvents EsciP As System.Windows.Forms.Button
    Friend WithEvents TabletT As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Passwordt As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents UsernameT As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents firmaDPI200 As System.Windows.Forms.RadioButton
    Friend WithEvents firmaDPI600 As System.Windows.Forms.RadioButton
End Class
