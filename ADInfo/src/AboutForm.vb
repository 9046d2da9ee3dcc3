''' <summary>
''' Shows the program's name, edition and version
''' </summary>
Public Class AboutForm
    Inherits Form

    ''' <summary>
    ''' Setting DialogResult to OK lets this button close the dialog when it is shown modally, with
    ''' no Click handler needed.
    ''' </summary>
    Friend WithEvents OKBtn As New Button With {.Text = "OK", .Location = New Point(245, 120), .DialogResult = DialogResult.OK}

    Public Sub New()
        Text = "About AD Info"
        ClientSize = New Size(332, 155)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ' AcceptButton makes the Enter key press OK.
        AcceptButton = OKBtn
        ' The edition text is read from Helper.IsFreeEdition once, when the form is built, so it
        ' does not change while the form is open.
        Controls.Add(New Label With {.Text = "AD Info " & If(Helper.IsFreeEdition, "Free Edition", "Standard Edition"), .Location = New Point(12, 12), .AutoSize = True, .Font = New Font("Arial", 11, FontStyle.Bold)})
        Controls.Add(New Label With {.Text = "Version " & My.Application.Info.Version.ToString, .Location = New Point(12, 44), .AutoSize = True})
        Controls.Add(OKBtn)
    End Sub

End Class
