Namespace OrbitControls
Partial Class DataManipBar
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

	'UserControl overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	
	Friend WithEvents btnDelete As System.Windows.Forms.Button
	Friend WithEvents btnEditCancel As System.Windows.Forms.Button
	Friend WithEvents btnAddUpdate As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnEditCancel = New System.Windows.Forms.Button
        Me.btnAddUpdate = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnDelete
        '
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelete.Location = New System.Drawing.Point(168, 0)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.TabIndex = 22
        Me.btnDelete.Text = "Delete"
        '
        'btnEditCancel
        '
        Me.btnEditCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEditCancel.Location = New System.Drawing.Point(88, 0)
        Me.btnEditCancel.Name = "btnEditCancel"
        Me.btnEditCancel.TabIndex = 29
        Me.btnEditCancel.Text = "Edit"
        '
        'btnAddUpdate
        '
        Me.btnAddUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddUpdate.Location = New System.Drawing.Point(8, 0)
        Me.btnAddUpdate.Name = "btnAddUpdate"
        Me.btnAddUpdate.TabIndex = 30
        Me.btnAddUpdate.Text = "Add"
        '
        'DataManipBar
        '
        Me.Controls.Add(Me.btnAddUpdate)
        Me.Controls.Add(Me.btnEditCancel)
        Me.Controls.Add(Me.btnDelete)
        Me.Name = "DataManipBar"
        Me.Size = New System.Drawing.Size(248, 24)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
End Namespace
