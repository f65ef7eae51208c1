<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReset
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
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
	Public WithEvents Timer1 As System.Windows.Forms.Timer
    Public WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Public WithEvents Lbl_Info As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReset))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Lbl_Info = New System.Windows.Forms.Label()
        Me.Lbl_Warning = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(16, 88)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(337, 25)
        Me.ProgressBar1.TabIndex = 0
        '
        'Lbl_Info
        '
        Me.Lbl_Info.BackColor = System.Drawing.SystemColors.Control
        Me.Lbl_Info.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lbl_Info.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_Info.Location = New System.Drawing.Point(13, 19)
        Me.Lbl_Info.Name = "Lbl_Info"
        Me.Lbl_Info.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lbl_Info.Size = New System.Drawing.Size(265, 25)
        Me.Lbl_Info.TabIndex = 1
        Me.Lbl_Info.Text = "Reset Unitelway Driver ..."
        '
        'Lbl_Warning
        '
        Me.Lbl_Warning.BackColor = System.Drawing.SystemColors.Control
        Me.Lbl_Warning.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lbl_Warning.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Lbl_Warning.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Warning.ForeColor = System.Drawing.Color.Red
        Me.Lbl_Warning.Location = New System.Drawing.Point(16, 44)
        Me.Lbl_Warning.Name = "Lbl_Warning"
        Me.Lbl_Warning.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lbl_Warning.Size = New System.Drawing.Size(337, 25)
        Me.Lbl_Warning.TabIndex = 1
        Me.Lbl_Warning.Text = "Status"
        Me.Lbl_Warning.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmReset
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(376, 135)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Lbl_Warning)
        Me.Controls.Add(Me.Lbl_Info)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmReset"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "UNITELWAY Reset"
        Me.ResumeLayout(False)

    End Sub
#End Region
    Public WithEvents Lbl_Warning As System.Windows.Forms.Label
End Class
