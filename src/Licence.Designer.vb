<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Licence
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Licence))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.klic = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.kod = New System.Windows.Forms.TextBox()
        Me.btn_send = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(260, 30)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Licenční klíč (pro dodavatele):"
        '
        'klic
        '
        Me.klic.Font = New System.Drawing.Font("Segoe UI", 15.75!)
        Me.klic.Location = New System.Drawing.Point(17, 51)
        Me.klic.Name = "klic"
        Me.klic.ReadOnly = True
        Me.klic.Size = New System.Drawing.Size(600, 35)
        Me.klic.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 98)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(160, 30)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Aktivační kód:"
        '
        'kod
        '
        Me.kod.Font = New System.Drawing.Font("Segoe UI", 15.75!)
        Me.kod.Location = New System.Drawing.Point(17, 131)
        Me.kod.Name = "kod"
        Me.kod.Size = New System.Drawing.Size(600, 35)
        Me.kod.TabIndex = 3
        '
        'btn_send
        '
        Me.btn_send.BackColor = System.Drawing.Color.Chartreuse
        Me.btn_send.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_send.Font = New System.Drawing.Font("Segoe UI Semibold", 11.0!)
        Me.btn_send.ForeColor = System.Drawing.Color.Black
        Me.btn_send.Location = New System.Drawing.Point(527, 193)
        Me.btn_send.Name = "btn_send"
        Me.btn_send.Size = New System.Drawing.Size(90, 81)
        Me.btn_send.TabIndex = 4
        Me.btn_send.Text = "Aktivovat"
        Me.btn_send.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.OrangeRed
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Segoe UI Semibold", 11.0!)
        Me.Button4.ForeColor = System.Drawing.Color.White
        Me.Button4.Location = New System.Drawing.Point(17, 193)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(90, 81)
        Me.Button4.TabIndex = 5
        Me.Button4.Text = "Konec"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Licence
        '
        Me.AcceptButton = Me.btn_send
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(629, 286)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.btn_send)
        Me.Controls.Add(Me.kod)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.klic)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Licence"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Licence"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents klic As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents kod As System.Windows.Forms.TextBox
    Friend WithEvents btn_send As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
End Class
