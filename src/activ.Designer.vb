<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class activ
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
        Me.Guna2BorderlessForm1 = New Guna.UI2.WinForms.Guna2BorderlessForm(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.mkhznbtn = New Guna.UI2.WinForms.Guna2TileButton()
        Me.Guna2CircleButton21 = New Guna.UI2.WinForms.Guna2CircleButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.nshattxt = New Guna.UI2.WinForms.Guna2TextBox()
        Me.titltxt = New Guna.UI2.WinForms.Guna2TextBox()
        Me.mobtxt = New Guna.UI2.WinForms.Guna2TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cstmrtxt = New Guna.UI2.WinForms.Guna2TextBox()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Guna2BorderlessForm1
        '
        Me.Guna2BorderlessForm1.BorderRadius = 100
        Me.Guna2BorderlessForm1.ContainerControl = Me
        Me.Guna2BorderlessForm1.DockIndicatorTransparencyValue = 0.6R
        Me.Guna2BorderlessForm1.TransparentWhileDrag = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(434, 103)
        Me.Panel1.TabIndex = 242
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(172, 53)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(114, 25)
        Me.Label3.TabIndex = 174
        Me.Label3.Text = "نصلك اينما كنت"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(98, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(258, 25)
        Me.Label1.TabIndex = 173
        Me.Label1.Text = "TURBO CASHIER - دايما معاك"
        '
        'mkhznbtn
        '
        Me.mkhznbtn.AutoRoundedCorners = True
        Me.mkhznbtn.BorderColor = System.Drawing.Color.White
        Me.mkhznbtn.BorderRadius = 42
        Me.mkhznbtn.BorderThickness = 2
        Me.mkhznbtn.DisabledState.BorderColor = System.Drawing.Color.DarkGray
        Me.mkhznbtn.DisabledState.CustomBorderColor = System.Drawing.Color.DarkGray
        Me.mkhznbtn.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.mkhznbtn.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(141, Byte), Integer), CType(CType(141, Byte), Integer), CType(CType(141, Byte), Integer))
        Me.mkhznbtn.FillColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(55, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.mkhznbtn.Font = New System.Drawing.Font("Segoe UI", 15.0!)
        Me.mkhznbtn.ForeColor = System.Drawing.Color.White
        Me.mkhznbtn.Location = New System.Drawing.Point(162, 342)
        Me.mkhznbtn.Name = "mkhznbtn"
        Me.mkhznbtn.Size = New System.Drawing.Size(226, 86)
        Me.mkhznbtn.TabIndex = 252
        Me.mkhznbtn.Text = "طلب تفعيل"
        '
        'Guna2CircleButton21
        '
        Me.Guna2CircleButton21.DisabledState.BorderColor = System.Drawing.Color.DarkGray
        Me.Guna2CircleButton21.DisabledState.CustomBorderColor = System.Drawing.Color.DarkGray
        Me.Guna2CircleButton21.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.Guna2CircleButton21.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(141, Byte), Integer), CType(CType(141, Byte), Integer), CType(CType(141, Byte), Integer))
        Me.Guna2CircleButton21.FillColor = System.Drawing.Color.DarkRed
        Me.Guna2CircleButton21.Font = New System.Drawing.Font("Segoe UI", 15.0!)
        Me.Guna2CircleButton21.ForeColor = System.Drawing.Color.White
        Me.Guna2CircleButton21.Location = New System.Drawing.Point(23, 342)
        Me.Guna2CircleButton21.Margin = New System.Windows.Forms.Padding(10, 5, 3, 3)
        Me.Guna2CircleButton21.Name = "Guna2CircleButton21"
        Me.Guna2CircleButton21.ShadowDecoration.Mode = Guna.UI2.WinForms.Enums.ShadowMode.Circle
        Me.Guna2CircleButton21.Size = New System.Drawing.Size(100, 106)
        Me.Guna2CircleButton21.TabIndex = 251
        Me.Guna2CircleButton21.Text = "X"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(332, 278)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(82, 25)
        Me.Label6.TabIndex = 248
        Me.Label6.Text = "نوع النشاط"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(332, 226)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 25)
        Me.Label5.TabIndex = 249
        Me.Label5.Text = "العنوان"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(332, 174)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 25)
        Me.Label4.TabIndex = 250
        Me.Label4.Text = "رقم هاتف"
        '
        'nshattxt
        '
        Me.nshattxt.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.nshattxt.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.nshattxt.AutoRoundedCorners = True
        Me.nshattxt.BorderColor = System.Drawing.Color.Yellow
        Me.nshattxt.BorderRadius = 21
        Me.nshattxt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.nshattxt.DefaultText = ""
        Me.nshattxt.DisabledState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.nshattxt.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.nshattxt.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.nshattxt.DisabledState.PlaceholderForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.nshattxt.FillColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(55, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.nshattxt.FocusedState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.nshattxt.FocusedState.FillColor = System.Drawing.Color.SeaGreen
        Me.nshattxt.Font = New System.Drawing.Font("Segoe UI", 15.0!)
        Me.nshattxt.ForeColor = System.Drawing.Color.White
        Me.nshattxt.HoverState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.nshattxt.IconLeftCursor = System.Windows.Forms.Cursors.Hand
        Me.nshattxt.IconLeftOffset = New System.Drawing.Point(-5, 0)
        Me.nshattxt.IconLeftSize = New System.Drawing.Size(55, 48)
        Me.nshattxt.IconRightCursor = System.Windows.Forms.Cursors.Hand
        Me.nshattxt.IconRightOffset = New System.Drawing.Point(-10, 0)
        Me.nshattxt.IconRightSize = New System.Drawing.Size(55, 65)
        Me.nshattxt.Location = New System.Drawing.Point(13, 270)
        Me.nshattxt.Margin = New System.Windows.Forms.Padding(4)
        Me.nshattxt.MaxLength = 50
        Me.nshattxt.Name = "nshattxt"
        Me.nshattxt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.nshattxt.PlaceholderText = ""
        Me.nshattxt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.nshattxt.SelectedText = ""
        Me.nshattxt.Size = New System.Drawing.Size(312, 44)
        Me.nshattxt.TabIndex = 245
        Me.nshattxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'titltxt
        '
        Me.titltxt.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.titltxt.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.titltxt.AutoRoundedCorners = True
        Me.titltxt.BorderColor = System.Drawing.Color.Yellow
        Me.titltxt.BorderRadius = 21
        Me.titltxt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.titltxt.DefaultText = ""
        Me.titltxt.DisabledState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.titltxt.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.titltxt.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.titltxt.DisabledState.PlaceholderForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.titltxt.FillColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(55, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.titltxt.FocusedState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.titltxt.FocusedState.FillColor = System.Drawing.Color.SeaGreen
        Me.titltxt.Font = New System.Drawing.Font("Segoe UI", 15.0!)
        Me.titltxt.ForeColor = System.Drawing.Color.White
        Me.titltxt.HoverState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.titltxt.IconLeftCursor = System.Windows.Forms.Cursors.Hand
        Me.titltxt.IconLeftOffset = New System.Drawing.Point(-5, 0)
        Me.titltxt.IconLeftSize = New System.Drawing.Size(55, 48)
        Me.titltxt.IconRightCursor = System.Windows.Forms.Cursors.Hand
        Me.titltxt.IconRightOffset = New System.Drawing.Point(-10, 0)
        Me.titltxt.IconRightSize = New System.Drawing.Size(55, 65)
        Me.titltxt.Location = New System.Drawing.Point(13, 218)
        Me.titltxt.Margin = New System.Windows.Forms.Padding(4)
        Me.titltxt.MaxLength = 50
        Me.titltxt.Name = "titltxt"
        Me.titltxt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.titltxt.PlaceholderText = ""
        Me.titltxt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.titltxt.SelectedText = ""
        Me.titltxt.Size = New System.Drawing.Size(312, 44)
        Me.titltxt.TabIndex = 246
        Me.titltxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'mobtxt
        '
        Me.mobtxt.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.mobtxt.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.mobtxt.AutoRoundedCorners = True
        Me.mobtxt.BorderColor = System.Drawing.Color.Yellow
        Me.mobtxt.BorderRadius = 21
        Me.mobtxt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.mobtxt.DefaultText = ""
        Me.mobtxt.DisabledState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.mobtxt.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.mobtxt.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.mobtxt.DisabledState.PlaceholderForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.mobtxt.FillColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(55, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.mobtxt.FocusedState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.mobtxt.FocusedState.FillColor = System.Drawing.Color.SeaGreen
        Me.mobtxt.Font = New System.Drawing.Font("Segoe UI", 15.0!)
        Me.mobtxt.ForeColor = System.Drawing.Color.White
        Me.mobtxt.HoverState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.mobtxt.IconLeftCursor = System.Windows.Forms.Cursors.Hand
        Me.mobtxt.IconLeftOffset = New System.Drawing.Point(-5, 0)
        Me.mobtxt.IconLeftSize = New System.Drawing.Size(55, 48)
        Me.mobtxt.IconRightCursor = System.Windows.Forms.Cursors.Hand
        Me.mobtxt.IconRightOffset = New System.Drawing.Point(-10, 0)
        Me.mobtxt.IconRightSize = New System.Drawing.Size(55, 65)
        Me.mobtxt.Location = New System.Drawing.Point(13, 166)
        Me.mobtxt.Margin = New System.Windows.Forms.Padding(4)
        Me.mobtxt.MaxLength = 50
        Me.mobtxt.Name = "mobtxt"
        Me.mobtxt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.mobtxt.PlaceholderText = ""
        Me.mobtxt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.mobtxt.SelectedText = ""
        Me.mobtxt.Size = New System.Drawing.Size(312, 44)
        Me.mobtxt.TabIndex = 247
        Me.mobtxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(332, 120)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 25)
        Me.Label2.TabIndex = 244
        Me.Label2.Text = "اسم النشاط"
        '
        'cstmrtxt
        '
        Me.cstmrtxt.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cstmrtxt.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.cstmrtxt.AutoRoundedCorners = True
        Me.cstmrtxt.BorderColor = System.Drawing.Color.Yellow
        Me.cstmrtxt.BorderRadius = 21
        Me.cstmrtxt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cstmrtxt.DefaultText = ""
        Me.cstmrtxt.DisabledState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.cstmrtxt.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.cstmrtxt.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.cstmrtxt.DisabledState.PlaceholderForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.cstmrtxt.FillColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(55, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.cstmrtxt.FocusedState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cstmrtxt.FocusedState.FillColor = System.Drawing.Color.SeaGreen
        Me.cstmrtxt.Font = New System.Drawing.Font("Segoe UI", 15.0!)
        Me.cstmrtxt.ForeColor = System.Drawing.Color.White
        Me.cstmrtxt.HoverState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cstmrtxt.IconLeftCursor = System.Windows.Forms.Cursors.Hand
        Me.cstmrtxt.IconLeftOffset = New System.Drawing.Point(-5, 0)
        Me.cstmrtxt.IconLeftSize = New System.Drawing.Size(55, 48)
        Me.cstmrtxt.IconRightCursor = System.Windows.Forms.Cursors.Hand
        Me.cstmrtxt.IconRightOffset = New System.Drawing.Point(-10, 0)
        Me.cstmrtxt.IconRightSize = New System.Drawing.Size(55, 65)
        Me.cstmrtxt.Location = New System.Drawing.Point(13, 112)
        Me.cstmrtxt.Margin = New System.Windows.Forms.Padding(4)
        Me.cstmrtxt.MaxLength = 50
        Me.cstmrtxt.Name = "cstmrtxt"
        Me.cstmrtxt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.cstmrtxt.PlaceholderText = ""
        Me.cstmrtxt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cstmrtxt.SelectedText = ""
        Me.cstmrtxt.Size = New System.Drawing.Size(312, 44)
        Me.cstmrtxt.TabIndex = 243
        Me.cstmrtxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'activ
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(434, 450)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.mkhznbtn)
        Me.Controls.Add(Me.Guna2CircleButton21)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.nshattxt)
        Me.Controls.Add(Me.titltxt)
        Me.Controls.Add(Me.mobtxt)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cstmrtxt)
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "activ"
        Me.Text = "activ"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Guna2BorderlessForm1 As Guna.UI2.WinForms.Guna2BorderlessForm
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label3 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents mkhznbtn As Guna.UI2.WinForms.Guna2TileButton
    Friend WithEvents Guna2CircleButton21 As Guna.UI2.WinForms.Guna2CircleButton
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents nshattxt As Guna.UI2.WinForms.Guna2TextBox
    Friend WithEvents titltxt As Guna.UI2.WinForms.Guna2TextBox
    Friend WithEvents mobtxt As Guna.UI2.WinForms.Guna2TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents cstmrtxt As Guna.UI2.WinForms.Guna2TextBox
End Class
