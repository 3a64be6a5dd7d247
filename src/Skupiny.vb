''' <summary>
''' Shows a dialog with one 80×80 flat button per string in the given list, laid out left to right
''' and wrapped into rows inside Panel1. Each button carries its string in Tag. A click copies that
''' tag into selSkup, which callers read through idSkup, and closes the dialog with OK. Button4
''' closes it with Cancel, in which case idSkup stays "". A null or empty list gives Cancel without
''' any buttons.
''' </summary>
Public Class Skupiny
    Dim SkupArr() As String
    ''' <summary>
    ''' Stays "" until a button with a non-empty tag is clicked.
    ''' </summary>
    Private selSkup As String = ""
    Public ReadOnly Property idSkup As String
        Get
            Return selSkup
        End Get
    End Property

    Public Sub New(ByVal GrpList() As String)
        InitializeComponent()
        Me.SkupArr = GrpList

        ' For Each over Nothing would throw, so a null list must leave before the loop.
        If IsNothing(SkupArr) Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Exit Sub
        End If

        If SkupArr.Length < 1 Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If

        Dim posX As Integer = 0
        Dim posY As Integer = 0
        For Each item As String In SkupArr
            Dim myButton As New Button
            With myButton
                .Name = item
                .Tag = item
                .Text = item
                .Size = New Size(80, 80)
                .FlatStyle = FlatStyle.Flat
                .Location = New Point(posX, posY)
                ' Wraps when the next button would pass the panel width. With the 608-pixel
                ' panel, seven 80-pixel buttons share a row; further rows scroll.
                posX += 80
                If posX + 80 > Panel1.Width Then
                    posX = 0
                    posY += 80
                End If
            End With
            AddHandler myButton.Click, AddressOf PageButton_Click
            Me.Panel1.Controls.Add(myButton)
        Next

    End Sub
    Private Sub PageButton_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Strings that are empty in the list still get buttons, but clicking them neither records
        ' a value nor closes the dialog.
        If sender.tag <> "" Then
            selSkup = sender.tag
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub Skupiny_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' ShowDialog clears the result set in New, so an empty list closes the dialog here.
        If IsNothing(SkupArr) OrElse SkupArr.Length < 1 Then Me.DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
