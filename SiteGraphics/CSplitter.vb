Option Strict Off
Option Explicit On
''' <summary>
''' Lets the user drag a separator bar to split its owner. MouseDown on the bar starts a drag at
''' that point of the bar; each MouseMove raises DoSplit, which may refuse the move, and moves the
''' bar up or down with the pointer inside the owner; MouseUp ends the drag and raises
''' SplitComplete. The positions are measured from the bar's own top.
''' </summary>
Friend Class CSplitter

    Public Enum ESPLTOrientationConstants
        cSPLTOrientationHorizontal = 0
    End Enum

    Public Event DoSplit(ByRef bSplit As Boolean)
    Public Event SplitComplete()

    Public Orientation As ESPLTOrientationConstants = ESPLTOrientationConstants.cSPLTOrientationHorizontal

    Private m_Bar As Control
    Private m_Owner As Control
    Private m_Dragging As Boolean
    Private m_GrabAt As Single

    Public Sub Initialise(ByVal Bar As Control, ByVal Owner As Control)
        m_Bar = Bar
        m_Owner = Owner
    End Sub

    Private Property Position() As Integer
        Get
            Return m_Bar.Top
        End Get
        Set(ByVal Value As Integer)
            m_Bar.Top = Math.Max(0, Math.Min(Value, m_Owner.ClientSize.Height - m_Bar.Height))
        End Set
    End Property

    Public Sub MouseDown(ByVal Y As Single)
        m_Dragging = True
        m_GrabAt = Y
    End Sub

    Public Sub MouseMove(ByVal Y As Single)
        If Not m_Dragging Then Exit Sub
        Dim bSplit As Boolean = True
        RaiseEvent DoSplit(bSplit)
        If bSplit Then Position = Position + CInt(Y - m_GrabAt)
    End Sub

    Public Sub MouseUp(ByVal Y As Single)
        If Not m_Dragging Then Exit Sub
        MouseMove(Y)
        m_Dragging = False
        RaiseEvent SplitComplete()
    End Sub

End Class
