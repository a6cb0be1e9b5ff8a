<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Main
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
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btn_ConvertBitmap As System.Windows.Forms.Button
    Friend WithEvents btn_ConvertSprite As System.Windows.Forms.Button
    Friend WithEvents ofd_Loader As System.Windows.Forms.OpenFileDialog
    Friend WithEvents sfd_SpriteSaver As System.Windows.Forms.SaveFileDialog
    Friend WithEvents sfd_BitmapSaver As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents btn_ConvertMulticolor As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ofd_Loader = New System.Windows.Forms.OpenFileDialog()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.btn_ConvertBitmap = New System.Windows.Forms.Button()
        Me.btn_ConvertSprite = New System.Windows.Forms.Button()
        Me.sfd_SpriteSaver = New System.Windows.Forms.SaveFileDialog()
        Me.sfd_BitmapSaver = New System.Windows.Forms.SaveFileDialog()
        Me.btn_ConvertMulticolor = New System.Windows.Forms.Button()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'ofd_Loader
        '
        Me.ofd_Loader.DefaultExt = "raw"
        Me.ofd_Loader.Filter = "Raw Files (*.raw)|*.raw|All Files (*.*)|*.*"
        Me.ofd_Loader.Title = "Select Raw Data"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(163, Byte), CType(151, Byte), CType(255, Byte))
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(50, 328)
        Me.Panel1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(163, Byte), CType(151, Byte), CType(255, Byte))
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(50, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(552, 40)
        Me.Panel2.TabIndex = 1
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(163, Byte), CType(151, Byte), CType(255, Byte))
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(552, 40)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(50, 288)
        Me.Panel3.TabIndex = 2
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(163, Byte), CType(151, Byte), CType(255, Byte))
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(50, 288)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(502, 40)
        Me.Panel4.TabIndex = 3
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(79, Byte), CType(68, Byte), CType(216, Byte))
        Me.Panel5.Controls.Add(Me.btn_ConvertMulticolor)
        Me.Panel5.Controls.Add(Me.btn_ConvertBitmap)
        Me.Panel5.Controls.Add(Me.btn_ConvertSprite)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(50, 40)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(502, 248)
        Me.Panel5.TabIndex = 4
        '
        'btn_ConvertBitmap
        '
        Me.btn_ConvertBitmap.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.btn_ConvertBitmap.ForeColor = System.Drawing.Color.FromArgb(CType(163, Byte), CType(151, Byte), CType(255, Byte))
        Me.btn_ConvertBitmap.Location = New System.Drawing.Point(176, 112)
        Me.btn_ConvertBitmap.Name = "btn_ConvertBitmap"
        Me.btn_ConvertBitmap.Size = New System.Drawing.Size(160, 24)
        Me.btn_ConvertBitmap.TabIndex = 1
        Me.btn_ConvertBitmap.Text = "Convert Bitmap"
        '
        'btn_ConvertSprite
        '
        Me.btn_ConvertSprite.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.btn_ConvertSprite.ForeColor = System.Drawing.Color.FromArgb(CType(163, Byte), CType(151, Byte), CType(255, Byte))
        Me.btn_ConvertSprite.Location = New System.Drawing.Point(176, 80)
        Me.btn_ConvertSprite.Name = "btn_ConvertSprite"
        Me.btn_ConvertSprite.Size = New System.Drawing.Size(160, 24)
        Me.btn_ConvertSprite.TabIndex = 0
        Me.btn_ConvertSprite.Text = "Convert Sprite"
        '
        'sfd_SpriteSaver
        '
        Me.sfd_SpriteSaver.DefaultExt = "spr"
        Me.sfd_SpriteSaver.Filter = "C64 Sprite Files (*.spr)|*.spr|All Files (*.*)|*.*"
        Me.sfd_SpriteSaver.Title = "Enter Sprite Filename"
        '
        'sfd_BitmapSaver
        '
        Me.sfd_BitmapSaver.DefaultExt = "bit"
        Me.sfd_BitmapSaver.Filter = "C64 Bitmap Files (*.bit)|*.bit|All Files (*.*)|*.*"
        Me.sfd_BitmapSaver.Title = "Enter Bitmap Filename"
        '
        'btn_ConvertMulticolor
        '
        Me.btn_ConvertMulticolor.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.btn_ConvertMulticolor.ForeColor = System.Drawing.Color.FromArgb(CType(163, Byte), CType(151, Byte), CType(255, Byte))
        Me.btn_ConvertMulticolor.Location = New System.Drawing.Point(176, 144)
        Me.btn_ConvertMulticolor.Name = "btn_ConvertMulticolor"
        Me.btn_ConvertMulticolor.Size = New System.Drawing.Size(160, 24)
        Me.btn_ConvertMulticolor.TabIndex = 2
        Me.btn_ConvertMulticolor.Text = "Convert Multicolor"
        '
        'frm_Main
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(602, 328)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PC -> Commodore 64 Bitmap&Sprite Data Converter"
        Me.Panel5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
