Namespace Perfect_Slew
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PerfectSlew
    Inherits System.Windows.Forms.Form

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PerfectSlew))
        Me.Almacena = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnCamara = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Busqueda = New System.Windows.Forms.ComboBox()
        Me.WaitDome = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Sync2 = New System.Windows.Forms.CheckBox()
        Me.TimeDome = New System.Windows.Forms.NumericUpDown()
        Me.Pestañas = New System.Windows.Forms.TabControl()
        Me.PageSlew = New System.Windows.Forms.TabPage()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ra_hor = New System.Windows.Forms.NumericUpDown()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.dec_seg = New System.Windows.Forms.NumericUpDown()
        Me.ra_min = New System.Windows.Forms.NumericUpDown()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.dec_min = New System.Windows.Forms.NumericUpDown()
        Me.ra_seg = New System.Windows.Forms.NumericUpDown()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.dec_grad = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Obtener = New System.Windows.Forms.Button()
        Me.Sync = New System.Windows.Forms.Button()
        Me.PageConfigure = New System.Windows.Forms.TabPage()
        Me.btnTraza = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TimeExp = New System.Windows.Forms.NumericUpDown()
        Me.Filtro = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Binning = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1.SuspendLayout()
        CType(Me.TimeDome, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pestañas.SuspendLayout()
        Me.PageSlew.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.ra_hor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dec_seg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ra_min, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dec_min, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ra_seg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dec_grad, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PageConfigure.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.TimeExp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Almacena
        '
        Me.Almacena.Location = New System.Drawing.Point(229, 257)
        Me.Almacena.Name = "Almacena"
        Me.Almacena.Size = New System.Drawing.Size(75, 23)
        Me.Almacena.TabIndex = 0
        Me.Almacena.Text = "Guardar"
        Me.Almacena.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnCamara)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Busqueda)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(298, 73)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Búsqueda"
        '
        'btnCamara
        '
        Me.btnCamara.FormattingEnabled = True
        Me.btnCamara.Items.AddRange(New Object() {"Principal", "Autoguiado"})
        Me.btnCamara.Location = New System.Drawing.Point(96, 17)
        Me.btnCamara.Name = "btnCamara"
        Me.btnCamara.Size = New System.Drawing.Size(85, 21)
        Me.btnCamara.TabIndex = 13
        Me.btnCamara.Text = "Principal"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(84, 13)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Cámara a utilizar"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(5, 46)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(102, 13)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Búsqueda de Elbrus"
        '
        'Busqueda
        '
        Me.Busqueda.FormattingEnabled = True
        Me.Busqueda.Items.AddRange(New Object() {"5x5 grados con ángulo fijo", "2x2 grados para cualquier ángulo", "5x5 grados ángulo dual", "En zona esférica", "En todo el cielo", "En zona de 30x30 grados", "A lo largo del paralelo", "A lo largo del meridiano"})
        Me.Busqueda.Location = New System.Drawing.Point(112, 43)
        Me.Busqueda.Name = "Busqueda"
        Me.Busqueda.Size = New System.Drawing.Size(171, 21)
        Me.Busqueda.TabIndex = 8
        Me.Busqueda.Text = "5x5 grados ángulo dual"
        '
        'WaitDome
        '
        Me.WaitDome.AutoSize = True
        Me.WaitDome.Location = New System.Drawing.Point(13, 19)
        Me.WaitDome.Name = "WaitDome"
        Me.WaitDome.Size = New System.Drawing.Size(159, 17)
        Me.WaitDome.TabIndex = 3
        Me.WaitDome.Text = "Hay que esperar a la cúpula"
        Me.WaitDome.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(213, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(26, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Seg"
        '
        'Sync2
        '
        Me.Sync2.AutoSize = True
        Me.Sync2.Location = New System.Drawing.Point(13, 39)
        Me.Sync2.Name = "Sync2"
        Me.Sync2.Size = New System.Drawing.Size(163, 17)
        Me.Sync2.TabIndex = 6
        Me.Sync2.Text = "Realizar doble sincronización"
        Me.Sync2.UseVisualStyleBackColor = True
        '
        'TimeDome
        '
        Me.TimeDome.Location = New System.Drawing.Point(174, 18)
        Me.TimeDome.Maximum = New Decimal(New Integer() {240, 0, 0, 0})
        Me.TimeDome.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.TimeDome.Name = "TimeDome"
        Me.TimeDome.Size = New System.Drawing.Size(39, 20)
        Me.TimeDome.TabIndex = 7
        Me.TimeDome.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Pestañas
        '
        Me.Pestañas.Controls.Add(Me.PageSlew)
        Me.Pestañas.Controls.Add(Me.PageConfigure)
        Me.Pestañas.Location = New System.Drawing.Point(3, 3)
        Me.Pestañas.Name = "Pestañas"
        Me.Pestañas.SelectedIndex = 0
        Me.Pestañas.Size = New System.Drawing.Size(318, 311)
        Me.Pestañas.TabIndex = 8
        '
        'PageSlew
        '
        Me.PageSlew.Controls.Add(Me.Label7)
        Me.PageSlew.Controls.Add(Me.GroupBox3)
        Me.PageSlew.Controls.Add(Me.Obtener)
        Me.PageSlew.Controls.Add(Me.Sync)
        Me.PageSlew.Location = New System.Drawing.Point(4, 22)
        Me.PageSlew.Name = "PageSlew"
        Me.PageSlew.Padding = New System.Windows.Forms.Padding(3)
        Me.PageSlew.Size = New System.Drawing.Size(310, 285)
        Me.PageSlew.TabIndex = 0
        Me.PageSlew.Text = "Perfect Slew"
        Me.PageSlew.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(236, 275)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(71, 9)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "By Carlos Ruiz"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.ra_hor)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.dec_seg)
        Me.GroupBox3.Controls.Add(Me.ra_min)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.dec_min)
        Me.GroupBox3.Controls.Add(Me.ra_seg)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.dec_grad)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Location = New System.Drawing.Point(17, 32)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(274, 100)
        Me.GroupBox3.TabIndex = 17
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Coordenadas"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(6, 27)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(24, 13)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "RA"
        '
        'ra_hor
        '
        Me.ra_hor.Location = New System.Drawing.Point(44, 27)
        Me.ra_hor.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        Me.ra_hor.Name = "ra_hor"
        Me.ra_hor.Size = New System.Drawing.Size(38, 20)
        Me.ra_hor.TabIndex = 3
        Me.ra_hor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(245, 56)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(26, 13)
        Me.Label14.TabIndex = 14
        Me.Label14.Text = "Seg"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(88, 27)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(35, 13)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "Horas"
        '
        'dec_seg
        '
        Me.dec_seg.Location = New System.Drawing.Point(197, 54)
        Me.dec_seg.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.dec_seg.Minimum = New Decimal(New Integer() {59, 0, 0, -2147483648})
        Me.dec_seg.Name = "dec_seg"
        Me.dec_seg.Size = New System.Drawing.Size(42, 20)
        Me.dec_seg.TabIndex = 13
        Me.dec_seg.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ra_min
        '
        Me.ra_min.Location = New System.Drawing.Point(129, 25)
        Me.ra_min.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.ra_min.Name = "ra_min"
        Me.ra_min.Size = New System.Drawing.Size(33, 20)
        Me.ra_min.TabIndex = 5
        Me.ra_min.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(167, 61)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(24, 13)
        Me.Label15.TabIndex = 12
        Me.Label15.Text = "Min"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(167, 27)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(24, 13)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "Min"
        '
        'dec_min
        '
        Me.dec_min.Location = New System.Drawing.Point(129, 57)
        Me.dec_min.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.dec_min.Minimum = New Decimal(New Integer() {59, 0, 0, -2147483648})
        Me.dec_min.Name = "dec_min"
        Me.dec_min.Size = New System.Drawing.Size(33, 20)
        Me.dec_min.TabIndex = 11
        Me.dec_min.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ra_seg
        '
        Me.ra_seg.Location = New System.Drawing.Point(197, 27)
        Me.ra_seg.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.ra_seg.Name = "ra_seg"
        Me.ra_seg.Size = New System.Drawing.Size(42, 20)
        Me.ra_seg.TabIndex = 7
        Me.ra_seg.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(88, 59)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(41, 13)
        Me.Label16.TabIndex = 10
        Me.Label16.Text = "Grados"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(245, 29)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(26, 13)
        Me.Label13.TabIndex = 8
        Me.Label13.Text = "Seg"
        '
        'dec_grad
        '
        Me.dec_grad.Location = New System.Drawing.Point(44, 54)
        Me.dec_grad.Maximum = New Decimal(New Integer() {89, 0, 0, 0})
        Me.dec_grad.Minimum = New Decimal(New Integer() {89, 0, 0, -2147483648})
        Me.dec_grad.Name = "dec_grad"
        Me.dec_grad.Size = New System.Drawing.Size(38, 20)
        Me.dec_grad.TabIndex = 9
        Me.dec_grad.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(6, 59)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(32, 13)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "DEC"
        '
        'Obtener
        '
        Me.Obtener.BackColor = System.Drawing.Color.Transparent
        Me.Obtener.Cursor = System.Windows.Forms.Cursors.Default
        Me.Obtener.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Obtener.Location = New System.Drawing.Point(38, 161)
        Me.Obtener.Name = "Obtener"
        Me.Obtener.Size = New System.Drawing.Size(108, 54)
        Me.Obtener.TabIndex = 16
        Me.Obtener.Text = "Get Ra/Dec"
        Me.Obtener.UseVisualStyleBackColor = False
        '
        'Sync
        '
        Me.Sync.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Sync.Location = New System.Drawing.Point(164, 161)
        Me.Sync.Name = "Sync"
        Me.Sync.Size = New System.Drawing.Size(105, 54)
        Me.Sync.TabIndex = 0
        Me.Sync.Text = "Slew+Sync"
        Me.Sync.UseVisualStyleBackColor = False
        '
        'PageConfigure
        '
        Me.PageConfigure.Controls.Add(Me.btnTraza)
        Me.PageConfigure.Controls.Add(Me.GroupBox4)
        Me.PageConfigure.Controls.Add(Me.GroupBox1)
        Me.PageConfigure.Controls.Add(Me.Almacena)
        Me.PageConfigure.Controls.Add(Me.GroupBox2)
        Me.PageConfigure.Location = New System.Drawing.Point(4, 22)
        Me.PageConfigure.Name = "PageConfigure"
        Me.PageConfigure.Padding = New System.Windows.Forms.Padding(3)
        Me.PageConfigure.Size = New System.Drawing.Size(310, 285)
        Me.PageConfigure.TabIndex = 1
        Me.PageConfigure.Text = "Configuración"
        Me.PageConfigure.UseVisualStyleBackColor = True
        '
        'btnTraza
        '
        Me.btnTraza.AutoSize = True
        Me.btnTraza.Location = New System.Drawing.Point(19, 261)
        Me.btnTraza.Name = "btnTraza"
        Me.btnTraza.Size = New System.Drawing.Size(90, 17)
        Me.btnTraza.TabIndex = 9
        Me.btnTraza.Text = "Generar traza"
        Me.btnTraza.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.WaitDome)
        Me.GroupBox4.Controls.Add(Me.TimeDome)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.Sync2)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 193)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(298, 62)
        Me.GroupBox4.TabIndex = 8
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Opciones"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TimeExp)
        Me.GroupBox2.Controls.Add(Me.Filtro)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Binning)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 85)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(298, 102)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Fotos"
        '
        'TimeExp
        '
        Me.TimeExp.Location = New System.Drawing.Point(117, 20)
        Me.TimeExp.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.TimeExp.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.TimeExp.Name = "TimeExp"
        Me.TimeExp.Size = New System.Drawing.Size(36, 20)
        Me.TimeExp.TabIndex = 8
        Me.TimeExp.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Filtro
        '
        Me.Filtro.FormattingEnabled = True
        Me.Filtro.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6"})
        Me.Filtro.Location = New System.Drawing.Point(42, 70)
        Me.Filtro.Name = "Filtro"
        Me.Filtro.Size = New System.Drawing.Size(39, 21)
        Me.Filtro.TabIndex = 6
        Me.Filtro.Text = "0"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 73)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Filtro"
        '
        'Binning
        '
        Me.Binning.FormattingEnabled = True
        Me.Binning.Items.AddRange(New Object() {"1x1", "2x2", "3x3", "4x4"})
        Me.Binning.Location = New System.Drawing.Point(55, 45)
        Me.Binning.Name = "Binning"
        Me.Binning.Size = New System.Drawing.Size(41, 21)
        Me.Binning.TabIndex = 4
        Me.Binning.Text = "1x1"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Binning"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(159, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(26, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Seg"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(110, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Tiempo de exposición"
        '
        'Timer
        '
        Me.Timer.Interval = 1000
        '
        'PerfectSlew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(323, 314)
        Me.Controls.Add(Me.Pestañas)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "PerfectSlew"
        Me.Text = "Perfect Slew 2.0"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.TimeDome, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pestañas.ResumeLayout(False)
        Me.PageSlew.ResumeLayout(False)
        Me.PageSlew.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.ra_hor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dec_seg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ra_min, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dec_min, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ra_seg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dec_grad, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PageConfigure.ResumeLayout(False)
        Me.PageConfigure.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.TimeExp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Almacena As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents WaitDome As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Sync2 As System.Windows.Forms.CheckBox
    Friend WithEvents Busqueda As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TimeDome As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnCamara As System.Windows.Forms.ComboBox
    Friend WithEvents Pestañas As System.Windows.Forms.TabControl
    Friend WithEvents PageSlew As System.Windows.Forms.TabPage
    Friend WithEvents PageConfigure As System.Windows.Forms.TabPage
    Friend WithEvents Sync As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ra_seg As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ra_min As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ra_hor As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents dec_seg As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents dec_min As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents dec_grad As System.Windows.Forms.NumericUpDown
    Friend WithEvents Obtener As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TimeExp As System.Windows.Forms.NumericUpDown
    Friend WithEvents Filtro As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Binning As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Timer As System.Windows.Forms.Timer
    Friend WithEvents btnTraza As System.Windows.Forms.CheckBox

End Class
End Namespace
