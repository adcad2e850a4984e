Module modClassIDGenerator

    Public Function GetNextClassDebugID() As Integer
        ' Static keeps one counter for the whole process, so the first call returns 1, the next 2,
        ' and so on.
        Static iNextID As Integer
        iNextID = iNextID + 1
        GetNextClassDebugID = iNextID
    End Function

End Module
