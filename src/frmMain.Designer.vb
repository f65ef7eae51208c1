<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		'Add any initialization after the InitializeComponent() call
        Form_Initialize()
    End Sub
    'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents LblTarget As System.Windows.Forms.TextBox
	Public WithEvents txtTargetStation As System.Windows.Forms.TextBox
	Public WithEvents ApplyCmd As System.Windows.Forms.Button
	Public WithEvents CancelCmd As System.Windows.Forms.Button
	Public WithEvents OKCmd As System.Windows.Forms.Button
	Public WithEvents First As System.Windows.Forms.Button
	Public WithEvents Last As System.Windows.Forms.Button
	Public WithEvents Prev As System.Windows.Forms.Button
	Public WithEvents Edit As System.Windows.Forms.Button
	Public WithEvents Remove As System.Windows.Forms.Button
	Public WithEvents DataEntry As System.Windows.Forms.Button
	Public WithEvents [Next] As System.Windows.Forms.Button
	Public WithEvents TabStripMain As System.Windows.Forms.TabControl
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LblTarget = New System.Windows.Forms.TextBox()
        Me.txtTargetStation = New System.Windows.Forms.TextBox()
        Me.ApplyCmd = New System.Windows.Forms.Button()
        Me.CancelCmd = New System.Windows.Forms.Button()
        Me.OKCmd = New System.Windows.Forms.Button()
        Me.First = New System.Windows.Forms.Button()
        Me.Last = New System.Windows.Forms.Button()
        Me.Prev = New System.Windows.Forms.Button()
        Me.Edit = New System.Windows.Forms.Button()
        Me.Remove = New System.Windows.Forms.Button()
        Me.DataEntry = New System.Windows.Forms.Button()
        Me.[Next] = New System.Windows.Forms.Button()
        Me.TabStripMain = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.DataGrid = New System.Windows.Forms.DataGridView()
        Me.TabStripMain.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LblTarget
        '
        Me.LblTarget.AcceptsReturn = True
        Me.LblTarget.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.LblTarget.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblTarget.CausesValidation = False
        Me.LblTarget.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.LblTarget.Enabled = False
        Me.LblTarget.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LblTarget.Location = New System.Drawing.Point(100, 11)
        Me.LblTarget.MaxLength = 0
        Me.LblTarget.Name = "LblTarget"
        Me.LblTarget.ReadOnly = True
        Me.LblTarget.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblTarget.Size = New System.Drawing.Size(87, 13)
        Me.LblTarget.TabIndex = 13
        Me.LblTarget.Text = "Target Station :"
        Me.LblTarget.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTargetStation
        '
        Me.txtTargetStation.AcceptsReturn = True
        Me.txtTargetStation.BackColor = System.Drawing.SystemColors.Window
        Me.txtTargetStation.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTargetStation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTargetStation.Location = New System.Drawing.Point(192, 8)
        Me.txtTargetStation.MaxLength = 0
        Me.txtTargetStation.Name = "txtTargetStation"
        Me.txtTargetStation.ReadOnly = True
        Me.txtTargetStation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTargetStation.Size = New System.Drawing.Size(97, 20)
        Me.txtTargetStation.TabIndex = 3
        Me.txtTargetStation.Text = "txtTargetStation"
        Me.txtTargetStation.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ApplyCmd
        '
        Me.ApplyCmd.BackColor = System.Drawing.SystemColors.Control
        Me.ApplyCmd.Cursor = System.Windows.Forms.Cursors.Default
        Me.ApplyCmd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ApplyCmd.Location = New System.Drawing.Point(368, 280)
        Me.ApplyCmd.Name = "ApplyCmd"
        Me.ApplyCmd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ApplyCmd.Size = New System.Drawing.Size(81, 25)
        Me.ApplyCmd.TabIndex = 2
        Me.ApplyCmd.Text = "Apply"
        Me.ApplyCmd.UseVisualStyleBackColor = False
        '
        'CancelCmd
        '
        Me.CancelCmd.BackColor = System.Drawing.SystemColors.Control
        Me.CancelCmd.Cursor = System.Windows.Forms.Cursors.Default
        Me.CancelCmd.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelCmd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CancelCmd.Location = New System.Drawing.Point(272, 280)
        Me.CancelCmd.Name = "CancelCmd"
        Me.CancelCmd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CancelCmd.Size = New System.Drawing.Size(81, 25)
        Me.CancelCmd.TabIndex = 1
        Me.CancelCmd.Text = "Cancel"
        Me.CancelCmd.UseVisualStyleBackColor = False
        '
        'OKCmd
        '
        Me.OKCmd.BackColor = System.Drawing.SystemColors.Control
        Me.OKCmd.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKCmd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKCmd.Location = New System.Drawing.Point(176, 280)
        Me.OKCmd.Name = "OKCmd"
        Me.OKCmd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKCmd.Size = New System.Drawing.Size(81, 25)
        Me.OKCmd.TabIndex = 0
        Me.OKCmd.Text = "OK"
        Me.OKCmd.UseVisualStyleBackColor = False
        '
        'First
        '
        Me.First.BackColor = System.Drawing.SystemColors.Control
        Me.First.Cursor = System.Windows.Forms.Cursors.Default
        Me.First.ForeColor = System.Drawing.SystemColors.ControlText
        Me.First.Image = CType(resources.GetObject("First.Image"), System.Drawing.Image)
        Me.First.Location = New System.Drawing.Point(28, 198)
        Me.First.Name = "First"
        Me.First.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.First.Size = New System.Drawing.Size(20, 20)
        Me.First.TabIndex = 5
        Me.First.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.First.UseVisualStyleBackColor = False
        '
        'Last
        '
        Me.Last.BackColor = System.Drawing.SystemColors.Control
        Me.Last.Cursor = System.Windows.Forms.Cursors.Default
        Me.Last.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Last.Image = CType(resources.GetObject("Last.Image"), System.Drawing.Image)
        Me.Last.Location = New System.Drawing.Point(100, 198)
        Me.Last.Name = "Last"
        Me.Last.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Last.Size = New System.Drawing.Size(20, 20)
        Me.Last.TabIndex = 8
        Me.Last.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Last.UseVisualStyleBackColor = False
        '
        'Prev
        '
        Me.Prev.BackColor = System.Drawing.SystemColors.Control
        Me.Prev.Cursor = System.Windows.Forms.Cursors.Default
        Me.Prev.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Prev.Image = CType(resources.GetObject("Prev.Image"), System.Drawing.Image)
        Me.Prev.Location = New System.Drawing.Point(52, 198)
        Me.Prev.Name = "Prev"
        Me.Prev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Prev.Size = New System.Drawing.Size(20, 20)
        Me.Prev.TabIndex = 6
        Me.Prev.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Prev.UseVisualStyleBackColor = False
        '
        'Edit
        '
        Me.Edit.BackColor = System.Drawing.SystemColors.Control
        Me.Edit.Cursor = System.Windows.Forms.Cursors.Default
        Me.Edit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Edit.Location = New System.Drawing.Point(220, 198)
        Me.Edit.Name = "Edit"
        Me.Edit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Edit.Size = New System.Drawing.Size(89, 25)
        Me.Edit.TabIndex = 10
        Me.Edit.Text = "Edit..."
        Me.Edit.UseVisualStyleBackColor = False
        '
        'Remove
        '
        Me.Remove.BackColor = System.Drawing.SystemColors.Control
        Me.Remove.Cursor = System.Windows.Forms.Cursors.Default
        Me.Remove.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Remove.Location = New System.Drawing.Point(316, 198)
        Me.Remove.Name = "Remove"
        Me.Remove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Remove.Size = New System.Drawing.Size(89, 25)
        Me.Remove.TabIndex = 11
        Me.Remove.Text = "Remove"
        Me.Remove.UseVisualStyleBackColor = False
        '
        'DataEntry
        '
        Me.DataEntry.BackColor = System.Drawing.SystemColors.Control
        Me.DataEntry.Cursor = System.Windows.Forms.Cursors.Default
        Me.DataEntry.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DataEntry.Location = New System.Drawing.Point(124, 198)
        Me.DataEntry.Name = "DataEntry"
        Me.DataEntry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DataEntry.Size = New System.Drawing.Size(89, 25)
        Me.DataEntry.TabIndex = 9
        Me.DataEntry.Text = "Add Station..."
        Me.DataEntry.UseVisualStyleBackColor = False
        '
        'Next
        '
        Me.[Next].BackColor = System.Drawing.SystemColors.Control
        Me.[Next].Cursor = System.Windows.Forms.Cursors.Default
        Me.[Next].ForeColor = System.Drawing.SystemColors.ControlText
        Me.[Next].Image = CType(resources.GetObject("Next.Image"), System.Drawing.Image)
        Me.[Next].Location = New System.Drawing.Point(76, 198)
        Me.[Next].Name = "Next"
        Me.[Next].RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.[Next].Size = New System.Drawing.Size(20, 20)
        Me.[Next].TabIndex = 7
        Me.[Next].TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.[Next].UseVisualStyleBackColor = False
        '
        'TabStripMain
        '
        Me.TabStripMain.Controls.Add(Me.TabPage1)
        Me.TabStripMain.Location = New System.Drawing.Point(8, 16)
        Me.TabStripMain.Name = "TabStripMain"
        Me.TabStripMain.SelectedIndex = 0
        Me.TabStripMain.Size = New System.Drawing.Size(441, 257)
        Me.TabStripMain.TabIndex = 12
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.TabPage1.Controls.Add(Me.LblTarget)
        Me.TabPage1.Controls.Add(Me.DataGrid)
        Me.TabPage1.Controls.Add(Me.txtTargetStation)
        Me.TabPage1.Controls.Add(Me.Edit)
        Me.TabPage1.Controls.Add(Me.[Next])
        Me.TabPage1.Controls.Add(Me.DataEntry)
        Me.TabPage1.Controls.Add(Me.Remove)
        Me.TabPage1.Controls.Add(Me.First)
        Me.TabPage1.Controls.Add(Me.Prev)
        Me.TabPage1.Controls.Add(Me.Last)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(433, 231)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "StationList"
        '
        'DataGrid
        '
        Me.DataGrid.AllowUserToAddRows = False
        Me.DataGrid.AllowUserToDeleteRows = False
        Me.DataGrid.AllowUserToOrderColumns = True
        Me.DataGrid.AllowUserToResizeRows = False
        Me.DataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGrid.Location = New System.Drawing.Point(12, 34)
        Me.DataGrid.MultiSelect = False
        Me.DataGrid.Name = "DataGrid"
        Me.DataGrid.ReadOnly = True
        Me.DataGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGrid.Size = New System.Drawing.Size(407, 158)
        Me.DataGrid.TabIndex = 0
        '
        'frmMain
        '
        Me.AcceptButton = Me.OKCmd
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.CancelCmd
        Me.ClientSize = New System.Drawing.Size(458, 311)
        Me.Controls.Add(Me.ApplyCmd)
        Me.Controls.Add(Me.CancelCmd)
        Me.Controls.Add(Me.OKCmd)
        Me.Controls.Add(Me.TabStripMain)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(110, 102)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMain"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = MyAppTitle
        Me.TabStripMain.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
	Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Protected WithEvents DataGrid As System.Windows.Forms.DataGridView
#End Region
End Class
