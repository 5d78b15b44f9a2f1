' Stand-in for the Krypton Toolkit: the Values / ValuesPrimary / ValuesSecondary objects. Text and
' image go to the owning WinForms control; the rest is kept as set.
Namespace Krypton.Toolkit

    ''' <summary>Values of KryptonButton: Text and Image are the button's own.</summary>
    Public Class ButtonValues
        Private ReadOnly _owner As ButtonBase

        Friend Sub New(owner As ButtonBase)
            _owner = owner
        End Sub

        Public Property Text As String
            Get
                Return _owner.Text
            End Get
            Set(value As String)
                _owner.Text = value
            End Set
        End Property

        Public Property Image As Image
            Get
                Return _owner.Image
            End Get
            Set(value As Image)
                _owner.Image = value
            End Set
        End Property

        Public Property DropDownArrowColor As Color?
    End Class

    ''' <summary>Values of KryptonLabel: Text and Image are the label's own.</summary>
    Public Class LabelValues
        Private ReadOnly _owner As Label

        Friend Sub New(owner As Label)
            _owner = owner
        End Sub

        Public Property Text As String
            Get
                Return _owner.Text
            End Get
            Set(value As String)
                _owner.Text = value
            End Set
        End Property

        Public Property Image As Image
            Get
                Return _owner.Image
            End Get
            Set(value As Image)
                _owner.Image = value
            End Set
        End Property
    End Class

    ''' <summary>Values of KryptonCheckBox and KryptonRadioButton: Text is the control's own.</summary>
    Public Class TextValues
        Private ReadOnly _owner As Control

        Friend Sub New(owner As Control)
            _owner = owner
        End Sub

        Public Property Text As String
            Get
                Return _owner.Text
            End Get
            Set(value As String)
                _owner.Text = value
            End Set
        End Property
    End Class

    ''' <summary>Heading values of a header or group box; the owner shows them.</summary>
    Public Class HeaderValues
        Private ReadOnly _changed As Action
        Private _heading As String = String.Empty
        Private _description As String = String.Empty
        Private _image As Image

        Friend Sub New(changed As Action)
            _changed = changed
        End Sub

        Public Property Heading As String
            Get
                Return _heading
            End Get
            Set(value As String)
                _heading = If(value, String.Empty)
                _changed()
            End Set
        End Property

        Public Property Description As String
            Get
                Return _description
            End Get
            Set(value As String)
                _description = If(value, String.Empty)
                _changed()
            End Set
        End Property

        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                _changed()
            End Set
        End Property
    End Class

End Namespace
