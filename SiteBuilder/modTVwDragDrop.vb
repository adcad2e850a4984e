Option Strict Off
Option Explicit On
''' <summary>
''' The tree-view drag helpers that frmMain calls in the form of the Windows API (user32 and
''' comctl32), done here over Windows Forms: a window handle is the Handle of a Windows Forms
''' control, and a tree item handle is the Handle of its TreeNode. There are no drag images in
''' Windows Forms, so the ImageList_ drag calls have nothing to show or free.
''' </summary>
Module modTVwDragDrop

    Public Enum CBoolean
        CFalse = 0
        CTrue = 1
    End Enum

    ''' <summary>The edge bands of a rectangle that a point lies in.</summary>
    Public Enum RectFlags
        RF_LEFT = 1
        RF_RIGHT = 2
        RF_TOP = 4
        RF_BOTTOM = 8
    End Enum

    ''' <summary>The directions a window can still scroll to.</summary>
    Public Enum ScrollDirectionFlags
        SDF_LEFT = 1
        SDF_RIGHT = 2
        SDF_UP = 4
        SDF_DOWN = 8
    End Enum

    Public Const RF_LEFT As Integer = RectFlags.RF_LEFT
    Public Const RF_RIGHT As Integer = RectFlags.RF_RIGHT
    Public Const RF_TOP As Integer = RectFlags.RF_TOP
    Public Const RF_BOTTOM As Integer = RectFlags.RF_BOTTOM
    Public Const SDF_LEFT As Integer = ScrollDirectionFlags.SDF_LEFT
    Public Const SDF_RIGHT As Integer = ScrollDirectionFlags.SDF_RIGHT
    Public Const SDF_UP As Integer = ScrollDirectionFlags.SDF_UP
    Public Const SDF_DOWN As Integer = ScrollDirectionFlags.SDF_DOWN
    Public Const TVE_EXPAND As Integer = 2
    Public Const SB_HORZ As Integer = 0
    Public Const SB_VERT As Integer = 1
    Public Const WM_HSCROLL As Integer = &H114
    Public Const WM_VSCROLL As Integer = &H115
    Public Const SB_LINEUP As Integer = 0
    Public Const SB_LINELEFT As Integer = 0
    Public Const SB_LINEDOWN As Integer = 1
    Public Const SB_LINERIGHT As Integer = 1

    ''' <summary>
    ''' A hit test in tree client coordinates; Flags takes the TVHT_ values, which are those of
    ''' TreeViewHitTestLocations.
    ''' </summary>
    Public Structure TVHITTESTINFO
        Dim pt As Point
        Dim Flags As Integer
        Dim hitem As Integer
    End Structure

    Private mCaptured As Control

    Private Function Window(ByVal hwnd As Integer) As Control
        Return Control.FromHandle(New IntPtr(hwnd))
    End Function

    Private Function Item(ByVal hwnd As Integer, ByVal hItem As Integer, Optional ByVal nodes As TreeNodeCollection = Nothing) As TreeNode
        If nodes Is Nothing Then nodes = CType(Window(hwnd), TreeView).Nodes
        For Each node As TreeNode In nodes
            If node.Handle.ToInt32() = hItem Then Return node
            Dim child As TreeNode = Item(hwnd, hItem, node.Nodes)
            If child IsNot Nothing Then Return child
        Next
        Return Nothing
    End Function

    Private Function Handle(ByVal node As TreeNode) As Integer
        If node Is Nothing Then Return 0
        Return node.Handle.ToInt32()
    End Function

    Public Function GetSystemMetrics(ByVal nIndex As Integer) As Integer
        Select Case nIndex
            Case 68 'SM_CXDRAG
                Return SystemInformation.DragSize.Width
            Case 69 'SM_CYDRAG
                Return SystemInformation.DragSize.Height
        End Select
        Return 0
    End Function

    Public Function GetCursorPos(ByRef lpPoint As Point) As Integer
        lpPoint = Cursor.Position
        Return 1
    End Function

    Public Function ScreenToClient(ByVal hwnd As Integer, ByRef lpPoint As Point) As Integer
        lpPoint = Window(hwnd).PointToClient(lpPoint)
        Return 1
    End Function

    Public Function GetClientRect(ByVal hwnd As Integer, ByRef lpRect As Rectangle) As Integer
        lpRect = Window(hwnd).ClientRectangle
        Return 1
    End Function

    Public Function SetCapture(ByVal hwnd As Integer) As Integer
        ReleaseCapture()
        mCaptured = Window(hwnd)
        mCaptured.Capture = True
        Return hwnd
    End Function

    Public Function ReleaseCapture() As Integer
        If mCaptured IsNot Nothing Then mCaptured.Capture = False
        mCaptured = Nothing
        Return 1
    End Function

    Public Function UpdateWindow(ByVal hwnd As Integer) As Integer
        Window(hwnd).Update()
        Return 1
    End Function

    ''' <summary>The vertical position is the index of the tree's top visible node; a tree has no horizontal one here.</summary>
    Public Function GetScrollPos(ByVal hwnd As Integer, ByVal nBar As Integer) As Integer
        Dim tree As TreeView = Window(hwnd)
        If nBar <> SB_VERT Or tree.TopNode Is Nothing Then Return 0
        Dim pos As Integer = 0
        Dim node As TreeNode = tree.TopNode.PrevVisibleNode
        Do While node IsNot Nothing
            pos = pos + 1
            node = node.PrevVisibleNode
        Loop
        Return pos
    End Function

    ''' <summary>Scrolls a tree a line up or down for WM_VSCROLL; other messages do nothing.</summary>
    Public Function SendMessage(ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
        Dim tree As TreeView = Window(hwnd)
        If wMsg <> WM_VSCROLL Or tree.TopNode Is Nothing Then Return 0
        Dim node As TreeNode
        If wParam = SB_LINEUP Then node = tree.TopNode.PrevVisibleNode Else node = tree.TopNode.NextVisibleNode
        If node IsNot Nothing Then tree.TopNode = node
        Return 0
    End Function

    Public Function ImageList_DragLeave(ByVal hwndLock As Integer) As Boolean
        Return True
    End Function

    Public Function ImageList_EndDrag() As Boolean
        Return True
    End Function

    Public Function ImageList_Destroy(ByVal himl As Integer) As Boolean
        Return himl <> 0
    End Function

    Public Function ImageList_DragShowNolock(ByVal fShow As Integer) As Boolean
        Return True
    End Function

    Public Function TreeView_GetRoot(ByVal hwnd As Integer) As Integer
        Dim tree As TreeView = Window(hwnd)
        If tree.Nodes.Count = 0 Then Return 0
        Return Handle(tree.Nodes(0))
    End Function

    ''' <summary>The item's text rectangle (fItemRect True) or its whole row, in tree client coordinates.</summary>
    Public Function TreeView_GetItemRect(ByVal hwnd As Integer, ByVal hItem As Integer, ByRef prc As Rectangle, ByVal fItemRect As CBoolean) As Boolean
        Dim node As TreeNode = Item(hwnd, hItem)
        If node Is Nothing OrElse Not node.IsVisible Then Return False
        prc = node.Bounds
        If fItemRect = CBoolean.CFalse Then prc = New Rectangle(0, prc.Top, Window(hwnd).ClientSize.Width, prc.Height)
        Return True
    End Function

    Public Function TreeView_HitTest(ByVal hwnd As Integer, ByRef lpht As TVHITTESTINFO) As Integer
        Dim info As TreeViewHitTestInfo = CType(Window(hwnd), TreeView).HitTest(lpht.pt)
        lpht.Flags = info.Location
        lpht.hitem = Handle(info.Node)
        Return lpht.hitem
    End Function

    Public Function IsTVItemCollapsedParent(ByVal hwnd As Integer, ByVal hItem As Integer) As Boolean
        Dim node As TreeNode = Item(hwnd, hItem)
        Return node IsNot Nothing AndAlso node.Nodes.Count > 0 AndAlso Not node.IsExpanded
    End Function

    Public Function TreeView_Expand(ByVal hwnd As Integer, ByVal hItem As Integer, ByVal flag As Integer) As Boolean
        Dim node As TreeNode = Item(hwnd, hItem)
        If node Is Nothing Then Return False
        If flag = TVE_EXPAND Then node.Expand()
        Return True
    End Function

    Public Function TreeView_SelectDropTarget(ByVal hwnd As Integer, ByVal hItem As Integer) As Boolean
        Dim node As TreeNode = Item(hwnd, hItem)
        If node Is Nothing Then Return False
        CType(Window(hwnd), TreeView).SelectedNode = node
        Return True
    End Function

    ''' <summary>Which bands, cxy wide along the edges of the rectangle, hold the point.</summary>
    Public Function PtInRectRegion(ByVal rc As Rectangle, ByVal cxy As Integer, ByVal pt As Point) As RectFlags
        If Not rc.Contains(pt) Then Return 0
        If pt.X < rc.Left + cxy Then PtInRectRegion = PtInRectRegion Or RectFlags.RF_LEFT
        If pt.X >= rc.Right - cxy Then PtInRectRegion = PtInRectRegion Or RectFlags.RF_RIGHT
        If pt.Y < rc.Top + cxy Then PtInRectRegion = PtInRectRegion Or RectFlags.RF_TOP
        If pt.Y >= rc.Bottom - cxy Then PtInRectRegion = PtInRectRegion Or RectFlags.RF_BOTTOM
    End Function

    ''' <summary>A tree scrolls up while its top node has one before it, and down while its last visible node ends below the client area.</summary>
    Public Function IsWindowScrollable(ByVal hwnd As Integer) As ScrollDirectionFlags
        Dim tree As TreeView = Window(hwnd)
        If tree.TopNode Is Nothing Then Return 0
        If tree.TopNode.PrevVisibleNode IsNot Nothing Then IsWindowScrollable = ScrollDirectionFlags.SDF_UP
        Dim last As TreeNode = tree.TopNode
        Do While last.NextVisibleNode IsNot Nothing
            last = last.NextVisibleNode
        Loop
        If last.Bounds.Bottom > tree.ClientSize.Height Then IsWindowScrollable = IsWindowScrollable Or ScrollDirectionFlags.SDF_DOWN
    End Function

End Module
