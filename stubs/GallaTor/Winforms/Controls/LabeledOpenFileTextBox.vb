' Stand-in for the maker's GallaTor framework, GallaTor.Winforms.KryptonToolkit.Controls: LabeledOpenFileTextBox, a label, a path box and a
' button that opens the file dialog.
Imports System.ComponentModel
Imports System.IO

Namespace GallaTor.Winforms.KryptonToolkit.Controls

    Public Class LabeledOpenFileTextBox
        Inherits KryptonUserControl

        Private ReadOnly _TextBox As New TextBox With {.Dock = DockStyle.Fill}
        Private ReadOnly _Button As New Button With {.Dock = DockStyle.Right, .Text = "...", .Width = 28}
        Private ReadOnly _Label As New Label With {.AutoSize = True, .Dock = DockStyle.Left, .TextAlign = ContentAlignment.MiddleLeft}

        ''' <summary>The chosen path changed.</summary>
        Public Event FileChanged As EventHandler

        Public Sub New()
            Controls.Add(_TextBox)
            Controls.Add(_Button)
            Controls.Add(_Label)
            Size = New Size(300, 22)
            AddHandler _TextBox.TextChanged, Sub(sender, e) RaiseEvent FileChanged(Me, EventArgs.Empty)
            AddHandler _Button.Click, AddressOf Button_Click
        End Sub

        Private Sub Button_Click(sender As Object, e As EventArgs)
            Using dlg As New OpenFileDialog With {.Filter = Filter, .CheckFileExists = True}
                If Fichier IsNot Nothing AndAlso Fichier.Directory IsNot Nothing AndAlso Fichier.Directory.Exists Then
                    dlg.InitialDirectory = Fichier.DirectoryName
                End If
                If dlg.ShowDialog(Me) = DialogResult.OK Then _TextBox.Text = dlg.FileName
            End Using
        End Sub

        ''' <summary>The file named in the box; Nothing when the box is empty or the path invalid.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property Fichier As FileInfo
            Get
                Dim path = _TextBox.Text.Trim()
                If path.Length = 0 Then Return Nothing
                Try
                    Return New FileInfo(path)
                Catch ex As Exception When TypeOf ex Is ArgumentException OrElse TypeOf ex Is NotSupportedException OrElse TypeOf ex Is PathTooLongException
                    Return Nothing
                End Try
            End Get
            Set(value As FileInfo)
                _TextBox.Text = If(value?.FullName, String.Empty)
            End Set
        End Property

        ''' <summary>Whether the box names an existing file.</summary>
        <Browsable(False)>
        Public ReadOnly Property FichierIsValid As Boolean
            Get
                Dim f = Fichier
                Return f IsNot Nothing AndAlso f.Exists
            End Get
        End Property

        ''' <summary>The file dialog's filter ("Excel (*.xls)|*.xls").</summary>
        Public Property Filter As String = String.Empty

        <DefaultValue(True)>
        Public Property TextEnabled As Boolean
            Get
                Return _TextBox.Enabled
            End Get
            Set(value As Boolean)
                _TextBox.Enabled = value
                _Button.Enabled = value
            End Set
        End Property

        Public Property LabelText As String
            Get
                Return _Label.Text
            End Get
            Set(value As String)
                _Label.Text = value
            End Set
        End Property

    End Class

End Namespace
