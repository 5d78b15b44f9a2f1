' Stand-in for the Krypton Toolkit: KryptonTextBox, KryptonCheckBox, KryptonRadioButton, KryptonComboBox
' and KryptonListBox (with KryptonListItem) as the matching WinForms controls.
Imports System.ComponentModel

Namespace Krypton.Toolkit

    ''' <summary>A TextBox; TextBox gives the control itself.</summary>
    Public Class KryptonTextBox
        Inherits System.Windows.Forms.TextBox
        Implements ISupportInitialize

        Public ReadOnly Property TextBox As System.Windows.Forms.TextBox
            Get
                Return Me
            End Get
        End Property

        Private Sub BeginInitCore() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub EndInitCore() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A CheckBox sized to its text; Values.Text is its Text.</summary>
    Public Class KryptonCheckBox
        Inherits CheckBox

        Public Sub New()
            AutoSize = True
            Values = New TextValues(Me)
        End Sub

        Public ReadOnly Property Values As TextValues

        Public Property LabelStyle As LabelStyle
    End Class

    ''' <summary>A RadioButton sized to its text; Values.Text is its Text.</summary>
    Public Class KryptonRadioButton
        Inherits RadioButton

        Public Sub New()
            AutoSize = True
            Values = New TextValues(Me)
        End Sub

        Public ReadOnly Property Values As TextValues
    End Class

    ''' <summary>A ComboBox.</summary>
    Public Class KryptonComboBox
        Inherits ComboBox
        Implements ISupportInitialize

        Private Sub BeginInitCore() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub EndInitCore() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A ListBox; its KryptonListItem entries show their ShortText.</summary>
    Public Class KryptonListBox
        Inherits ListBox
    End Class

    ''' <summary>An entry of a KryptonListBox.</summary>
    Public Class KryptonListItem
        Inherits Component

        Public Property ShortText As String = String.Empty

        Public Property Image As Image

        Public Property Tag As Object

        Public Overrides Function ToString() As String
            Return ShortText
        End Function
    End Class

End Namespace
