<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class assignmentsPanel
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.assignmentDueDisp = New System.Windows.Forms.Label()
        Me.refreshBtn = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.assignmentDescDisp = New System.Windows.Forms.Label()
        Me.assignmentNameDisp = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.assignmentsList = New System.Windows.Forms.ListBox()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(353, 337)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 27)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Due:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'assignmentDueDisp
        '
        Me.assignmentDueDisp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.assignmentDueDisp.Location = New System.Drawing.Point(429, 337)
        Me.assignmentDueDisp.Name = "assignmentDueDisp"
        Me.assignmentDueDisp.Size = New System.Drawing.Size(91, 27)
        Me.assignmentDueDisp.TabIndex = 15
        Me.assignmentDueDisp.Text = "00.00"
        Me.assignmentDueDisp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'refreshBtn
        '
        Me.refreshBtn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.refreshBtn.Location = New System.Drawing.Point(17, 335)
        Me.refreshBtn.Name = "refreshBtn"
        Me.refreshBtn.Size = New System.Drawing.Size(86, 29)
        Me.refreshBtn.TabIndex = 14
        Me.refreshBtn.Text = "Refresh list"
        Me.refreshBtn.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.assignmentDescDisp)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(17, 215)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(503, 114)
        Me.GroupBox2.TabIndex = 13
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Description"
        '
        'assignmentDescDisp
        '
        Me.assignmentDescDisp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.assignmentDescDisp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.assignmentDescDisp.Location = New System.Drawing.Point(6, 18)
        Me.assignmentDescDisp.Name = "assignmentDescDisp"
        Me.assignmentDescDisp.Size = New System.Drawing.Size(492, 88)
        Me.assignmentDescDisp.TabIndex = 3
        Me.assignmentDescDisp.Text = "Tap an item from the assignments list to view more information about it."
        '
        'assignmentNameDisp
        '
        Me.assignmentNameDisp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.assignmentNameDisp.Location = New System.Drawing.Point(14, 177)
        Me.assignmentNameDisp.Name = "assignmentNameDisp"
        Me.assignmentNameDisp.Size = New System.Drawing.Size(502, 32)
        Me.assignmentNameDisp.TabIndex = 12
        Me.assignmentNameDisp.Text = "Assignment"
        Me.assignmentNameDisp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.assignmentsList)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(11, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(509, 158)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Assignments"
        '
        'assignmentsList
        '
        Me.assignmentsList.FormattingEnabled = True
        Me.assignmentsList.ItemHeight = 16
        Me.assignmentsList.Location = New System.Drawing.Point(6, 20)
        Me.assignmentsList.Name = "assignmentsList"
        Me.assignmentsList.Size = New System.Drawing.Size(498, 132)
        Me.assignmentsList.TabIndex = 0
        '
        'assignmentsPanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(531, 375)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.assignmentDueDisp)
        Me.Controls.Add(Me.refreshBtn)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.assignmentNameDisp)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "assignmentsPanel"
        Me.ShowIcon = False
        Me.Text = "Assignments"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents assignmentDueDisp As System.Windows.Forms.Label
    Friend WithEvents refreshBtn As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents assignmentDescDisp As System.Windows.Forms.Label
    Friend WithEvents assignmentNameDisp As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents assignmentsList As System.Windows.Forms.ListBox
End Class
