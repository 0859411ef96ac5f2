' Stand-in for System.Data.OleDb.OleDbException: the error the Jet 4.0 provider raises, here for a
' missing or unreadable database file and for a wrong database password.

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' An error reported by the database engine; Message carries Jet's text, which callers compare
    ''' (LoadFarm looks for "Not a valid password.").
    ''' </summary>
    Public NotInheritable Class OleDbException
        Inherits Common.DbException

        Friend Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

    End Class

End Namespace
