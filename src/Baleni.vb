''' <summary>
''' Formulář pro výběr balení zboží.
''' </summary>
Public Class Baleni
    Private PackArr() As String
    Private selPack As String = ""
    ''' <summary>
    ''' Returns the tag of the clicked button, or the empty string when the dialog closed without a
    ''' pick.
    ''' </summary>
    Public ReadOnly Property idPack() As String
        Get
            Return selPack
        End Get
    End Property

    Public Sub New(ByVal PackList() As String)

        ' Tento volání je vyžadováno návrhářem.
        InitializeComponent()

        ' Přidejte libovolnou inicializaci po volání InitializeComponent().
        PackArr = PackList
        If PackArr Is Nothing Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Exit Sub
        End If
        If PackArr.Length < 1 Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
        Dim ix As Integer = 0
        Dim iy As Integer = 0
        ' Each label yields one 80 by 80 flat button whose Name, Tag and Text all equal the label,
        ' so the click handler reads the choice back from Tag.
        For Each pg As String In PackArr
            Dim b As New Button
            With b
                .Name = pg
                .Tag = pg
                .Text = pg
                .Size = New Size(80, 80)
                .FlatStyle = Windows.Forms.FlatStyle.Flat
                .Location = New Point(ix, iy)
                ix += 80
                ' Wraps when the next button would cross the panel's right edge: with a width of
                ' 250, buttons sit at x 0, 80 and 160, then ix reaches 240, 320 exceeds 250, and
                ' the fourth starts a row at y 80.
                If ix + 80 > Panel1.Width Then
                    ix = 0
                    iy += 80
                End If
            End With
            AddHandler b.Click, AddressOf PageButton_Click
            Panel1.Controls.Add(b)
        Next
    End Sub
    Private Sub PageButton_Click(sender As Object, e As EventArgs)
        ' An empty label gives an empty tag, so that button does nothing; any other sets the
        ' selection and the OK result, which ends a modally shown dialog.
        If sender.tag <> "" Then
            selPack = sender.tag
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub
    Private Sub Baleni_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' ShowDialog clears the result set in New, so an empty list closes the dialog here.
        If PackArr Is Nothing OrElse PackArr.Length < 1 Then Me.DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
