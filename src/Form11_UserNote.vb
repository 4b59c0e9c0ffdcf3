''' <summary>
''' A note dialog: the text in a box, OK keeps the edit in MyText, Cancel leaves MyText as given.
''' </summary>
Public Class Form11_UserNote
    Inherits Form

    ''' <summary>
    ''' Holds the text passed to the constructor until the dialog closes with OK; callers read it
    ''' after the dialog returns.
    ''' </summary>
    Public MyText As String
    Friend ReadOnly txb_Note As New TextBox With {.Multiline = True, .ScrollBars = ScrollBars.Vertical, .Dock = DockStyle.Fill}
    Friend ReadOnly btn_OK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Right}
    Friend ReadOnly btn_Cancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Right}

    Public Sub New(ByVal title As String, ByVal text As String, ByVal editable As Boolean)
        MyText = text
        Me.Text = title
        Me.Size = New Size(420, 300)
        Me.StartPosition = FormStartPosition.CenterParent
        txb_Note.Text = text
        txb_Note.ReadOnly = Not editable
        Dim buttons As New Panel With {.Dock = DockStyle.Bottom, .Height = 30}
        buttons.Controls.AddRange({btn_Cancel, btn_OK})
        Controls.AddRange({txb_Note, buttons})
        ' Enter presses OK and Esc presses Cancel, and each button's DialogResult closes the
        ' dialog.
        AcceptButton = btn_OK
        CancelButton = btn_Cancel
    End Sub

    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        ' Only an OK result copies the box into MyText. Any other way of closing leaves MyText as
        ' it was passed in.
        If DialogResult = DialogResult.OK Then MyText = txb_Note.Text
        MyBase.OnFormClosing(e)
    End Sub
End Class
