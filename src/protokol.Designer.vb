<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class protokol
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(protokol))
        Me.ucList = New System.Windows.Forms.ListView()
        Me.Fid = New System.Windows.Forms.ColumnHeader()
        Me.Adatum = New System.Windows.Forms.ColumnHeader()
        Me.aPol = New System.Windows.Forms.ColumnHeader()
        Me.aSkup = New System.Windows.Forms.ColumnHeader()
        Me.aX = New System.Windows.Forms.ColumnHeader()
        Me.aY = New System.Windows.Forms.ColumnHeader()
        Me.aZ = New System.Windows.Forms.ColumnHeader()
        Me.aHm = New System.Windows.Forms.ColumnHeader()
        Me.aERR = New System.Windows.Forms.ColumnHeader()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ucList
        '
        Me.ucList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ucList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ucList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Fid, Me.Adatum, Me.aPol, Me.aSkup, Me.aX, Me.aY, Me.aZ, Me.aHm, Me.aERR})
        Me.ucList.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ucList.FullRowSelect = True
        Me.ucList.GridLines = True
        Me.ucList.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ucList.Location = New System.Drawing.Point(1, 0)
        Me.ucList.MultiSelect = False
        Me.ucList.Name = "ucList"
        Me.ucList.Size = New System.Drawing.Size(819, 339)
        Me.ucList.TabIndex = 38
        Me.ucList.UseCompatibleStateImageBehavior = False
        Me.ucList.View = System.Windows.Forms.View.Details
        '
        'Fid
        '
        Me.Fid.Text = "ID"
        Me.Fid.Width = 0
        '
        'Adatum
        '
        Me.Adatum.Text = "Datum"
        Me.Adatum.Width = 240
        '
        'aPol
        '
        Me.aPol.Text = "Položka"
        Me.aPol.Width = 260
        '
        'aSkup
        '
        Me.aSkup.Text = "Skup."
        '
        'aX
        '
        Me.aX.Text = "X"
        Me.aX.Width = 120
        '
        'aY
        '
        Me.aY.Text = "Y"
        Me.aY.Width = 120
        '
        'aZ
        '
        Me.aZ.Text = "Z"
        Me.aZ.Width = 120
        '
        'aHm
        '
        Me.aHm.Text = "Hmot."
        Me.aHm.Width = 120
        '
        'aERR
        '
        Me.aERR.Text = "Chyba"
        Me.aERR.Width = 240
        '
        'Button4
        '
        Me.Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button4.BackColor = System.Drawing.Color.OrangeRed
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Button4.ForeColor = System.Drawing.Color.White
        Me.Button4.Location = New System.Drawing.Point(730, 350)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(90, 81)
        Me.Button4.TabIndex = 39
        Me.Button4.Text = "Konec"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'protokol
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(823, 443)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.ucList)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "protokol"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Protokol"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ucList As System.Windows.Forms.ListView
    Friend WithEvents Fid As System.Windows.Forms.ColumnHeader
    Friend WithEvents Adatum As System.Windows.Forms.ColumnHeader
    Friend WithEvents aPol As System.Windows.Forms.ColumnHeader
    Friend WithEvents aSkup As System.Windows.Forms.ColumnHeader
    Friend WithEvents aX As System.Windows.Forms.ColumnHeader
    Friend WithEvents aY As System.Windows.Forms.ColumnHeader
    Friend WithEvents aZ As System.Windows.Forms.ColumnHeader
    Friend WithEvents aHm As System.Windows.Forms.ColumnHeader
    Friend WithEvents aERR As System.Windows.Forms.ColumnHeader
    Friend WithEvents Button4 As System.Windows.Forms.Button
End Class
