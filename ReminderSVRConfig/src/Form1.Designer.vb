<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim FreqüenciaLabel As System.Windows.Forms.Label
        Dim HoraComprobacioLabel As System.Windows.Forms.Label
        Dim HoraFiComprovacioLabel As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim DiesEntreEnviamentsLabel As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Me.lblEstado = New System.Windows.Forms.Label()
        Me.btnInstalar = New System.Windows.Forms.Button()
        Me.btnDesinstalar = New System.Windows.Forms.Button()
        Me.btnIniciar = New System.Windows.Forms.Button()
        Me.btnParar = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtSMTP_PORT = New System.Windows.Forms.NumericUpDown()
        Me.chkSMTP_SSL = New System.Windows.Forms.CheckBox()
        Me.txtSMTP_Mail = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtSMTPDestinatario = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.btnSMTPCheck = New System.Windows.Forms.Button()
        Me.txtSMTP_HOST = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtSMTP_USERNAME = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtSMTP_PASSWORD = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.HoraFiComprovacioDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.HoraComprobacioDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.FreqüenciaNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.btnDesar = New System.Windows.Forms.Button()
        Me.btnSortir = New System.Windows.Forms.Button()
        Me.MyConfigBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DiesEntreEnviamentsNumericUpDown = New System.Windows.Forms.NumericUpDown()
        FreqüenciaLabel = New System.Windows.Forms.Label()
        HoraComprobacioLabel = New System.Windows.Forms.Label()
        HoraFiComprovacioLabel = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        DiesEntreEnviamentsLabel = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.txtSMTP_PORT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.FreqüenciaNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MyConfigBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DiesEntreEnviamentsNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FreqüenciaLabel
        '
        FreqüenciaLabel.AutoSize = True
        FreqüenciaLabel.Location = New System.Drawing.Point(7, 73)
        FreqüenciaLabel.Name = "FreqüenciaLabel"
        FreqüenciaLabel.Size = New System.Drawing.Size(117, 13)
        FreqüenciaLabel.TabIndex = 0
        FreqüenciaLabel.Text = "Freqüencia (en minuts):"
        '
        'HoraComprobacioLabel
        '
        HoraComprobacioLabel.AutoSize = True
        HoraComprobacioLabel.Location = New System.Drawing.Point(7, 25)
        HoraComprobacioLabel.Name = "HoraComprobacioLabel"
        HoraComprobacioLabel.Size = New System.Drawing.Size(98, 13)
        HoraComprobacioLabel.TabIndex = 2
        HoraComprobacioLabel.Text = "Hora Comprobacio:"
        '
        'HoraFiComprovacioLabel
        '
        HoraFiComprovacioLabel.AutoSize = True
        HoraFiComprovacioLabel.Location = New System.Drawing.Point(7, 51)
        HoraFiComprovacioLabel.Name = "HoraFiComprovacioLabel"
        HoraFiComprovacioLabel.Size = New System.Drawing.Size(109, 13)
        HoraFiComprovacioLabel.TabIndex = 4
        HoraFiComprovacioLabel.Text = "Hora Fi Comprovacio:"
        '
        'Label2
        '
        Label2.AutoSize = True
        Label2.Location = New System.Drawing.Point(229, 73)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(159, 13)
        Label2.TabIndex = 6
        Label2.Text = "(0 per fer només a la hora inicial)"
        '
        'lblEstado
        '
        Me.lblEstado.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEstado.Location = New System.Drawing.Point(15, 435)
        Me.lblEstado.Name = "lblEstado"
        Me.lblEstado.Size = New System.Drawing.Size(598, 49)
        Me.lblEstado.TabIndex = 0
        Me.lblEstado.Text = "Label1"
        Me.lblEstado.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnInstalar
        '
        Me.btnInstalar.Location = New System.Drawing.Point(181, 487)
        Me.btnInstalar.Name = "btnInstalar"
        Me.btnInstalar.Size = New System.Drawing.Size(75, 23)
        Me.btnInstalar.TabIndex = 1
        Me.btnInstalar.Text = "Instal·lar"
        Me.btnInstalar.UseVisualStyleBackColor = True
        '
        'btnDesinstalar
        '
        Me.btnDesinstalar.Location = New System.Drawing.Point(262, 487)
        Me.btnDesinstalar.Name = "btnDesinstalar"
        Me.btnDesinstalar.Size = New System.Drawing.Size(75, 23)
        Me.btnDesinstalar.TabIndex = 2
        Me.btnDesinstalar.Text = "Desinstal·lar"
        Me.btnDesinstalar.UseVisualStyleBackColor = True
        '
        'btnIniciar
        '
        Me.btnIniciar.Location = New System.Drawing.Point(15, 487)
        Me.btnIniciar.Name = "btnIniciar"
        Me.btnIniciar.Size = New System.Drawing.Size(77, 23)
        Me.btnIniciar.TabIndex = 3
        Me.btnIniciar.Text = "Iniciar"
        Me.btnIniciar.UseVisualStyleBackColor = True
        '
        'btnParar
        '
        Me.btnParar.Location = New System.Drawing.Point(98, 487)
        Me.btnParar.Name = "btnParar"
        Me.btnParar.Size = New System.Drawing.Size(77, 23)
        Me.btnParar.TabIndex = 4
        Me.btnParar.Text = "Parar"
        Me.btnParar.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtSMTP_PORT)
        Me.GroupBox1.Controls.Add(Me.chkSMTP_SSL)
        Me.GroupBox1.Controls.Add(Me.txtSMTP_Mail)
        Me.GroupBox1.Controls.Add(Me.Label33)
        Me.GroupBox1.Controls.Add(Me.txtSMTPDestinatario)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.btnSMTPCheck)
        Me.GroupBox1.Controls.Add(Me.txtSMTP_HOST)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtSMTP_USERNAME)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtSMTP_PASSWORD)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 190)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(598, 224)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "SMTP"
        '
        'txtSMTP_PORT
        '
        Me.txtSMTP_PORT.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.MyConfigBindingSource, "smtp_port", True))
        Me.txtSMTP_PORT.Location = New System.Drawing.Point(137, 68)
        Me.txtSMTP_PORT.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.txtSMTP_PORT.Name = "txtSMTP_PORT"
        Me.txtSMTP_PORT.Size = New System.Drawing.Size(74, 20)
        Me.txtSMTP_PORT.TabIndex = 28
        '
        'chkSMTP_SSL
        '
        Me.chkSMTP_SSL.AutoSize = True
        Me.chkSMTP_SSL.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.MyConfigBindingSource, "smtp_ssl", True))
        Me.chkSMTP_SSL.Location = New System.Drawing.Point(319, 43)
        Me.chkSMTP_SSL.Name = "chkSMTP_SSL"
        Me.chkSMTP_SSL.Size = New System.Drawing.Size(46, 17)
        Me.chkSMTP_SSL.TabIndex = 27
        Me.chkSMTP_SSL.Text = "SSL"
        Me.chkSMTP_SSL.UseVisualStyleBackColor = True
        '
        'txtSMTP_Mail
        '
        Me.txtSMTP_Mail.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.MyConfigBindingSource, "smtp_frommail", True))
        Me.txtSMTP_Mail.Location = New System.Drawing.Point(137, 16)
        Me.txtSMTP_Mail.Name = "txtSMTP_Mail"
        Me.txtSMTP_Mail.Size = New System.Drawing.Size(439, 20)
        Me.txtSMTP_Mail.TabIndex = 16
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Location = New System.Drawing.Point(6, 19)
        Me.Label33.Margin = New System.Windows.Forms.Padding(3)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(97, 13)
        Me.Label33.TabIndex = 15
        Me.Label33.Text = "Direcció de correu:"
        '
        'txtSMTPDestinatario
        '
        Me.txtSMTPDestinatario.Location = New System.Drawing.Point(137, 165)
        Me.txtSMTPDestinatario.Name = "txtSMTPDestinatario"
        Me.txtSMTPDestinatario.Size = New System.Drawing.Size(439, 20)
        Me.txtSMTPDestinatario.TabIndex = 25
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Location = New System.Drawing.Point(5, 168)
        Me.Label15.Margin = New System.Windows.Forms.Padding(3)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(130, 13)
        Me.Label15.TabIndex = 24
        Me.Label15.Text = "Destinatari de pagaments:"
        '
        'btnSMTPCheck
        '
        Me.btnSMTPCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSMTPCheck.Location = New System.Drawing.Point(449, 191)
        Me.btnSMTPCheck.Margin = New System.Windows.Forms.Padding(3, 3, 5, 3)
        Me.btnSMTPCheck.Name = "btnSMTPCheck"
        Me.btnSMTPCheck.Size = New System.Drawing.Size(127, 24)
        Me.btnSMTPCheck.TabIndex = 26
        Me.btnSMTPCheck.Text = "Enviar email de prova"
        Me.btnSMTPCheck.UseVisualStyleBackColor = True
        '
        'txtSMTP_HOST
        '
        Me.txtSMTP_HOST.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.MyConfigBindingSource, "smpt_host", True))
        Me.txtSMTP_HOST.Location = New System.Drawing.Point(137, 42)
        Me.txtSMTP_HOST.Name = "txtSMTP_HOST"
        Me.txtSMTP_HOST.Size = New System.Drawing.Size(175, 20)
        Me.txtSMTP_HOST.TabIndex = 18
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(7, 45)
        Me.Label7.Margin = New System.Windows.Forms.Padding(3)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(61, 13)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Host name:"
        '
        'txtSMTP_USERNAME
        '
        Me.txtSMTP_USERNAME.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.MyConfigBindingSource, "smtp_user", True))
        Me.txtSMTP_USERNAME.Location = New System.Drawing.Point(137, 94)
        Me.txtSMTP_USERNAME.Name = "txtSMTP_USERNAME"
        Me.txtSMTP_USERNAME.Size = New System.Drawing.Size(439, 20)
        Me.txtSMTP_USERNAME.TabIndex = 21
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(6, 97)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(95, 13)
        Me.Label6.TabIndex = 20
        Me.Label6.Text = "Usuari de conexió:"
        '
        'txtSMTP_PASSWORD
        '
        Me.txtSMTP_PASSWORD.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.MyConfigBindingSource, "smtp_password", True))
        Me.txtSMTP_PASSWORD.Location = New System.Drawing.Point(137, 120)
        Me.txtSMTP_PASSWORD.Name = "txtSMTP_PASSWORD"
        Me.txtSMTP_PASSWORD.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSMTP_PASSWORD.Size = New System.Drawing.Size(439, 20)
        Me.txtSMTP_PASSWORD.TabIndex = 23
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(6, 123)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(129, 13)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "Contrassenya de conexió:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(6, 71)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 13)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Port:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Label3)
        Me.GroupBox2.Controls.Add(DiesEntreEnviamentsLabel)
        Me.GroupBox2.Controls.Add(Me.DiesEntreEnviamentsNumericUpDown)
        Me.GroupBox2.Controls.Add(Label2)
        Me.GroupBox2.Controls.Add(HoraFiComprovacioLabel)
        Me.GroupBox2.Controls.Add(Me.HoraFiComprovacioDateTimePicker)
        Me.GroupBox2.Controls.Add(HoraComprobacioLabel)
        Me.GroupBox2.Controls.Add(Me.HoraComprobacioDateTimePicker)
        Me.GroupBox2.Controls.Add(FreqüenciaLabel)
        Me.GroupBox2.Controls.Add(Me.FreqüenciaNumericUpDown)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 39)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(598, 145)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "General"
        '
        'HoraFiComprovacioDateTimePicker
        '
        Me.HoraFiComprovacioDateTimePicker.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.MyConfigBindingSource, "HoraFiComprovacio", True))
        Me.HoraFiComprovacioDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.HoraFiComprovacioDateTimePicker.Location = New System.Drawing.Point(137, 45)
        Me.HoraFiComprovacioDateTimePicker.Name = "HoraFiComprovacioDateTimePicker"
        Me.HoraFiComprovacioDateTimePicker.ShowUpDown = True
        Me.HoraFiComprovacioDateTimePicker.Size = New System.Drawing.Size(86, 20)
        Me.HoraFiComprovacioDateTimePicker.TabIndex = 5
        '
        'HoraComprobacioDateTimePicker
        '
        Me.HoraComprobacioDateTimePicker.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.MyConfigBindingSource, "HoraComprobacio", True))
        Me.HoraComprobacioDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.HoraComprobacioDateTimePicker.Location = New System.Drawing.Point(137, 19)
        Me.HoraComprobacioDateTimePicker.Name = "HoraComprobacioDateTimePicker"
        Me.HoraComprobacioDateTimePicker.ShowUpDown = True
        Me.HoraComprobacioDateTimePicker.Size = New System.Drawing.Size(86, 20)
        Me.HoraComprobacioDateTimePicker.TabIndex = 3
        '
        'FreqüenciaNumericUpDown
        '
        Me.FreqüenciaNumericUpDown.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.MyConfigBindingSource, "Freqüencia", True))
        Me.FreqüenciaNumericUpDown.Location = New System.Drawing.Point(137, 71)
        Me.FreqüenciaNumericUpDown.Name = "FreqüenciaNumericUpDown"
        Me.FreqüenciaNumericUpDown.Size = New System.Drawing.Size(86, 20)
        Me.FreqüenciaNumericUpDown.TabIndex = 1
        '
        'btnDesar
        '
        Me.btnDesar.Location = New System.Drawing.Point(527, 487)
        Me.btnDesar.Name = "btnDesar"
        Me.btnDesar.Size = New System.Drawing.Size(86, 23)
        Me.btnDesar.TabIndex = 7
        Me.btnDesar.Text = "Desar i sortir"
        Me.btnDesar.UseVisualStyleBackColor = True
        '
        'btnSortir
        '
        Me.btnSortir.Location = New System.Drawing.Point(450, 487)
        Me.btnSortir.Name = "btnSortir"
        Me.btnSortir.Size = New System.Drawing.Size(71, 23)
        Me.btnSortir.TabIndex = 8
        Me.btnSortir.Text = "Sortir"
        Me.btnSortir.UseVisualStyleBackColor = True
        '
        'MyConfigBindingSource
        '
        Me.MyConfigBindingSource.DataSource = GetType(MyConfig)
        '
        'DiesEntreEnviamentsLabel
        '
        DiesEntreEnviamentsLabel.AutoSize = True
        DiesEntreEnviamentsLabel.Location = New System.Drawing.Point(7, 99)
        DiesEntreEnviamentsLabel.Name = "DiesEntreEnviamentsLabel"
        DiesEntreEnviamentsLabel.Size = New System.Drawing.Size(117, 13)
        DiesEntreEnviamentsLabel.TabIndex = 7
        DiesEntreEnviamentsLabel.Text = "Dies Entre Enviaments:"
        '
        'DiesEntreEnviamentsNumericUpDown
        '
        Me.DiesEntreEnviamentsNumericUpDown.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.MyConfigBindingSource, "DiesEntreEnviaments", True))
        Me.DiesEntreEnviamentsNumericUpDown.Location = New System.Drawing.Point(137, 97)
        Me.DiesEntreEnviamentsNumericUpDown.Name = "DiesEntreEnviamentsNumericUpDown"
        Me.DiesEntreEnviamentsNumericUpDown.Size = New System.Drawing.Size(86, 20)
        Me.DiesEntreEnviamentsNumericUpDown.TabIndex = 8
        '
        'Label3
        '
        Label3.AutoSize = True
        Label3.Location = New System.Drawing.Point(229, 99)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(161, 13)
        Label3.TabIndex = 9
        Label3.Text = "(0 per desactivar el reenviament)"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(622, 522)
        Me.Controls.Add(Me.btnSortir)
        Me.Controls.Add(Me.btnDesar)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnParar)
        Me.Controls.Add(Me.btnIniciar)
        Me.Controls.Add(Me.btnDesinstalar)
        Me.Controls.Add(Me.btnInstalar)
        Me.Controls.Add(Me.lblEstado)
        Me.Name = "Form1"
        Me.Text = "Configurador de ReminderSVR"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.txtSMTP_PORT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.FreqüenciaNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MyConfigBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DiesEntreEnviamentsNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblEstado As System.Windows.Forms.Label
    Friend WithEvents btnInstalar As System.Windows.Forms.Button
    Friend WithEvents btnDesinstalar As System.Windows.Forms.Button
    Friend WithEvents btnIniciar As System.Windows.Forms.Button
    Friend WithEvents btnParar As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkSMTP_SSL As System.Windows.Forms.CheckBox
    Friend WithEvents txtSMTP_Mail As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtSMTPDestinatario As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents btnSMTPCheck As System.Windows.Forms.Button
    Friend WithEvents txtSMTP_HOST As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtSMTP_USERNAME As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtSMTP_PASSWORD As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSMTP_PORT As System.Windows.Forms.NumericUpDown
    Friend WithEvents MyConfigBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents HoraFiComprovacioDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents HoraComprobacioDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents FreqüenciaNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnDesar As System.Windows.Forms.Button
    Friend WithEvents btnSortir As System.Windows.Forms.Button
    Friend WithEvents DiesEntreEnviamentsNumericUpDown As System.Windows.Forms.NumericUpDown

End Class
