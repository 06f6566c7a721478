Namespace Reporting

''' <summary>
''' The string table of the maker's helper library (RENLEVO), read by id. That library's own
''' string store is not in the first commit, so, like StringTable's blank store, every id reads
''' as an empty string.
''' </summary>
Friend Module RENLEVOGlobals

    ''' <summary>
    ''' Ids of the helper library's strings, in the order the code names them.
    ''' </summary>
    Friend Enum eStatStrs As Integer
        IDS_USERSPECIFIED = 0
        IDS_OTHER = 1
    End Enum

    ''' <summary>
    ''' The string of the given id; empty while the library's store is absent.
    ''' </summary>
    Friend Function StringTable(ByVal id As eStatStrs) As String
        Return String.Empty
    End Function

End Module

End Namespace
