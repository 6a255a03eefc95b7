<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class timer_form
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(timer_form))
        Me.Guna2BorderlessForm1 = New Guna.UI2.WinForms.Guna2BorderlessForm(Me.components)
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btn001 = New Guna.UI2.WinForms.Guna2Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.closbtn = New Guna.UI2.WinForms.Guna2Button()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Guna2BorderlessForm1
        '
        Me.Guna2BorderlessForm1.BorderRadius = 100
        Me.Guna2BorderlessForm1.ContainerControl = Me
        Me.Guna2BorderlessForm1.DockIndicatorTransparencyValue = 0.6R
        Me.Guna2BorderlessForm1.TransparentWhileDrag = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoScroll = True
        Me.FlowLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 85)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(386, 657)
        Me.FlowLayoutPanel1.TabIndex = 1
        '
        'btn001
        '
        Me.btn001.AutoRoundedCorners = True
        Me.btn001.BorderRadius = 41
        Me.btn001.DisabledState.BorderColor = System.Drawing.Color.DarkGray
        Me.btn001.DisabledState.CustomBorderColor = System.Drawing.Color.DarkGray
        Me.btn001.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.btn001.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(141, Byte), Integer), CType(CType(141, Byte), Integer), CType(CType(141, Byte), Integer))
        Me.btn001.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn001.FillColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(42, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.btn001.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.btn001.ForeColor = System.Drawing.Color.White
        Me.btn001.Image = CType(resources.GetObject("btn001.Image"), System.Drawing.Image)
        Me.btn001.ImageSize = New System.Drawing.Size(150, 95)
        Me.btn001.Location = New System.Drawing.Point(0, 0)
        Me.btn001.Name = "btn001"
        Me.btn001.Size = New System.Drawing.Size(386, 85)
        Me.btn001.TabIndex = 2
        '
        'Timer1
        '
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(240, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(134, 73)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 250
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'closbtn
        '
        Me.closbtn.AutoRoundedCorners = True
        Me.closbtn.BackColor = System.Drawing.Color.Transparent
        Me.closbtn.BorderRadius = 35
        Me.closbtn.DisabledState.BorderColor = System.Drawing.Color.DarkGray
        Me.closbtn.DisabledState.CustomBorderColor = System.Drawing.Color.DarkGray
        Me.closbtn.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.closbtn.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(141, Byte), Integer), CType(CType(141, Byte), Integer), CType(CType(141, Byte), Integer))
        Me.closbtn.FillColor = System.Drawing.Color.DarkRed
        Me.closbtn.Font = New System.Drawing.Font("Segoe UI", 20.0!)
        Me.closbtn.ForeColor = System.Drawing.Color.White
        Me.closbtn.Location = New System.Drawing.Point(11, 6)
        Me.closbtn.Margin = New System.Windows.Forms.Padding(20)
        Me.closbtn.Name = "closbtn"
        Me.closbtn.Size = New System.Drawing.Size(82, 73)
        Me.closbtn.TabIndex = 251
        Me.closbtn.Text = "X"
        '
        'timer_form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(386, 742)
        Me.Controls.Add(Me.closbtn)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.btn001)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "timer_form"
        Me.ShowIcon = False
        Me.Text = "WAITING ORDERS"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Guna2BorderlessForm1 As Guna.UI2.WinForms.Guna2BorderlessForm
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btn001 As Guna.UI2.WinForms.Guna2Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents closbtn As Guna.UI2.WinForms.Guna2Button
End Class
