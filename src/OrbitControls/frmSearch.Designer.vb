Namespace OrbitControls
Partial Class frmSearch
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoFilter As System.Windows.Forms.RadioButton
    Friend WithEvents rdoMoveTo As System.Windows.Forms.RadioButton
    Friend WithEvents cboField As System.Windows.Forms.ComboBox
    Friend WithEvents cboQualifier As System.Windows.Forms.ComboBox
    Friend WithEvents txtValue As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rdoFilter = New System.Windows.Forms.RadioButton()
        Me.rdoMoveTo = New System.Windows.Forms.RadioButton()
        Me.cboField = New System.Windows.Forms.ComboBox()
        Me.cboQualifier = New System.Windows.Forms.ComboBox()
        Me.txtValue = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdoFilter)
        Me.GroupBox1.Controls.Add(Me.rdoMoveTo)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(120, 88)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Options:"
        '
        'rdoFilter
        '
        Me.rdoFilter.Checked = True
        Me.rdoFilter.Location = New System.Drawing.Point(8, 16)
        Me.rdoFilter.Name = "rdoFilter"
        Me.rdoFilter.Size = New System.Drawing.Size(56, 24)
        Me.rdoFilter.TabIndex = 1
        Me.rdoFilter.TabStop = True
        Me.rdoFilter.Text = "Filter"
        '
        'rdoMoveTo
        '
        Me.rdoMoveTo.Location = New System.Drawing.Point(8, 48)
        Me.rdoMoveTo.Name = "rdoMoveTo"
        Me.rdoMoveTo.Size = New System.Drawing.Size(80, 24)
        Me.rdoMoveTo.TabIndex = 2
        Me.rdoMoveTo.Text = "Move To"
        '
        'cboField
        '
        Me.cboField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboField.Location = New System.Drawing.Point(8, 160)
        Me.cboField.Name = "cboField"
        Me.cboField.Size = New System.Drawing.Size(104, 21)
        Me.cboField.TabIndex = 1
        '
        'cboQualifier
        '
        Me.cboQualifier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQualifier.Location = New System.Drawing.Point(112, 160)
        Me.cboQualifier.Name = "cboQualifier"
        Me.cboQualifier.Size = New System.Drawing.Size(112, 21)
        Me.cboQualifier.TabIndex = 2
        '
        'txtValue
        '
        Me.txtValue.Location = New System.Drawing.Point(224, 160)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(152, 20)
        Me.txtValue.TabIndex = 3
        Me.txtValue.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(224, 128)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(152, 23)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Value To Search For"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 128)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 23)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Field To Search"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(112, 128)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 23)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Qualifier"
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(280, 24)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.TabIndex = 7
        Me.btnOk.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(280, 64)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        '
        'frmSearch
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(384, 198)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtValue)
        Me.Controls.Add(Me.cboQualifier)
        Me.Controls.Add(Me.cboField)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmSearch"
        Me.Text = "frmSearch"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
