<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class materials
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.materialsList = New System.Windows.Forms.ListBox()
        Me.materialNameDisp = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.materialDescDisp = New System.Windows.Forms.Label()
        Me.refreshBtn = New System.Windows.Forms.Button()
        Me.openBtn = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.materialsList)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(510, 158)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Materials"
        '
        'materialsList
        '
        Me.materialsList.FormattingEnabled = True
        Me.materialsList.ItemHeight = 16
        Me.materialsList.Location = New System.Drawing.Point(6, 20)
        Me.materialsList.Name = "materialsList"
        Me.materialsList.Size = New System.Drawing.Size(498, 132)
        Me.materialsList.TabIndex = 0
        '
        'materialNameDisp
        '
        Me.materialNameDisp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.materialNameDisp.Location = New System.Drawing.Point(15, 179)
        Me.materialNameDisp.Name = "materialNameDisp"
        Me.materialNameDisp.Size = New System.Drawing.Size(503, 32)
        Me.materialNameDisp.TabIndex = 1
        Me.materialNameDisp.Text = "Materials"
        Me.materialNameDisp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.materialDescDisp)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(18, 217)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(504, 114)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Description"
        '
        'materialDescDisp
        '
        Me.materialDescDisp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.materialDescDisp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.materialDescDisp.Location = New System.Drawing.Point(6, 18)
        Me.materialDescDisp.Name = "materialDescDisp"
        Me.materialDescDisp.Size = New System.Drawing.Size(492, 88)
        Me.materialDescDisp.TabIndex = 3
        Me.materialDescDisp.Text = "Tap an item from the materials list to view more information about it."
        '
        'refreshBtn
        '
        Me.refreshBtn.Location = New System.Drawing.Point(18, 337)
        Me.refreshBtn.Name = "refreshBtn"
        Me.refreshBtn.Size = New System.Drawing.Size(75, 23)
        Me.refreshBtn.TabIndex = 3
        Me.refreshBtn.Text = "Refresh list"
        Me.refreshBtn.UseVisualStyleBackColor = True
        '
        'openBtn
        '
        Me.openBtn.Enabled = False
        Me.openBtn.Location = New System.Drawing.Point(447, 340)
        Me.openBtn.Name = "openBtn"
        Me.openBtn.Size = New System.Drawing.Size(75, 23)
        Me.openBtn.TabIndex = 4
        Me.openBtn.Text = "Open"
        Me.openBtn.UseVisualStyleBackColor = True
        '
        'materials
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(544, 375)
        Me.Controls.Add(Me.openBtn)
        Me.Controls.Add(Me.refreshBtn)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.materialNameDisp)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "materials"
        Me.ShowIcon = False
        Me.Text = "Materials"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents materialsList As System.Windows.Forms.ListBox
    Friend WithEvents materialNameDisp As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents materialDescDisp As System.Windows.Forms.Label
    Friend WithEvents refreshBtn As System.Windows.Forms.Button
    Friend WithEvents openBtn As System.Windows.Forms.Button
End Class
