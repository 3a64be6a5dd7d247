<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class nastaveni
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(nastaveni))
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComVaha = New System.Windows.Forms.ComboBox()
        Me.ComVolu = New System.Windows.Forms.ComboBox()
        Me.btn_send = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.cidlo = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.ProtoC = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(12, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(105, 30)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Port Váhy:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(321, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(125, 30)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Port měření:"
        '
        'ComVaha
        '
        Me.ComVaha.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComVaha.Font = New System.Drawing.Font("Segoe UI", 15.75!)
        Me.ComVaha.FormattingEnabled = True
        Me.ComVaha.Location = New System.Drawing.Point(154, 15)
        Me.ComVaha.Name = "ComVaha"
        Me.ComVaha.Size = New System.Drawing.Size(150, 38)
        Me.ComVaha.TabIndex = 16
        '
        'ComVolu
        '
        Me.ComVolu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComVolu.Font = New System.Drawing.Font("Segoe UI", 15.75!)
        Me.ComVolu.FormattingEnabled = True
        Me.ComVolu.Location = New System.Drawing.Point(463, 15)
        Me.ComVolu.Name = "ComVolu"
        Me.ComVolu.Size = New System.Drawing.Size(150, 38)
        Me.ComVolu.TabIndex = 17
        '
        'btn_send
        '
        Me.btn_send.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_send.BackColor = System.Drawing.Color.Chartreuse
        Me.btn_send.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_send.Font = New System.Drawing.Font("Segoe UI Semibold", 11.0!)
        Me.btn_send.ForeColor = System.Drawing.Color.Black
        Me.btn_send.Location = New System.Drawing.Point(527, 193)
        Me.btn_send.Name = "btn_send"
        Me.btn_send.Size = New System.Drawing.Size(90, 81)
        Me.btn_send.TabIndex = 24
        Me.btn_send.Text = "Uložit"
        Me.btn_send.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button4.BackColor = System.Drawing.Color.OrangeRed
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Segoe UI Semibold", 11.0!)
        Me.Button4.ForeColor = System.Drawing.Color.White
        Me.Button4.Location = New System.Drawing.Point(17, 193)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(90, 81)
        Me.Button4.TabIndex = 23
        Me.Button4.Text = "Konec"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button3.BackColor = System.Drawing.Color.DarkBlue
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Segoe UI Semibold", 11.0!)
        Me.Button3.ForeColor = System.Drawing.Color.White
        Me.Button3.Location = New System.Drawing.Point(273, 193)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(90, 81)
        Me.Button3.TabIndex = 25
        Me.Button3.Text = "Aktivace"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'cidlo
        '
        Me.cidlo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cidlo.Font = New System.Drawing.Font("Segoe UI", 15.75!)
        Me.cidlo.FormattingEnabled = True
        Me.cidlo.Items.AddRange(New Object() {"Ultrazvuk", "Laser"})
        Me.cidlo.Location = New System.Drawing.Point(463, 64)
        Me.cidlo.Name = "cidlo"
        Me.cidlo.Size = New System.Drawing.Size(150, 38)
        Me.cidlo.TabIndex = 27
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 15.75!)
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(321, 67)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 30)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Čidla:"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Font = New System.Drawing.Font("Segoe UI", 15.75!)
        Me.CheckBox1.Location = New System.Drawing.Point(19, 155)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(273, 34)
        Me.CheckBox1.TabIndex = 28
        Me.CheckBox1.Text = "Spustit měření po ustálení"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'ProtoC
        '
        Me.ProtoC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ProtoC.Font = New System.Drawing.Font("Segoe UI", 15.75!)
        Me.ProtoC.FormattingEnabled = True
        Me.ProtoC.Items.AddRange(New Object() {"GRAN", "APOST"})
        Me.ProtoC.Location = New System.Drawing.Point(154, 64)
        Me.ProtoC.Name = "ProtoC"
        Me.ProtoC.Size = New System.Drawing.Size(150, 38)
        Me.ProtoC.TabIndex = 30
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(12, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 30)
        Me.Label3.TabIndex = 29
        Me.Label3.Text = "Protokol:"
        '
        'nastaveni
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(629, 286)
        Me.Controls.Add(Me.ProtoC)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.cidlo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.btn_send)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.ComVolu)
        Me.Controls.Add(Me.ComVaha)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label5)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "nastaveni"
        Me.Text = "Nastavení"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComVaha As System.Windows.Forms.ComboBox
    Friend WithEvents ComVolu As System.Windows.Forms.ComboBox
    Friend WithEvents btn_send As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents cidlo As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents ProtoC As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
