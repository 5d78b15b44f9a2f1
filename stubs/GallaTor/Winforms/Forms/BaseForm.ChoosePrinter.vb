' Stand-in for the maker's GallaTor framework, GallaTor.Winforms.KryptonToolkit.Forms: BaseForm.ShowChoosePrinter,
' the dialog choosing the printer and copies of a print (the printers the system lists; none is possible).
Imports System.Windows.Forms
Imports GallaTor.Objets.Editions
Imports GallaTor.UI.Core

Namespace GallaTor.Winforms.KryptonToolkit.Forms

    Partial Public Class BaseForm

        ''' <summary>
        ''' Asks the printer and copies of a print and sets them on <paramref name="e"/>; Cancel when the user
        ''' gives up. When <see cref="UserMessage.AutoResponse"/> is set (the test seam of the message boxes),
        ''' no dialog is shown: Yes keeps the default printer and copies, any other answer cancels.
        ''' </summary>
        Public Sub ShowChoosePrinter(e As ChoosePrinterEventArgs)
            If e Is Nothing Then Return
            If UserMessage.AutoResponse <> UserMessageResponse.None Then
                e.Cancel = UserMessage.AutoResponse <> UserMessageResponse.Yes
                Return
            End If

            Using dlg As New Form With {.Text = "Choix de l'imprimante", .FormBorderStyle = FormBorderStyle.FixedDialog,
                                        .MinimizeBox = False, .MaximizeBox = False, .ShowInTaskbar = False,
                                        .StartPosition = FormStartPosition.CenterParent, .ClientSize = New Size(360, 130)}
                Dim imprimantes As New ComboBox With {.Location = New Point(100, 15), .Width = 245, .DropDownStyle = ComboBoxStyle.DropDown}
                imprimantes.Items.AddRange(ChoosePrinterEventArgs.ImprimantesInstallees().ToArray)
                imprimantes.Text = e.NomImprimante()
                Dim copies As New NumericUpDown With {.Location = New Point(100, 50), .Width = 60, .Minimum = 1, .Maximum = 99,
                                                      .Value = Math.Min(99, Math.Max(1, e.NombreCopies))}
                Dim ok As New Button With {.Text = "Imprimer", .DialogResult = DialogResult.OK, .Location = New Point(180, 90), .Width = 80}
                Dim annuler As New Button With {.Text = "Annuler", .DialogResult = DialogResult.Cancel, .Location = New Point(265, 90), .Width = 80}
                dlg.Controls.AddRange({New Label With {.Text = "Imprimante :", .Location = New Point(12, 18), .AutoSize = True}, imprimantes,
                                       New Label With {.Text = "Copies :", .Location = New Point(12, 53), .AutoSize = True}, copies, ok, annuler})
                dlg.AcceptButton = ok
                dlg.CancelButton = annuler
                If dlg.ShowDialog(Me) = DialogResult.OK Then
                    e.Imprimante = imprimantes.Text.Trim
                    e.NombreCopies = CInt(copies.Value)
                    e.Cancel = False
                Else
                    e.Cancel = True
                End If
            End Using
        End Sub

    End Class

End Namespace
