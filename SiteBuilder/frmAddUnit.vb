Option Strict Off
Option Explicit On
''' <summary>
''' Callers read the outcome from this form after it hides. Tag holds whether the input was
''' accepted, and MultipleUnits and PolygonUnits hold the final multiple and polygon choices. Set
''' those two properties before showing the form so Load can tick the matching boxes.
''' </summary>
Friend Class frmAddUnit
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmAddUnit
    Private Shared m_InitializingDefInstance As Boolean

    Private m_fMultiples As Boolean
    Private m_fPolygon As Boolean

    Public Sub New()
        MyBase.New()
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                Try
                    'For the start-up form, the first instance created is the default instance.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Returns one shared instance and builds a new one when none exists or the last was disposed.
    ''' The flag is raised around the constructor so that New records the new form as the default
    ''' instance.
    ''' </summary>
    Public Shared Property DefInstance() As frmAddUnit
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmAddUnit()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmAddUnit)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>
    ''' Before showing, this decides the initial box state. After OK it is true only if the box was
    ''' ticked and the count is numeric and above 1.
    ''' </summary>
    Public Property MultipleUnits() As Boolean
        Get
            Return m_fMultiples
        End Get
        Set(ByVal value As Boolean)
            m_fMultiples = value
        End Set
    End Property

    Public Property PolygonUnits() As Boolean
        Get
            Return m_fPolygon
        End Get
        Set(ByVal value As Boolean)
            m_fPolygon = value
        End Set
    End Property

    ''' <summary>
    ''' Only when the box is Checked are the unit count and step fields shown and enabled.
    ''' </summary>
    Private Sub chkMultiples_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkMultiples.CheckStateChanged
        'multiples is on
        If chkMultiples.CheckState = CheckState.Checked Then
            m_fMultiples = True
        Else
            m_fMultiples = False
        End If

        'show or hide based on multiples
        txtNumberOfUnits.Visible = m_fMultiples
        txtNumberOfUnits.Enabled = m_fMultiples
        lblNumberOfUnits.Visible = m_fMultiples
        txtStep.Visible = m_fMultiples
        txtStep.Enabled = m_fMultiples
        lblStep.Visible = m_fMultiples
    End Sub

    Private Sub chkPolygon_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPolygon.CheckStateChanged
        'polygon is on
        If chkPolygon.CheckState = CheckState.Checked Then
            m_fPolygon = True
        Else
            m_fPolygon = False
        End If

        'show or hide based on polygon
        txtNumberOfSides.Visible = m_fPolygon
        txtNumberOfSides.Enabled = m_fPolygon
        lblNumberOfSides.Visible = m_fPolygon
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        ' Hide keeps the instance alive, so the caller can still read Tag as False.
        Me.Tag = False
        Me.Hide()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim strValue As String
        Dim fOK As Boolean

        fOK = True

        'check if first character is 0-9 or a-z (0-9, 10-35 in QUADATRA)
        strValue = txtUnitNumber.Text
        ' An empty unit number passes without an error.
        If Len(strValue) = 0 Then
            'do nothing; cmdOK_Click in frmMDI will deal with getting new unit number
        ElseIf Len(strValue) > 6 Then
            MsgBox("The Unit Number must be 1 and 6 characters.", MsgBoxStyle.Information, "Add Unit")
            lblUnitNumber.ForeColor = System.Drawing.Color.Red
            fOK = False
        ElseIf InStr(1, "0123456789abcdefghijklmnopqrstuvwxyz", Microsoft.VisualBasic.Left(strValue, 1), CompareMethod.Text) = 0 Or InStr(1, "0123456789abcdefghijklmnopqrstuvwxyz", Mid(strValue, Len(strValue)), CompareMethod.Text) = 0 Then
            MsgBox("The Unit Number contains invalid characters.", MsgBoxStyle.Information, "Add Unit")
            lblUnitNumber.ForeColor = System.Drawing.Color.Red
            fOK = False
        End If

        ' The multiple flag is recomputed from the box and the count. For example, a ticked box
        ' with "1" gives False, "3" gives True, and "x" gives False.
        If ((txtNumberOfUnits.Text <> "") And IsNumeric(txtNumberOfUnits.Text)) And chkMultiples.CheckState = CheckState.Checked Then
            'the user is doing multiple units
            If (Val(txtNumberOfUnits.Text)) > 1 Then
                m_fMultiples = True
            Else
                m_fMultiples = False
            End If
        Else
            m_fMultiples = False
        End If

        ' The polygon flag works the same way, so a sides value of "2" keeps it True.
        If (txtNumberOfSides.Text <> "") And IsNumeric(txtNumberOfSides.Text) And chkPolygon.CheckState = CheckState.Checked Then
            'the user is doing a polygon
            If (Val(txtNumberOfSides.Text)) > 1 Then
                m_fPolygon = True
            Else
                m_fPolygon = False
            End If
        Else
            m_fPolygon = False
        End If

        ' Val reads the leading number, so "abc" or an empty box gives 0 and fails. The method
        ' exits before Tag is set, so the form stays open with Tag unchanged; the next OK
        ' recomputes both flags from the boxes.
        If Val(txtWidth.Text) < 1 Or Val(txtHeight.Text) < 1 Then
            MsgBox("Width and height must be greater than or equal to 1.", MsgBoxStyle.Critical, "Add Unit")
            Exit Sub
        End If

        'make sure everything is OK with the CBM
        Me.Tag = fOK
        ' If the unit number is rejected, Tag becomes False but the form stays open for
        ' correction.
        If fOK Then Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub frmAddUnit_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        '''Show the next number in the text box; in mdifrm for Form_Load
        Me.Tag = True
        Me.Icon = My.Resources.SiteBuilder

        If m_fMultiples Then
            chkMultiples.CheckState = CheckState.Checked
        Else
            chkMultiples.CheckState = CheckState.Unchecked
        End If
        ' Setting CheckState to the value it already has raises no event. The handler is called
        ' directly so that field visibility always matches the flag.
        chkMultiples_CheckStateChanged(chkMultiples, New EventArgs())

        If m_fPolygon Then
            chkPolygon.CheckState = CheckState.Checked
        Else
            chkPolygon.CheckState = CheckState.Unchecked
        End If
        chkPolygon_CheckStateChanged(chkPolygon, New EventArgs())

        'set up and default the stepper
        txtStep.Text = CStr(1)

        'load cboTextOrientation with default default
        cboTextOrientation.Items.Insert(0, "With Unit")
        cboTextOrientation.Items.Insert(1, "Horizontal")
        cboTextOrientation.Items.Insert(2, "Vertical")
        ' The choices are inserted on every Load, and the first one, "With Unit", is made the
        ' default.
        cboTextOrientation.SelectedIndex = 0
    End Sub
End Class
