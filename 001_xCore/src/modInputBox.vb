Imports System.Drawing
Imports System.Windows.Forms

Public Module modInputBox
    ''' <summary>
    ''' Text prompt in a dialog FormWidth pixels wide. Returns the text on OK and "" on Cancel or
    ''' Esc. Password hides the typed characters.
    ''' </summary>
    Public Function solvodexFormInputBox(ByVal Prompt As String, ByVal Title As String, ByVal DefaultResponse As String, ByVal FormWidth As Integer, ByVal TopMost As Boolean, ByVal Password As Boolean) As String
        Using Dialog As New Form, Message As New Label, Input As New TextBox, OK As New Button, Cancel As New Button
            Dialog.Text = solvodexCore.Nz(Title, solvodexCore.ApplicationTitle)
            Dialog.FormBorderStyle = FormBorderStyle.FixedDialog
            Dialog.StartPosition = FormStartPosition.CenterScreen
            Dialog.MinimizeBox = False
            Dialog.MaximizeBox = False
            Dialog.ShowInTaskbar = False
            Dialog.TopMost = TopMost
            Dialog.ClientSize = New Size(FormWidth, 130)

            Message.Text = Prompt
            Message.SetBounds(10, 10, FormWidth - 20, 50)

            Input.Text = DefaultResponse
            Input.UseSystemPasswordChar = Password
            Input.SetBounds(10, 65, FormWidth - 20, 20)

            OK.Text = "OK"
            OK.DialogResult = DialogResult.OK
            OK.SetBounds(FormWidth - 170, 95, 75, 25)
            Cancel.Text = "Cancel"
            Cancel.DialogResult = DialogResult.Cancel
            Cancel.SetBounds(FormWidth - 85, 95, 75, 25)

            Dialog.Controls.AddRange(New Control() {Message, Input, OK, Cancel})
            Dialog.AcceptButton = OK
            Dialog.CancelButton = Cancel

            If Dialog.ShowDialog() = DialogResult.OK Then Return Input.Text
            Return ""
        End Using
    End Function
End Module
