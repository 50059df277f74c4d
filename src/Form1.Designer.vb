<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    '
    ' Clean up any resources being used.
    '
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer. 
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnPriority = New System.Windows.Forms.Button
        Me.txtDOInterval = New System.Windows.Forms.TextBox
        Me.label5 = New System.Windows.Forms.Label
        Me.txtPriority = New System.Windows.Forms.TextBox
        Me.label4 = New System.Windows.Forms.Label
        Me.btntimeKillEvent = New System.Windows.Forms.Button
        Me.btntimeSetEvent = New System.Windows.Forms.Button
        Me.txtDOValue = New System.Windows.Forms.TextBox
        Me.txtDOChannels = New System.Windows.Forms.TextBox
        Me.cmbDOSlot = New System.Windows.Forms.ComboBox
        Me.label3 = New System.Windows.Forms.Label
        Me.label2 = New System.Windows.Forms.Label
        Me.label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnPriority
        '
        Me.btnPriority.Location = New System.Drawing.Point(216, 147)
        Me.btnPriority.Name = "btnPriority"
        Me.btnPriority.Size = New System.Drawing.Size(95, 34)
        Me.btnPriority.TabIndex = 49
        Me.btnPriority.Text = "Set priority"
        '
        'txtDOInterval
        '
        Me.txtDOInterval.Location = New System.Drawing.Point(116, 119)
        Me.txtDOInterval.Name = "txtDOInterval"
        Me.txtDOInterval.Size = New System.Drawing.Size(34, 23)
        Me.txtDOInterval.TabIndex = 48
        Me.txtDOInterval.Text = "10"
        '
        'label5
        '
        Me.label5.Location = New System.Drawing.Point(15, 120)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(75, 20)
        Me.label5.Text = "DO Interval"
        '
        'txtPriority
        '
        Me.txtPriority.Location = New System.Drawing.Point(116, 153)
        Me.txtPriority.Name = "txtPriority"
        Me.txtPriority.Size = New System.Drawing.Size(34, 23)
        Me.txtPriority.TabIndex = 47
        Me.txtPriority.Text = "200"
        '
        'label4
        '
        Me.label4.Location = New System.Drawing.Point(15, 154)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(52, 20)
        Me.label4.Text = "Priority"
        '
        'btntimeKillEvent
        '
        Me.btntimeKillEvent.Location = New System.Drawing.Point(166, 188)
        Me.btntimeKillEvent.Name = "btntimeKillEvent"
        Me.btntimeKillEvent.Size = New System.Drawing.Size(145, 33)
        Me.btntimeKillEvent.TabIndex = 46
        Me.btntimeKillEvent.Text = "timeKillEvent  function"
        '
        'btntimeSetEvent
        '
        Me.btntimeSetEvent.Location = New System.Drawing.Point(15, 188)
        Me.btntimeSetEvent.Name = "btntimeSetEvent"
        Me.btntimeSetEvent.Size = New System.Drawing.Size(145, 33)
        Me.btntimeSetEvent.TabIndex = 45
        Me.btntimeSetEvent.Text = "timeSetEvent function"
        '
        'txtDOValue
        '
        Me.txtDOValue.Location = New System.Drawing.Point(116, 85)
        Me.txtDOValue.Name = "txtDOValue"
        Me.txtDOValue.Size = New System.Drawing.Size(100, 23)
        Me.txtDOValue.TabIndex = 44
        Me.txtDOValue.Text = "1"
        '
        'txtDOChannels
        '
        Me.txtDOChannels.Location = New System.Drawing.Point(116, 51)
        Me.txtDOChannels.Name = "txtDOChannels"
        Me.txtDOChannels.Size = New System.Drawing.Size(100, 23)
        Me.txtDOChannels.TabIndex = 43
        Me.txtDOChannels.Text = "16"
        '
        'cmbDOSlot
        '
        Me.cmbDOSlot.Items.Add("0")
        Me.cmbDOSlot.Items.Add("1")
        Me.cmbDOSlot.Items.Add("2")
        Me.cmbDOSlot.Items.Add("3")
        Me.cmbDOSlot.Items.Add("4")
        Me.cmbDOSlot.Items.Add("5")
        Me.cmbDOSlot.Items.Add("6")
        Me.cmbDOSlot.Items.Add("7")
        Me.cmbDOSlot.Location = New System.Drawing.Point(116, 17)
        Me.cmbDOSlot.Name = "cmbDOSlot"
        Me.cmbDOSlot.Size = New System.Drawing.Size(63, 23)
        Me.cmbDOSlot.TabIndex = 42
        '
        'label3
        '
        Me.label3.Location = New System.Drawing.Point(15, 86)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(95, 20)
        Me.label3.Text = "DO Value(Hex)"
        '
        'label2
        '
        Me.label2.Location = New System.Drawing.Point(15, 52)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(95, 20)
        Me.label2.Text = "Total Channels"
        '
        'label1
        '
        Me.label1.Location = New System.Drawing.Point(15, 18)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(33, 20)
        Me.label1.Text = "Slot"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(324, 241)
        Me.Controls.Add(Me.btnPriority)
        Me.Controls.Add(Me.txtDOInterval)
        Me.Controls.Add(Me.label5)
        Me.Controls.Add(Me.txtPriority)
        Me.Controls.Add(Me.label4)
        Me.Controls.Add(Me.btntimeKillEvent)
        Me.Controls.Add(Me.btntimeSetEvent)
        Me.Controls.Add(Me.txtDOValue)
        Me.Controls.Add(Me.txtDOChannels)
        Me.Controls.Add(Me.cmbDOSlot)
        Me.Controls.Add(Me.label3)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.label1)
        Me.Name = "Form1"
        Me.Text = "RealTimeTest_timeSetEvent"
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents btnPriority As System.Windows.Forms.Button
    Private WithEvents txtDOInterval As System.Windows.Forms.TextBox
    Private WithEvents label5 As System.Windows.Forms.Label
    Private WithEvents txtPriority As System.Windows.Forms.TextBox
    Private WithEvents label4 As System.Windows.Forms.Label
    Private WithEvents btntimeKillEvent As System.Windows.Forms.Button
    Private WithEvents btntimeSetEvent As System.Windows.Forms.Button
    Private WithEvents txtDOValue As System.Windows.Forms.TextBox
    Private WithEvents txtDOChannels As System.Windows.Forms.TextBox
    Private WithEvents cmbDOSlot As System.Windows.Forms.ComboBox
    Private WithEvents label3 As System.Windows.Forms.Label
    Private WithEvents label2 As System.Windows.Forms.Label
    Private WithEvents label1 As System.Windows.Forms.Label
End Class
