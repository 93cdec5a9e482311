<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class eventsPanel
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
        Me.refreshBtn = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.eventDescDisp = New System.Windows.Forms.Label()
        Me.eventNameDisp = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.eventsList = New System.Windows.Forms.ListBox()
        Me.eventDateDisp = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'refreshBtn
        '
        Me.refreshBtn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.refreshBtn.Location = New System.Drawing.Point(16, 334)
        Me.refreshBtn.Name = "refreshBtn"
        Me.refreshBtn.Size = New System.Drawing.Size(86, 29)
        Me.refreshBtn.TabIndex = 8
        Me.refreshBtn.Text = "Refresh list"
        Me.refreshBtn.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.eventDescDisp)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(16, 214)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(503, 114)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Description"
        '
        'eventDescDisp
        '
        Me.eventDescDisp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.eventDescDisp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.eventDescDisp.Location = New System.Drawing.Point(6, 18)
        Me.eventDescDisp.Name = "eventDescDisp"
        Me.eventDescDisp.Size = New System.Drawing.Size(492, 88)
        Me.eventDescDisp.TabIndex = 3
        Me.eventDescDisp.Text = "Tap an item from the events list to view more information about it."
        '
        'eventNameDisp
        '
        Me.eventNameDisp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.eventNameDisp.Location = New System.Drawing.Point(13, 176)
        Me.eventNameDisp.Name = "eventNameDisp"
        Me.eventNameDisp.Size = New System.Drawing.Size(502, 32)
        Me.eventNameDisp.TabIndex = 6
        Me.eventNameDisp.Text = "Event"
        Me.eventNameDisp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.eventsList)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(10, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(509, 158)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Events"
        '
        'eventsList
        '
        Me.eventsList.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.eventsList.FormattingEnabled = True
        Me.eventsList.ItemHeight = 16
        Me.eventsList.Location = New System.Drawing.Point(6, 20)
        Me.eventsList.Name = "eventsList"
        Me.eventsList.Size = New System.Drawing.Size(498, 132)
        Me.eventsList.TabIndex = 0
        '
        'eventDateDisp
        '
        Me.eventDateDisp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.eventDateDisp.Location = New System.Drawing.Point(428, 336)
        Me.eventDateDisp.Name = "eventDateDisp"
        Me.eventDateDisp.Size = New System.Drawing.Size(91, 27)
        Me.eventDateDisp.TabIndex = 9
        Me.eventDateDisp.Text = "00.00"
        Me.eventDateDisp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(352, 336)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 27)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Date:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'eventsPanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(531, 375)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.eventDateDisp)
        Me.Controls.Add(Me.refreshBtn)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.eventNameDisp)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "eventsPanel"
        Me.ShowIcon = False
        Me.Text = "Events"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents refreshBtn As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents eventDescDisp As System.Windows.Forms.Label
    Friend WithEvents eventNameDisp As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents eventsList As System.Windows.Forms.ListBox
    Friend WithEvents eventDateDisp As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
