''' <summary>
''' Lets the user move entries between a hidden list and a visible list, one selected item per
''' click, then close with OK or Cancel.
''' </summary>
Public Class SelectColumnsDialog

    ''' <summary>
    ''' Setting DialogResult closes the form when it is shown modally and hands the choice to the
    ''' caller.
    ''' </summary>
    Private Sub CancelBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBtn.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub OKBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKBtn.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub MoveToVisibleBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveToVisibleBtn.Click
        ' With nothing selected, the click does nothing.
        If HiddenListbox.SelectedItem Is Nothing = False Then
            'Add and remove from listbox
            VisibleListbox.Items.Add(HiddenListbox.SelectedItem)
            ' Removal comes after the add because it reads the same SelectedItem, which is cleared
            ' once the item leaves this list.
            HiddenListbox.Items.Remove(HiddenListbox.SelectedItem)
        End If
    End Sub

    Private Sub MoveToHiddenBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveToHiddenBtn.Click
        If VisibleListbox.SelectedItem Is Nothing = False Then
            'Add and remove from listbox
            HiddenListbox.Items.Add(VisibleListbox.SelectedItem)
            VisibleListbox.Items.Remove(VisibleListbox.SelectedItem)
        End If
    End Sub
End Class
