Namespace weltaTro.CustomControls
Partial Class FieldsMenuPanel
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer = Nothing

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.datagrid = New System.Windows.Forms.DataGridView()
        Me.FieldsMenuColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.datagrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'datagrid
        '
        Me.datagrid.AllowUserToAddRows = False
        Me.datagrid.AllowUserToDeleteRows = False
        Me.datagrid.AllowUserToResizeColumns = False
        Me.datagrid.AllowUserToResizeRows = False
        Me.datagrid.BackgroundColor = System.Drawing.Color.White
        Me.datagrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.datagrid.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.datagrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.datagrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.datagrid.ColumnHeadersVisible = False
        Me.datagrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FieldsMenuColumn})
        Me.datagrid.GridColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(212, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.datagrid.Location = New System.Drawing.Point(1, 1)
        Me.datagrid.Margin = New System.Windows.Forms.Padding(0)
        Me.datagrid.MultiSelect = False
        Me.datagrid.Name = "datagrid"
        Me.datagrid.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.datagrid.RowHeadersVisible = False
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))
        DataGridViewCellStyle1.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.datagrid.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.datagrid.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.datagrid.RowTemplate.DefaultCellStyle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.datagrid.RowTemplate.DefaultCellStyle.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.datagrid.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.datagrid.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.datagrid.RowTemplate.Height = 18
        Me.datagrid.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.datagrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.datagrid.Size = New System.Drawing.Size(298, 298)
        Me.datagrid.TabIndex = 2
        AddHandler Me.datagrid.CellClick, AddressOf Me.datagrid_CellClick
        AddHandler Me.datagrid.CellMouseEnter, AddressOf Me.datagrid_CellMouseEnter
        AddHandler Me.datagrid.KeyDown, AddressOf Me.datagrid_KeyDown
        '
        'FieldsMenuColumn
        '
        Me.FieldsMenuColumn.Frozen = True
        Me.FieldsMenuColumn.HeaderText = "Field"
        Me.FieldsMenuColumn.Name = "FieldsMenuColumn"
        Me.FieldsMenuColumn.ReadOnly = True
        Me.FieldsMenuColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.FieldsMenuColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.FieldsMenuColumn.Width = 298
        '
        'FieldsMenuPanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(154, Byte), Integer), CType(CType(156, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.Controls.Add(Me.datagrid)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "FieldsMenuPanel"
        Me.Size = New System.Drawing.Size(300, 300)
        AddHandler Me.SizeChanged, AddressOf Me.FieldsMenuPanel_SizeChanged
        CType(Me.datagrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Private datagrid As System.Windows.Forms.DataGridView
    Private FieldsMenuColumn As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
End Namespace
