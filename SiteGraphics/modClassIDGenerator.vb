Friend Module modClassIDGenerator
    Public Function GetNextClassDebugID() As Integer
        ' Static keeps the count between calls, so the first call returns 1.
        Static dwCID As Integer
        dwCID = dwCID + 1
        Return dwCID
    End Function
End Module
