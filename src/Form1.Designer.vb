<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.errMess = New System.Windows.Forms.Label()
        Me.mj3 = New System.Windows.Forms.Label()
        Me.mj2 = New System.Windows.Forms.Label()
        Me.mj1 = New System.Windows.Forms.Label()
        Me.vahaMJ = New System.Windows.Forms.Label()
        Me.hm_ = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Z_ = New System.Windows.Forms.TextBox()
        Me.Y_ = New System.Windows.Forms.TextBox()
        Me.X_ = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.XYZWorker = New System.ComponentModel.BackgroundWorker()
        Me.ScaleWorker = New System.ComponentModel.BackgroundWorker()
        Me.ClosePortWorker = New System.ComponentModel.BackgroundWorker()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.polpack = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.btn_send = New System.Windows.Forms.Button()
        Me.polskup = New System.Windows.Forms.TextBox()
        Me.polname = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.EAN = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.MessWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.TimerW = New System.Windows.Forms.Timer(Me.components)
        Me.LaserTM = New System.Windows.Forms.Timer(Me.components)
        Me.stat = New System.Windows.Forms.Label()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.LightSeaGreen
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Segoe UI Semibold", 11.0!)
        Me.Button1.Location = New System.Drawing.Point(306, 10)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(118, 44)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Hledat"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(928, 59)
        Me.Panel1.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label4.Location = New System.Drawing.Point(236, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(168, 40)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Volumetrie"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = Global.WindowsApplication1.My.Resources.Resources.evnovo
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox1.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(227, 44)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel2.Controls.Add(Me.Button7)
        Me.Panel2.Controls.Add(Me.stat)
        Me.Panel2.Controls.Add(Me.errMess)
        Me.Panel2.Controls.Add(Me.mj3)
        Me.Panel2.Controls.Add(Me.mj2)
        Me.Panel2.Controls.Add(Me.mj1)
        Me.Panel2.Controls.Add(Me.vahaMJ)
        Me.Panel2.Controls.Add(Me.hm_)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Z_)
        Me.Panel2.Controls.Add(Me.Y_)
        Me.Panel2.Controls.Add(Me.X_)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Location = New System.Drawing.Point(7, 63)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(466, 432)
        Me.Panel2.TabIndex = 9
        '
        'errMess
        '
        Me.errMess.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.errMess.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.errMess.ForeColor = System.Drawing.Color.Maroon
        Me.errMess.Location = New System.Drawing.Point(3, 337)
        Me.errMess.Name = "errMess"
        Me.errMess.Size = New System.Drawing.Size(458, 91)
        Me.errMess.TabIndex = 23
        Me.errMess.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'mj3
        '
        Me.mj3.AutoSize = True
        Me.mj3.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.mj3.ForeColor = System.Drawing.Color.Black
        Me.mj3.Location = New System.Drawing.Point(277, 103)
        Me.mj3.Name = "mj3"
        Me.mj3.Size = New System.Drawing.Size(49, 30)
        Me.mj3.TabIndex = 18
        Me.mj3.Text = "mm"
        '
        'mj2
        '
        Me.mj2.AutoSize = True
        Me.mj2.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.mj2.ForeColor = System.Drawing.Color.Black
        Me.mj2.Location = New System.Drawing.Point(277, 61)
        Me.mj2.Name = "mj2"
        Me.mj2.Size = New System.Drawing.Size(49, 30)
        Me.mj2.TabIndex = 17
        Me.mj2.Text = "mm"
        '
        'mj1
        '
        Me.mj1.AutoSize = True
        Me.mj1.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.mj1.ForeColor = System.Drawing.Color.Black
        Me.mj1.Location = New System.Drawing.Point(277, 21)
        Me.mj1.Name = "mj1"
        Me.mj1.Size = New System.Drawing.Size(49, 30)
        Me.mj1.TabIndex = 16
        Me.mj1.Text = "mm"
        '
        'vahaMJ
        '
        Me.vahaMJ.AutoSize = True
        Me.vahaMJ.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.vahaMJ.ForeColor = System.Drawing.Color.Black
        Me.vahaMJ.Location = New System.Drawing.Point(277, 168)
        Me.vahaMJ.Name = "vahaMJ"
        Me.vahaMJ.Size = New System.Drawing.Size(37, 30)
        Me.vahaMJ.TabIndex = 15
        Me.vahaMJ.Text = "Kg"
        '
        'hm_
        '
        Me.hm_.BackColor = System.Drawing.Color.White
        Me.hm_.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.hm_.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.hm_.ForeColor = System.Drawing.Color.Black
        Me.hm_.Location = New System.Drawing.Point(156, 166)
        Me.hm_.Name = "hm_"
        Me.hm_.ReadOnly = True
        Me.hm_.Size = New System.Drawing.Size(115, 35)
        Me.hm_.TabIndex = 14
        Me.hm_.Text = "0"
        Me.hm_.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(10, 168)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(110, 30)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Hmotnost:"
        '
        'Z_
        '
        Me.Z_.BackColor = System.Drawing.Color.White
        Me.Z_.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Z_.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Z_.ForeColor = System.Drawing.Color.Black
        Me.Z_.Location = New System.Drawing.Point(118, 100)
        Me.Z_.Name = "Z_"
        Me.Z_.ReadOnly = True
        Me.Z_.Size = New System.Drawing.Size(153, 35)
        Me.Z_.TabIndex = 12
        Me.Z_.Text = "0"
        Me.Z_.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Y_
        '
        Me.Y_.BackColor = System.Drawing.Color.White
        Me.Y_.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Y_.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Y_.ForeColor = System.Drawing.Color.Black
        Me.Y_.Location = New System.Drawing.Point(118, 59)
        Me.Y_.Name = "Y_"
        Me.Y_.ReadOnly = True
        Me.Y_.Size = New System.Drawing.Size(153, 35)
        Me.Y_.TabIndex = 11
        Me.Y_.Text = "0"
        Me.Y_.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'X_
        '
        Me.X_.BackColor = System.Drawing.Color.White
        Me.X_.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.X_.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.X_.ForeColor = System.Drawing.Color.Black
        Me.X_.Location = New System.Drawing.Point(118, 19)
        Me.X_.Name = "X_"
        Me.X_.ReadOnly = True
        Me.X_.Size = New System.Drawing.Size(153, 35)
        Me.X_.TabIndex = 10
        Me.X_.Text = "0"
        Me.X_.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(10, 103)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 30)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Výška:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(10, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 30)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Šířka:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(10, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 30)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Hloubka:"
        '
        'Button4
        '
        Me.Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button4.BackColor = System.Drawing.Color.OrangeRed
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Segoe UI Semibold", 11.0!)
        Me.Button4.ForeColor = System.Drawing.Color.White
        Me.Button4.Location = New System.Drawing.Point(344, 348)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(90, 81)
        Me.Button4.TabIndex = 21
        Me.Button4.Text = "Konec"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'XYZWorker
        '
        '
        'ScaleWorker
        '
        '
        'ClosePortWorker
        '
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.Controls.Add(Me.Button6)
        Me.Panel3.Controls.Add(Me.polpack)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Controls.Add(Me.Button2)
        Me.Panel3.Controls.Add(Me.Button5)
        Me.Panel3.Controls.Add(Me.Button3)
        Me.Panel3.Controls.Add(Me.btn_send)
        Me.Panel3.Controls.Add(Me.polskup)
        Me.Panel3.Controls.Add(Me.Button4)
        Me.Panel3.Controls.Add(Me.polname)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.EAN)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.Button1)
        Me.Panel3.Location = New System.Drawing.Point(479, 63)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(437, 432)
        Me.Panel3.TabIndex = 10
        '
        'Button6
        '
        Me.Button6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button6.BackColor = System.Drawing.Color.MediumVioletRed
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button6.Font = New System.Drawing.Font("Segoe UI Semibold", 11.0!)
        Me.Button6.ForeColor = System.Drawing.Color.White
        Me.Button6.Location = New System.Drawing.Point(123, 145)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(90, 81)
        Me.Button6.TabIndex = 28
        Me.Button6.Text = "Kalibrace"
        Me.Button6.UseVisualStyleBackColor = False
        '
        'polpack
        '
        Me.polpack.Font = New System.Drawing.Font("Segoe UI Semibold", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.polpack.Location = New System.Drawing.Point(248, 105)
        Me.polpack.Name = "polpack"
        Me.polpack.ReadOnly = True
        Me.polpack.Size = New System.Drawing.Size(59, 33)
        Me.polpack.TabIndex = 27
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI Semibold", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(178, 107)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 25)
        Me.Label9.TabIndex = 26
        Me.Label9.Text = "Balení"
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.BackColor = System.Drawing.Color.DimGray
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Segoe UI Semibold", 11.0!)
        Me.Button2.ForeColor = System.Drawing.Color.White
        Me.Button2.Location = New System.Drawing.Point(248, 145)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(90, 81)
        Me.Button2.TabIndex = 25
        Me.Button2.Text = "Ruční vstup"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button5
        '
        Me.Button5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button5.BackColor = System.Drawing.Color.DarkRed
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Font = New System.Drawing.Font("Segoe UI Semibold", 11.0!)
        Me.Button5.ForeColor = System.Drawing.Color.White
        Me.Button5.Location = New System.Drawing.Point(106, 348)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(90, 81)
        Me.Button5.TabIndex = 24
        Me.Button5.Text = "Nastavení"
        Me.Button5.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button3.BackColor = System.Drawing.Color.DarkBlue
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Segoe UI Semibold", 11.0!)
        Me.Button3.ForeColor = System.Drawing.Color.White
        Me.Button3.Location = New System.Drawing.Point(10, 348)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(90, 81)
        Me.Button3.TabIndex = 23
        Me.Button3.Text = "Protokol"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'btn_send
        '
        Me.btn_send.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_send.BackColor = System.Drawing.Color.Chartreuse
        Me.btn_send.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_send.Font = New System.Drawing.Font("Segoe UI Semibold", 11.0!)
        Me.btn_send.ForeColor = System.Drawing.Color.Black
        Me.btn_send.Location = New System.Drawing.Point(344, 145)
        Me.btn_send.Name = "btn_send"
        Me.btn_send.Size = New System.Drawing.Size(90, 81)
        Me.btn_send.TabIndex = 22
        Me.btn_send.Text = "Odeslat"
        Me.btn_send.UseVisualStyleBackColor = False
        '
        'polskup
        '
        Me.polskup.Font = New System.Drawing.Font("Segoe UI Semibold", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.polskup.Location = New System.Drawing.Point(104, 105)
        Me.polskup.Name = "polskup"
        Me.polskup.ReadOnly = True
        Me.polskup.Size = New System.Drawing.Size(59, 33)
        Me.polskup.TabIndex = 5
        '
        'polname
        '
        Me.polname.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.polname.Font = New System.Drawing.Font("Segoe UI Semibold", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.polname.Location = New System.Drawing.Point(104, 63)
        Me.polname.Name = "polname"
        Me.polname.ReadOnly = True
        Me.polname.Size = New System.Drawing.Size(320, 33)
        Me.polname.TabIndex = 4
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI Semibold", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(20, 108)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 25)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "Skupina"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI Semibold", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(20, 65)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(78, 25)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Položka"
        '
        'EAN
        '
        Me.EAN.Font = New System.Drawing.Font("Segoe UI Semibold", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.EAN.Location = New System.Drawing.Point(104, 13)
        Me.EAN.Name = "EAN"
        Me.EAN.Size = New System.Drawing.Size(196, 33)
        Me.EAN.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI Semibold", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(20, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 25)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "EAN"
        '
        'MessWorker1
        '
        '
        'TimerW
        '
        Me.TimerW.Interval = 500
        '
        'LaserTM
        '
        Me.LaserTM.Interval = 550
        '
        'stat
        '
        Me.stat.AutoSize = True
        Me.stat.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.stat.ForeColor = System.Drawing.Color.Black
        Me.stat.Location = New System.Drawing.Point(116, 168)
        Me.stat.Name = "stat"
        Me.stat.Size = New System.Drawing.Size(35, 30)
        Me.stat.TabIndex = 24
        Me.stat.Text = "ST"
        '
        'Button7
        '
        Me.Button7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button7.BackColor = System.Drawing.Color.DimGray
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button7.Font = New System.Drawing.Font("Segoe UI Semibold", 11.0!)
        Me.Button7.ForeColor = System.Drawing.Color.White
        Me.Button7.Location = New System.Drawing.Point(348, 21)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(90, 81)
        Me.Button7.TabIndex = 29
        Me.Button7.Text = "Spustit měření"
        Me.Button7.UseVisualStyleBackColor = False
        '
        'Form1
        '
        Me.AcceptButton = Me.Button1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(928, 500)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Volumetrie - EVNOVO s.r.o."
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents hm_ As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Z_ As System.Windows.Forms.TextBox
    Friend WithEvents Y_ As System.Windows.Forms.TextBox
    Friend WithEvents X_ As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents mj3 As System.Windows.Forms.Label
    Friend WithEvents mj2 As System.Windows.Forms.Label
    Friend WithEvents mj1 As System.Windows.Forms.Label
    Friend WithEvents vahaMJ As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents XYZWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents ScaleWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents ClosePortWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents EAN As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents polskup As System.Windows.Forms.TextBox
    Friend WithEvents polname As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btn_send As System.Windows.Forms.Button
    Friend WithEvents errMess As System.Windows.Forms.Label
    Friend WithEvents MessWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents TimerW As System.Windows.Forms.Timer
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents polpack As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents LaserTM As System.Windows.Forms.Timer
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents stat As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button

End Class
