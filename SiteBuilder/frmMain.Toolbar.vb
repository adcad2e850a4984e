Partial Friend Class frmMain

    Inherits System.Windows.Forms.Form


#Region " Toolbar button implementation "

    ''' <summary>
    ''' Each pan button passes a single QuadaTraDirections value to the shared Pan routine. Any
    ''' change to how panning works belongs in that routine, not in these handlers.
    ''' </summary>
    Private Sub tbtnPanRight_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbtnPanRight.Click
        quadaTraRoutines.Pan(quadaTraRoutines.QuadaTraDirections.idRight)
    End Sub
    Private Sub tbtnPanUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbtnPanUp.Click
        quadaTraRoutines.Pan(quadaTraRoutines.QuadaTraDirections.idUp)
    End Sub
    Private Sub tbtnPanDown_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbtnPanDown.Click
        quadaTraRoutines.Pan(quadaTraRoutines.QuadaTraDirections.idDown)
    End Sub
    ''' <summary>
    ''' The add and draw buttons do no work of their own. Each one calls the matching menu handler
    ''' directly, passing the menu item as sender and a new empty EventArgs. This keeps the toolbar
    ''' and menu on one code path, so a change to either action belongs in the menu handler.
    ''' </summary>
    Private Sub tbtnAddUnit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbtnAddUnit.Click
        mnuAddUnit_Click(mnuAddUnit, New System.EventArgs())
    End Sub
    Private Sub tbtnAddUnits_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbtnAddUnits.Click
        mnuAddRangeOfUnits_Click(mnuAddRangeOfUnits, New System.EventArgs())
    End Sub
    Private Sub tbtnAddFromTemplate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbtnAddFromTemplate.Click
        mnuAddFromTemplate_Click(mnuAddFromTemplate, New System.EventArgs())
    End Sub
    Private Sub tbtnDrawLine_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbtnDrawLine.Click
        mnuDrawLines_Click(mnuDrawLines, New System.EventArgs())
    End Sub
    Private Sub tbtnDrawPolygon_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbtnDrawPolygon.Click
        mnuDrawPolygon_Click(mnuDrawPolygon, New System.EventArgs())
    End Sub
    Private Sub tbtnDrawPolyline_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbtnDrawPolyline.Click
        mnuDrawPolyline_Click(mnuDrawPolyline, New System.EventArgs())
    End Sub
    ''' <summary>
    ''' The select button calls the menu's select handler, so switching back to selection mode from
    ''' the toolbar runs the same code as choosing it from the menu.
    ''' </summary>
    Private Sub tbtnSelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbtnSelect.Click
        mnuDrawSelect_Click(mnuDrawSelect, New System.EventArgs())
    End Sub
    Private Sub tbtnDrawRectangle_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbtnDrawRectangle.Click
        mnuDrawRectangles_Click(mnuDrawRectangles, New System.EventArgs())
    End Sub
    Private Sub tbtnDrawRoundedRectangle_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbtnDrawRoundedRectangle.Click
        mnuDrawRoundedRectagle_Click(mnuDrawRoundedRectagle, New System.EventArgs())
    End Sub
    ''' <summary>
    ''' The oval button is wired to the circles menu handler, so the toolbar has no oval tool
    ''' separate from the circle tool.
    ''' </summary>
    Private Sub tbtnDrawOval_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbtnDrawOval.Click
        mnuDrawCircles_Click(mnuDrawCircles, New System.EventArgs())
    End Sub
    ''' <summary>
    ''' The stacking and alignment buttons act directly on the current selection of the shared
    ''' Routines.quadaTra control. CType casts SelPrireBexs to the ISelPrireBexs interface and
    ''' throws InvalidCastException if the returned object does not implement it.
    ''' </summary>
    Private Sub tbtnBringToFront_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbtnBringToFront.Click
        CType(Routines.quadaTra.SelPrireBexs, BellaRo.ISelPrireBexs).MoveToFront()
    End Sub
    Private Sub tbtnSendToBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbtnSendToBack.Click
        CType(Routines.quadaTra.SelPrireBexs, BellaRo.ISelPrireBexs).MoveToBack()
    End Sub
    ''' <summary>
    ''' MoveForward and MoveBackward form a separate pair from MoveToFront and MoveToBack. Each
    ''' button calls exactly one of the four interface methods.
    ''' </summary>
    Private Sub tbtnMoveForward_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbtnMoveForward.Click
        CType(Routines.quadaTra.SelPrireBexs, BellaRo.ISelPrireBexs).MoveForward()
    End Sub
    Private Sub tbtnMoveBackward_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbtnMoveBackward.Click
        CType(Routines.quadaTra.SelPrireBexs, BellaRo.ISelPrireBexs).MoveBackward()
    End Sub
    ''' <summary>
    ''' All six alignment buttons follow the same pattern: one cast, then one call on the selection
    ''' interface, with no arguments passed.
    ''' </summary>
    Private Sub tbtnAlignLeftToRight_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbtnAlignLeftToRight.Click
        CType(Routines.quadaTra.SelPrireBexs, BellaRo.ISelPrireBexs).AlignLeftToRight()
    End Sub
    Private Sub tbtnAlignTopToBottom_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbtnAlignTopToBottom.Click
        CType(Routines.quadaTra.SelPrireBexs, BellaRo.ISelPrireBexs).AlignTopToBottom()
    End Sub
    Private Sub tbtnAlignLeft_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbtnAlignLeft.Click
        CType(Routines.quadaTra.SelPrireBexs, BellaRo.ISelPrireBexs).AlignLeft()
    End Sub
    Private Sub tbtnAlignRight_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbtnAlignRight.Click
        CType(Routines.quadaTra.SelPrireBexs, BellaRo.ISelPrireBexs).AlignRight()
    End Sub
    Private Sub tbtnAlignTop_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbtnAlignTop.Click
        CType(Routines.quadaTra.SelPrireBexs, BellaRo.ISelPrireBexs).AlignTop()
    End Sub
    Private Sub tbtnAlignBottom_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbtnAlignBottom.Click
        CType(Routines.quadaTra.SelPrireBexs, BellaRo.ISelPrireBexs).AlignBottom()
    End Sub
    ''' <summary>
    ''' Rotation goes through quadaTraRoutines.RotateSelection instead of the selection interface.
    ''' The handler name uses the tbt prefix to match the control named in its Handles clause.
    ''' </summary>
    Private Sub tbtRotate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbtRotate.Click
        Call quadaTraRoutines.RotateSelection()
    End Sub

#End Region

End Class
