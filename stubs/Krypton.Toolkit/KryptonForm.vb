' Stand-in for the Krypton Toolkit: KryptonForm as a plain WinForms Form.
Namespace Krypton.Toolkit

    ''' <summary>A Form.</summary>
    Public Class KryptonForm
        Inherits Form
    End Class

End Namespace
