''' <summary>
''' Modal dropdown prompt that reports the combo box text. The constructor sets window options; the
''' ShowDialog overload then fills the label, buttons, checkbox and list, sizes the form, blocks in
''' the base modal ShowDialog and copies the combo text into ReturnValue. Escape cancels, and the
''' combo takes focus when shown.
''' </summary>
Public Class frmDropDownBox

#Region "New"
    Public Sub New(ByVal TopMost As Boolean, ByVal ShowMaximizeBox As Boolean, ByVal ShowInTaskbar As Boolean)
        InitializeComponent()
        Me.TopMost = TopMost
        ' KeyPreview lets the form's KeyDown handler see Escape even while the combo or a button
        ' has focus.
        Me.KeyPreview = True
        Me.MaximizeBox = ShowMaximizeBox
        Me.ShowInTaskbar = ShowInTaskbar
    End Sub
#End Region

#Region "Return Value"
    Private _ReturnValue As String
    Public ReadOnly Property ReturnValue As String
        Get
            Return _ReturnValue
        End Get
    End Property
#End Region

    Public Overloads Sub ShowDialog(ByVal Prompt As String, ByVal ComboBoxValues() As String, ByVal ShowCheckBox As Boolean, ByVal SelectText As String, ByVal CheckBoxText As String, ByVal Title As String, ByVal DefaultSelectedValue As String, ByVal FormHeight As Integer, ByVal LabelHeight As Integer, ByVal FormWidth As Integer)
        lblMessage.Text = Prompt
        Me.Text = Title
        Me.Width = FormWidth

        btnSelect.Text = SelectText

        ChkLogCorrection.Text = CheckBoxText

        cboValues.Items.Clear()
        cboValues.Items.AddRange(ComboBoxValues)

        ChkLogCorrection.Visible = ShowCheckBox

        cboValues.SelectedItem = DefaultSelectedValue

        'Reset the form
        Me.ClientSize = New System.Drawing.Size(FormWidth, FormHeight)
        Me.Height = FormHeight

        'Resize controls, based on LabelHeight
        lblMessage.Top = LabelHeight
        ' Buttons sit 75 pixels above the form's bottom edge, so with the default FormHeight of
        ' 150 both land at Top 75.
        btnCancel.Top = Me.Height - 75
        btnSelect.Top = btnCancel.Top

        'Display the dropdown
        Me.ShowDialog()

        ' This runs however the dialog closed, so Escape or Cancel still returns whatever text the
        ' combo holds.
        Me._ReturnValue = cboValues.Text
    End Sub

    Private Sub frmDropDownBox_Shown(sender As Object, e As System.EventArgs) Handles MyBase.Shown
        cboValues.Select()
    End Sub

    Private Sub frmDropDownBox_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub Control_MouseEnter() Handles MyBase.MouseEnter, ChkLogCorrection.MouseEnter, cboValues.MouseEnter, btnSelect.MouseEnter, lblMessage.MouseEnter
        Me.Focus()
    End Sub

End Class
