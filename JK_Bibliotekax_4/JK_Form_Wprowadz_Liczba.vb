''' <summary>
''' The dialog that asks for a number: Label_Grupy says what for, NumericUpDown takes it, OK
''' accepts and Cancel drops it.
''' </summary>
Public Class JK_Form_Wprowadz_Liczba
    Inherits Form

    Public Label_Grupy As New Label With {.AutoSize = True, .Location = New Point(12, 12)}
    ''' <summary>
    ''' The range is left at the WinForms defaults of 0 to 100 with no decimals, so a caller needing
    ''' other quantities must set Minimum, Maximum and DecimalPlaces first, because setting Value
    ''' outside the range throws.
    ''' </summary>
    Public NumericUpDown As New NumericUpDown With {.Location = New Point(12, 36), .Width = 226, .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right}
    ''' <summary>
    ''' A button's DialogResult closes the modal dialog with that result, so neither button needs a
    ''' handler. With AcceptButton and CancelButton set, Enter and Esc act the same way.
    ''' </summary>
    Public OK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(82, 72), .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
    Public Cancel As New Button With {.Text = "Anuluj", .DialogResult = DialogResult.Cancel, .Location = New Point(163, 72), .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ShowInTaskbar = False
        Me.ClientSize = New Size(250, 106)
        Me.Controls.AddRange({Label_Grupy, NumericUpDown, OK, Cancel})
        Me.AcceptButton = OK
        Me.CancelButton = Cancel
    End Sub

End Class
