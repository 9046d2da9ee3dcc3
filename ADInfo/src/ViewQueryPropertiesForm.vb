''' <summary>
''' Shows the properties of a query: name, object type, author, creation date, file and parameters
''' </summary>
Public Class ViewQueryPropertiesForm
    Inherits Form

    ''' <summary>
    ''' These controls are Friend so ShowQueryProperties can fill them directly before calling
    ''' ShowDialog; they exist as soon as the form is created, before New adds them to Controls.
    ''' </summary>
    Friend WithEvents TitleLbl As New Label With {.Location = New Point(12, 12), .AutoSize = True, .Font = New Font("Arial", 11, FontStyle.Bold)}
    Friend WithEvents TypeBox As New TextBox With {.Location = New Point(100, 44), .Width = 340, .ReadOnly = True}
    Friend WithEvents AuthorBox As New TextBox With {.Location = New Point(100, 72), .Width = 340, .ReadOnly = True}
    Friend WithEvents CreatedBox As New TextBox With {.Location = New Point(100, 100), .Width = 340, .ReadOnly = True}
    Friend WithEvents LocationBox As New TextBox With {.Location = New Point(100, 128), .Width = 340, .ReadOnly = True}
    ''' <summary>
    ''' The horizontal scroll bar lets long parameter descriptions be read in full within the fixed
    ''' 428-pixel width.
    ''' </summary>
    Friend WithEvents ParametersListBox As New ListBox With {.Location = New Point(12, 180), .Size = New Size(428, 120), .HorizontalScrollbar = True}
    ''' <summary>
    ''' DialogResult OK makes a click close the modal dialog without a handler, and AcceptButton in
    ''' New lets Enter do the same.
    ''' </summary>
    Friend WithEvents OKBtn As New Button With {.Text = "OK", .Location = New Point(365, 312), .DialogResult = DialogResult.OK}

    Public Sub New()
        Text = "Query Properties"
        ClientSize = New Size(452, 347)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        AcceptButton = OKBtn
        ' Captions start at 47 and step by 28, giving rows 47, 75, 103 and 131, each 3 pixels
        ' below the top of TypeBox, AuthorBox, CreatedBox and LocationBox in turn.
        Dim Row As Integer = 47
        For Each Caption In {"Object type:", "Author:", "Created on:", "File:"}
            Controls.Add(New Label With {.Text = Caption, .Location = New Point(12, Row), .AutoSize = True})
            Row += 28
        Next
        Controls.Add(New Label With {.Text = "Parameters:", .Location = New Point(12, 160), .AutoSize = True})
        Controls.AddRange({TitleLbl, TypeBox, AuthorBox, CreatedBox, LocationBox, ParametersListBox, OKBtn})
    End Sub

End Class
