' Stand-in for the maker's GallaTor framework, GallaTor.Winforms.Core: InitialFormPosition, where a dialog opens.
' The code names one meaning under several names; those names share one value.
Namespace GallaTor.Winforms.Core

    ''' <summary>Where <c>BaseForm.ShowDialog(position, owner)</c> places the form. 0: the form's own StartPosition.</summary>
    Public Enum InitialFormPosition
        ''' <summary>Centred on the screen.</summary>
        CenterScreen = 1
        ''' <summary>Centred on the owner form (on the screen when there is none).</summary>
        CenterParent = 2
        CenterOnParent = 2
        CenterOnParentForm = 2
        CenteredOnParent = 2
        CenterOnOwner = 2
        CenterParentOwner = 2
        CenterOnBaseFormControl = 2
        ParentFormCenter = 2
        ParentInCenter = 2
        ''' <summary>Beside the owner form, against its right edge.</summary>
        ParentRight = 3
    End Enum

End Namespace
