''' <summary>
''' The filter dialog that ViewDeleted's filter button opens: a user box and a content box, with
''' OK and Cancel.
''' </summary>
Public Class frmFilter
    Inherits Form

    Private ReadOnly txtUser As New TextBox With {.Name = "txtUser", .Location = New Point(80, 12), .Width = 210}
    Private ReadOnly txtSlog As New TextBox With {.Name = "txtSlog", .Location = New Point(80, 42), .Width = 210}

    Public Sub New(user As String, slog As String)
        ' Setting DialogResult on each button makes a click close the dialog with that result, so
        ' no Click handler is needed.
        Dim btnOK As New Button With {.Name = "btnOK", .Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(134, 78)}
        Dim btnCancel As New Button With {.Name = "btnCancel", .Text = "Cancel", .DialogResult = DialogResult.Cancel, .Location = New Point(215, 78)}
        Text = "Filter"
        ClientSize = New Size(304, 114)
        ' The boxes start with the filter that is already in use, so pressing OK without editing
        ' keeps that filter.
        txtUser.Text = user
        txtSlog.Text = slog
        Controls.AddRange(New Control() {New Label With {.Text = "User:", .Location = New Point(12, 15), .AutoSize = True}, txtUser,
                                         New Label With {.Text = "Content:", .Location = New Point(12, 45), .AutoSize = True}, txtSlog,
                                         btnOK, btnCancel})
        ' With AcceptButton and CancelButton set, pressing Enter or Esc closes the dialog just as
        ' a click on OK or Cancel would.
        AcceptButton = btnOK
        CancelButton = btnCancel
    End Sub

    Public ReadOnly Property FilterUser As String
        Get
            Return txtUser.Text
        End Get
    End Property

    Public ReadOnly Property FilterSlog As String
        Get
            Return txtSlog.Text
        End Get
    End Property

End Class
