<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RucniVstup
    Inherits System.Windows.Forms.Form

    'Form reflects designer dispose to clean up components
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

    'Required by the designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the designer
    'It can be modified using the designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RucniVstup))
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
        Me.Button11 = New System.Windows.Forms.Button()
        Me.numP = New System.Windows.Forms.Button()
        Me.num0 = New System.Windows.Forms.Button()
        Me.num9 = New System.Windows.Forms.Button()
        Me.num8 = New System.Windows.Forms.Button()
        Me.num7 = New System.Windows.Forms.Button()
        Me.num6 = New System.Windows.Forms.Button()
        Me.num5 = New System.Windows.Forms.Button()
        Me.num4 = New System.Windows.Forms.Button()
        Me.num3 = New System.Windows.Forms.Button()
        Me.num2 = New System.Windows.Forms.Button()
        Me.num1 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'mj3
        '
        Me.mj3.AutoSize = True
        Me.mj3.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.mj3.ForeColor = System.Drawing.Color.Black
        Me.mj3.Location = New System.Drawing.Point(247, 118)
        Me.mj3.Name = "mj3"
        Me.mj3.Size = New System.Drawing.Size(49, 30)
        Me.mj3.TabIndex = 30
        Me.mj3.Text = "mm"
        '
        'mj2
        '
        Me.mj2.AutoSize = True
        Me.mj2.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.mj2.ForeColor = System.Drawing.Color.Black
        Me.mj2.Location = New System.Drawing.Point(247, 76)
        Me.mj2.Name = "mj2"
        Me.mj2.Size = New System.Drawing.Size(49, 30)
        Me.mj2.TabIndex = 29
        Me.mj2.Text = "mm"
        '
        'mj1
        '
        Me.mj1.AutoSize = True
        Me.mj1.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.mj1.ForeColor = System.Drawing.Color.Black
        Me.mj1.Location = New System.Drawing.Point(247, 36)
        Me.mj1.Name = "mj1"
        Me.mj1.Size = New System.Drawing.Size(49, 30)
        Me.mj1.TabIndex = 28
        Me.mj1.Text = "mm"
        '
        'vahaMJ
        '
        Me.vahaMJ.AutoSize = True
        Me.vahaMJ.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.vahaMJ.ForeColor = System.Drawing.Color.Black
        Me.vahaMJ.Location = New System.Drawing.Point(247, 183)
        Me.vahaMJ.Name = "vahaMJ"
        Me.vahaMJ.Size = New System.Drawing.Size(37, 30)
        Me.vahaMJ.TabIndex = 27
        Me.vahaMJ.Text = "Kg"
        '
        'hm_
        '
        Me.hm_.BackColor = System.Drawing.Color.White
        Me.hm_.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.hm_.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.hm_.ForeColor = System.Drawing.Color.Black
        Me.hm_.Location = New System.Drawing.Point(120, 181)
        Me.hm_.Name = "hm_"
        Me.hm_.ReadOnly = True
        Me.hm_.Size = New System.Drawing.Size(121, 35)
        Me.hm_.TabIndex = 26
        Me.hm_.Tag = "3"
        Me.hm_.Text = "0"
        Me.hm_.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(12, 183)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(110, 30)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "Hmotnost:"
        '
        'Z_
        '
        Me.Z_.BackColor = System.Drawing.Color.White
        Me.Z_.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Z_.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Z_.ForeColor = System.Drawing.Color.Black
        Me.Z_.Location = New System.Drawing.Point(120, 115)
        Me.Z_.Name = "Z_"
        Me.Z_.ReadOnly = True
        Me.Z_.Size = New System.Drawing.Size(121, 35)
        Me.Z_.TabIndex = 24
        Me.Z_.Tag = "2"
        Me.Z_.Text = "0"
        Me.Z_.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Y_
        '
        Me.Y_.BackColor = System.Drawing.Color.White
        Me.Y_.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Y_.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Y_.ForeColor = System.Drawing.Color.Black
        Me.Y_.Location = New System.Drawing.Point(120, 74)
        Me.Y_.Name = "Y_"
        Me.Y_.ReadOnly = True
        Me.Y_.Size = New System.Drawing.Size(121, 35)
        Me.Y_.TabIndex = 23
        Me.Y_.Tag = "1"
        Me.Y_.Text = "0"
        Me.Y_.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'X_
        '
        Me.X_.BackColor = System.Drawing.Color.White
        Me.X_.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.X_.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.X_.ForeColor = System.Drawing.Color.Black
        Me.X_.Location = New System.Drawing.Point(120, 34)
        Me.X_.Name = "X_"
        Me.X_.ReadOnly = True
        Me.X_.Size = New System.Drawing.Size(121, 35)
        Me.X_.TabIndex = 22
        Me.X_.Tag = "0"
        Me.X_.Text = "0"
        Me.X_.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(12, 118)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 30)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "Výška:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(12, 77)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 30)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Šířka:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(12, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 30)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Hloubka:"
        '
        'Button11
        '
        Me.Button11.BackColor = System.Drawing.Color.Red
        Me.Button11.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.Button11.FlatAppearance.BorderSize = 2
        Me.Button11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button11.Font = New System.Drawing.Font("Segoe UI Semibold", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Button11.ForeColor = System.Drawing.Color.White
        Me.Button11.Location = New System.Drawing.Point(521, 253)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(90, 80)
        Me.Button11.TabIndex = 42
        Me.Button11.Text = "DEL"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'numP
        '
        Me.numP.BackColor = System.Drawing.Color.WhiteSmoke
        Me.numP.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.numP.FlatAppearance.BorderSize = 2
        Me.numP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.numP.Font = New System.Drawing.Font("Segoe UI Semibold", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.numP.Location = New System.Drawing.Point(429, 253)
        Me.numP.Name = "numP"
        Me.numP.Size = New System.Drawing.Size(90, 80)
        Me.numP.TabIndex = 41
        Me.numP.Tag = ","
        Me.numP.Text = ","
        Me.numP.UseVisualStyleBackColor = False
        '
        'num0
        '
        Me.num0.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.num0.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.num0.FlatAppearance.BorderSize = 2
        Me.num0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.num0.Font = New System.Drawing.Font("Segoe UI Semibold", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.num0.Location = New System.Drawing.Point(337, 253)
        Me.num0.Name = "num0"
        Me.num0.Size = New System.Drawing.Size(90, 80)
        Me.num0.TabIndex = 40
        Me.num0.Tag = "0"
        Me.num0.Text = "0"
        Me.num0.UseVisualStyleBackColor = False
        '
        'num9
        '
        Me.num9.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.num9.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.num9.FlatAppearance.BorderSize = 2
        Me.num9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.num9.Font = New System.Drawing.Font("Segoe UI Semibold", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.num9.Location = New System.Drawing.Point(521, 11)
        Me.num9.Name = "num9"
        Me.num9.Size = New System.Drawing.Size(90, 80)
        Me.num9.TabIndex = 39
        Me.num9.Tag = "9"
        Me.num9.Text = "9"
        Me.num9.UseVisualStyleBackColor = False
        '
        'num8
        '
        Me.num8.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.num8.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.num8.FlatAppearance.BorderSize = 2
        Me.num8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.num8.Font = New System.Drawing.Font("Segoe UI Semibold", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.num8.Location = New System.Drawing.Point(429, 11)
        Me.num8.Name = "num8"
        Me.num8.Size = New System.Drawing.Size(90, 80)
        Me.num8.TabIndex = 38
        Me.num8.Tag = "8"
        Me.num8.Text = "8"
        Me.num8.UseVisualStyleBackColor = False
        '
        'num7
        '
        Me.num7.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.num7.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.num7.FlatAppearance.BorderSize = 2
        Me.num7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.num7.Font = New System.Drawing.Font("Segoe UI Semibold", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.num7.Location = New System.Drawing.Point(337, 11)
        Me.num7.Name = "num7"
        Me.num7.Size = New System.Drawing.Size(90, 80)
        Me.num7.TabIndex = 37
        Me.num7.Tag = "7"
        Me.num7.Text = "7"
        Me.num7.UseVisualStyleBackColor = False
        '
        'num6
        '
        Me.num6.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.num6.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.num6.FlatAppearance.BorderSize = 2
        Me.num6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.num6.Font = New System.Drawing.Font("Segoe UI Semibold", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.num6.Location = New System.Drawing.Point(521, 91)
        Me.num6.Name = "num6"
        Me.num6.Size = New System.Drawing.Size(90, 80)
        Me.num6.TabIndex = 36
        Me.num6.Tag = "6"
        Me.num6.Text = "6"
        Me.num6.UseVisualStyleBackColor = False
        '
        'num5
        '
        Me.num5.BackColor = System.Drawing.Color.MintCream
        Me.num5.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.num5.FlatAppearance.BorderSize = 2
        Me.num5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.num5.Font = New System.Drawing.Font("Segoe UI Semibold", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.num5.Location = New System.Drawing.Point(429, 91)
        Me.num5.Name = "num5"
        Me.num5.Size = New System.Drawing.Size(90, 80)
        Me.num5.TabIndex = 35
        Me.num5.Tag = "5"
        Me.num5.Text = "5"
        Me.num5.UseVisualStyleBackColor = False
        '
        'num4
        '
        Me.num4.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.num4.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.num4.FlatAppearance.BorderSize = 2
        Me.num4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.num4.Font = New System.Drawing.Font("Segoe UI Semibold", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.num4.Location = New System.Drawing.Point(337, 91)
        Me.num4.Name = "num4"
        Me.num4.Size = New System.Drawing.Size(90, 80)
        Me.num4.TabIndex = 34
        Me.num4.Tag = "4"
        Me.num4.Text = "4"
        Me.num4.UseVisualStyleBackColor = False
        '
        'num3
        '
        Me.num3.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.num3.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.num3.FlatAppearance.BorderSize = 2
        Me.num3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.num3.Font = New System.Drawing.Font("Segoe UI Semibold", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.num3.Location = New System.Drawing.Point(521, 172)
        Me.num3.Name = "num3"
        Me.num3.Size = New System.Drawing.Size(90, 80)
        Me.num3.TabIndex = 33
        Me.num3.Tag = "3"
        Me.num3.Text = "3"
        Me.num3.UseVisualStyleBackColor = False
        '
        'num2
        '
        Me.num2.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.num2.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.num2.FlatAppearance.BorderSize = 2
        Me.num2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.num2.Font = New System.Drawing.Font("Segoe UI Semibold", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.num2.Location = New System.Drawing.Point(429, 172)
        Me.num2.Name = "num2"
        Me.num2.Size = New System.Drawing.Size(90, 80)
        Me.num2.TabIndex = 32
        Me.num2.Tag = "2"
        Me.num2.Text = "2"
        Me.num2.UseVisualStyleBackColor = False
        '
        'num1
        '
        Me.num1.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.num1.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.num1.FlatAppearance.BorderSize = 2
        Me.num1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.num1.Font = New System.Drawing.Font("Segoe UI Semibold", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.num1.Location = New System.Drawing.Point(337, 172)
        Me.num1.Name = "num1"
        Me.num1.Size = New System.Drawing.Size(90, 80)
        Me.num1.TabIndex = 31
        Me.num1.Tag = "1"
        Me.num1.Text = "1"
        Me.num1.UseVisualStyleBackColor = False
        '
        'Button14
        '
        Me.Button14.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button14.BackColor = System.Drawing.Color.FromArgb(CType(CType(3, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.Button14.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.Button14.FlatAppearance.BorderSize = 2
        Me.Button14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button14.Font = New System.Drawing.Font("Segoe UI Semibold", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Button14.ForeColor = System.Drawing.Color.White
        Me.Button14.Location = New System.Drawing.Point(17, 344)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(127, 80)
        Me.Button14.TabIndex = 43
        Me.Button14.Text = "Odeslat"
        Me.Button14.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.Button1.FlatAppearance.BorderSize = 2
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Segoe UI Semibold", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.White
        Me.Button1.Location = New System.Drawing.Point(169, 344)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(127, 80)
        Me.Button1.TabIndex = 44
        Me.Button1.Text = "Zrušit"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.Button2.FlatAppearance.BorderSize = 2
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Segoe UI Semibold", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.White
        Me.Button2.Location = New System.Drawing.Point(484, 344)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(127, 80)
        Me.Button2.TabIndex = 45
        Me.Button2.Text = "Další"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'RucniVstup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(625, 434)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button14)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.numP)
        Me.Controls.Add(Me.num0)
        Me.Controls.Add(Me.num9)
        Me.Controls.Add(Me.num8)
        Me.Controls.Add(Me.num7)
        Me.Controls.Add(Me.num6)
        Me.Controls.Add(Me.num5)
        Me.Controls.Add(Me.num4)
        Me.Controls.Add(Me.num3)
        Me.Controls.Add(Me.num2)
        Me.Controls.Add(Me.num1)
        Me.Controls.Add(Me.mj3)
        Me.Controls.Add(Me.mj2)
        Me.Controls.Add(Me.mj1)
        Me.Controls.Add(Me.vahaMJ)
        Me.Controls.Add(Me.hm_)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Z_)
        Me.Controls.Add(Me.Y_)
        Me.Controls.Add(Me.X_)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "RucniVstup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Ruční zadání"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mj3 As System.Windows.Forms.Label
    Friend WithEvents mj2 As System.Windows.Forms.Label
    Friend WithEvents mj1 As System.Windows.Forms.Label
    Friend WithEvents vahaMJ As System.Windows.Forms.Label
    Friend WithEvents hm_ As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Z_ As System.Windows.Forms.TextBox
    Friend WithEvents Y_ As System.Windows.Forms.TextBox
    Friend WithEvents X_ As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents numP As System.Windows.Forms.Button
    Friend WithEvents num0 As System.Windows.Forms.Button
    Friend WithEvents num9 As System.Windows.Forms.Button
    Friend WithEvents num8 As System.Windows.Forms.Button
    Friend WithEvents num7 As System.Windows.Forms.Button
    Friend WithEvents num6 As System.Windows.Forms.Button
    Friend WithEvents num5 As System.Windows.Forms.Button
    Friend WithEvents num4 As System.Windows.Forms.Button
    Friend WithEvents num3 As System.Windows.Forms.Button
    Friend WithEvents num2 As System.Windows.Forms.Button
    Friend WithEvents num1 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
