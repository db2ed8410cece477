' Stand-in for the TextBoxDragDrop control: a text box with a tip that takes the path of a file
' dropped on it. Its events come from the inner box, named txtDragDrop.
Namespace TextBoxDragDrop

    ''' <summary>
    ''' Wraps a docked TextBox that accepts file drops, copies the first dropped path into its text,
    ''' and re-raises the inner box's TextChanged and DragDrop events as its own.
    ''' </summary>
    Public Class TextBoxDragDropControl
        Inherits UserControl

        Friend WithEvents txtDragDrop As New TextBox With {.Name = "txtDragDrop", .Dock = DockStyle.Fill, .AllowDrop = True}
        Private ReadOnly _toolTip As New ToolTip

        Public Shadows Event TextChanged As EventHandler
        Public Shadows Event DragDrop As DragEventHandler

        Public Sub New()
            Controls.Add(txtDragDrop)
            Height = txtDragDrop.Height
        End Sub

        <System.ComponentModel.Browsable(True)>
        Public Overrides Property Text As String
            Get
                Return txtDragDrop.Text
            End Get
            Set(ByVal value As String)
                txtDragDrop.Text = value
            End Set
        End Property

        Public Property Tip As String
            Get
                Return _toolTip.GetToolTip(txtDragDrop)
            End Get
            Set(ByVal value As String)
                _toolTip.SetToolTip(txtDragDrop, value)
            End Set
        End Property

        Private Sub txtDragDrop_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtDragDrop.TextChanged
            RaiseEvent TextChanged(sender, e)
        End Sub

        Private Sub txtDragDrop_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles txtDragDrop.DragEnter
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then e.Effect = DragDropEffects.Copy
        End Sub

        Private Sub txtDragDrop_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles txtDragDrop.DragDrop
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                txtDragDrop.Text = CType(e.Data.GetData(DataFormats.FileDrop), String())(0)
            End If
            RaiseEvent DragDrop(sender, e)
        End Sub

    End Class

End Namespace
