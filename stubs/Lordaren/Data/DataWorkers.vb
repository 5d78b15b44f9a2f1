' Stand-in for the maker's Lordaren data workers: both databases are the one PostgreSQL database here.
Namespace Lordaren.Core.Data

    ''' <summary>The data worker of the program's database.</summary>
    Public Class NewLordarenDataWorker
        Inherits GallaTor.Data.DataWorker

        Public Shared Function NewInstance() As NewLordarenDataWorker
            Return New NewLordarenDataWorker
        End Function

    End Class

End Namespace

Namespace Lordaren.Data

    ''' <summary>The data worker of the InterServices registry (organismes, tiers…).</summary>
    Public NotInheritable Class NewInterServicesDataWorker

        Private Sub New()
        End Sub

        Public Shared Function NewInstance() As Core.Data.NewLordarenDataWorker
            Return New Core.Data.NewLordarenDataWorker
        End Function

    End Class

End Namespace
