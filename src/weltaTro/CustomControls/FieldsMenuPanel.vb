' Shows a list of objects as rows of a single-column grid and reports when the user accepts or
' dismisses it. Setting Fields rebuilds the rows from each item's ToString, so a row index equals
' its list index, and SelectedIndex reads or sets selection by that index. Moving the pointer over
' a row selects it. A click, Enter or Space raises OnNeedToClose with Cancelled False, and Escape
' raises it with Cancelled True, so handlers read Cancelled when the event fires.
Namespace weltaTro.CustomControls
Public Class FieldsMenuPanel

    Public Event OnNeedToClose As EventHandler

    Private m_List As List(Of Object) = Nothing
    ''' <summary>
    ''' Starts True, so a panel closed by any route other than a click or key here counts as
    ''' cancelled.
    ''' </summary>
    Public Cancelled As Boolean = True
    Public Property Fields() As List(Of Object)
        Get
            Return m_List
        End Get
        Set(ByVal value As List(Of Object))
            m_List = value

            ' Removes rows from the last index down, so each RemoveAt leaves the lower indices
            ' still valid.
            For index = datagrid.Rows.Count - 1 To 0 Step -1
                datagrid.Rows.RemoveAt(index)
            Next

            For Each item In m_List
                datagrid.Rows.Add(New Object() {item.ToString})
            Next
        End Set
    End Property

    Public Property ItemSize As Integer
        Get
            Return datagrid.RowTemplate.Height
        End Get
        Set(ByVal size As Integer)
            ' The template minimum is lowered to 2 first, so small sizes are not held back by it.
            datagrid.RowTemplate.MinimumHeight = 2
            datagrid.RowTemplate.Height = size
        End Set
    End Property

    Public Property SelectedIndex As Integer
        Get
            If datagrid.SelectedRows Is Nothing OrElse datagrid.SelectedRows.Count = 0 Then
                Return -1
            End If
            Return datagrid.SelectedRows(0).Index
        End Get
        Set(ByVal value As Integer)
            ' An index outside 0 to Rows.Count - 1, such as -1, leaves the selection unchanged.
            If value >= datagrid.Rows.Count OrElse value < 0 OrElse datagrid.Rows.Count = 0 Then
                Return
            End If
            datagrid.Rows.Item(value).Selected = True
        End Set
    End Property

    Public ReadOnly Property DataGridLocation As Point
        Get
            Return datagrid.Location
        End Get
    End Property

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        SetDefaultValues()
    End Sub

    Private Sub SetDefaultValues()

        ' Scales the designer's row height by the current DPI, once at construction.
        datagrid.RowTemplate.Height = DPIUtils.GetSizeFromDpiInt(datagrid.RowTemplate.Height)

    End Sub


    Private Sub FieldsMenuPanel_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        datagrid.Location = New Point(1, 1)
        ' Leaves a 1-pixel border on each side: a 200 by 100 panel gives a 198 by 98 grid whose
        ' only column fills it.
        datagrid.Size = New Size(Me.Width - 2, Me.Height - 2)
        datagrid.Columns(0).Width = datagrid.Width
    End Sub

    Private Sub datagrid_CellMouseEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        ' Selects the row under the pointer only if it is not already selected.
        If Not datagrid.SelectedRows.Contains(datagrid.Rows(e.RowIndex)) Then
            datagrid.Rows(e.RowIndex).Selected = True
        End If
    End Sub


    Private Sub datagrid_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        ' A click on any cell accepts the row that is selected at that moment.
        Cancelled = False

        RaiseEvent OnNeedToClose(Me, EventArgs.Empty)

    End Sub

    Private Sub datagrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Select Case e.KeyCode
            Case Keys.Return, Keys.Space
                e.Handled = True
                Cancelled = False
                RaiseEvent OnNeedToClose(Me, EventArgs.Empty)
            Case Keys.Escape
                e.Handled = True
                Cancelled = True
                RaiseEvent OnNeedToClose(Me, EventArgs.Empty)
        End Select
    End Sub
   
End Class
End Namespace
