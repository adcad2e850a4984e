''' <summary>
''' Turns an elevator event, given as a hashtable holding its type and three 32-bit floor masks,
''' into one coded text line. The constructor reads every value once and falls back to 0 for any
''' that will not convert. Text then formats these fields, and the object holds no other state.
''' </summary>
Public Class ElevatorEvent
  Implements SgEvent
  Private m_type As Integer
  Private m_floors0 As UInt32
  Private m_floors1 As UInt32
  Private m_floors2 As UInt32
    ''' <summary>
    ''' A value that cannot be converted, such as a non-numeric string or a negative mask, becomes 0
    ''' instead of raising an exception.
    ''' </summary>
    Public Sub New(ByRef ht As Hashtable)
        Try
            m_type = CInt(ht.Item("eventtype"))
        Catch e As Exception
            m_type = 0
        End Try
        Try
            m_floors0 = CUInt(ht.Item("floors0"))
        Catch e As Exception
            m_floors0 = 0
        End Try
        Try
            m_floors1 = CUInt(ht.Item("floors1"))
        Catch e As Exception
            m_floors1 = 0
        End Try
        Try
            m_floors2 = CUInt(ht.Item("floors2"))
        Catch e As Exception
            m_floors2 = 0
        End Try
    End Sub
    Public Function Text() As String Implements SgEvent.Text
        Dim sID_DataTransfer As String = "11,"
        Dim sID_ErrorMessage As String = "12,"
        Dim temp As String = ""
        temp = sID_DataTransfer
        ' Type 1 reports enabled floors and type 2 disabled floors, with each mask shown as 8 hex
        ' digits, so a mask of 5 prints 00000005. Any other type gives a line with the 12, prefix
        ' instead of 11,.
        Select Case Me.m_type
            Case 1
                temp = temp & "Elvtr Flrs Enabled 0-31:" & Hex(Me.m_floors0).PadLeft(8, "0"c) & ", 32-63:" & Hex(Me.m_floors1).PadLeft(8, "0"c) & ", 64-95:" & Hex(Me.m_floors2).PadLeft(8, "0"c)
            Case 2
                temp = temp & "Elvtr Flrs Disabld 0-31:" & Hex(Me.m_floors0).PadLeft(8, "0"c) & ", 32-63:" & Hex(Me.m_floors1).PadLeft(8, "0"c) & ", 64-95:" & Hex(Me.m_floors2).PadLeft(8, "0"c)
            Case Else
                temp = sID_ErrorMessage & "Unrecognized Elevator Event: " & Me.m_type.ToString
        End Select
        Return temp
    End Function
End Class
