Partial Class MainForm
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

    Friend WithEvents BtnGetCnCodes As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BtnShowLastItem As System.Windows.Forms.Button
    Friend WithEvents BtnSave As System.Windows.Forms.Button
    Friend WithEvents lblErrorMsg As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblstatustitle As System.Windows.Forms.Label
    Friend WithEvents flxStatus As C1.Win.C1FlexGrid.C1FlexGrid

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MainForm))
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblstatustitle = New System.Windows.Forms.Label()
        Me.flxStatus = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lblErrorMsg = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BtnSave = New System.Windows.Forms.Button()
        Me.BtnShowLastItem = New System.Windows.Forms.Button()
        Me.BtnGetCnCodes = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.flxStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(96, 376)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(568, 16)
        Me.lblStatus.TabIndex = 0
        '
        'lblstatustitle
        '
        Me.lblstatustitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblstatustitle.Location = New System.Drawing.Point(8, 376)
        Me.lblstatustitle.Name = "lblstatustitle"
        Me.lblstatustitle.Size = New System.Drawing.Size(80, 24)
        Me.lblstatustitle.TabIndex = 1
        Me.lblstatustitle.Text = "Last Status"
        '
        'flxStatus
        '
        Me.flxStatus.ColumnInfo = "10,1,0,0,0,85,Columns:"
        Me.flxStatus.Location = New System.Drawing.Point(16, 40)
        Me.flxStatus.Name = "flxStatus"
        Me.flxStatus.Size = New System.Drawing.Size(848, 328)
        Me.flxStatus.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:Microsoft Sans Serif, 8.25pt;}" & vbTab & _
            "Fixed{BackColor:Control;ForeColor:ControlText;Border:Flat,1,ControlDark,Both;}" & vbTab & _
            "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & vbTab & _
            "Search{BackColor:Highlight;ForeColor:HighlightText;}" & vbTab & _
            "Frozen{BackColor:Beige;}" & vbTab & _
            "EmptyArea{BackColor:AppWorkspace;Border:Flat,1,ControlDarkDark,Both;}" & vbTab & _
            "GrandTotal{BackColor:Black;ForeColor:White;}" & vbTab & _
            "Subtotal0{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab)
        Me.flxStatus.TabIndex = 2
        '
        'lblErrorMsg
        '
        Me.lblErrorMsg.Location = New System.Drawing.Point(8, 440)
        Me.lblErrorMsg.Name = "lblErrorMsg"
        Me.lblErrorMsg.Size = New System.Drawing.Size(664, 176)
        Me.lblErrorMsg.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 408)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(176, 24)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Last Error Message"
        '
        'BtnSave
        '
        Me.BtnSave.BackColor = System.Drawing.Color.SkyBlue
        Me.BtnSave.Location = New System.Drawing.Point(688, 432)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(168, 32)
        Me.BtnSave.TabIndex = 5
        Me.BtnSave.Text = "Save Log Records To File"
        '
        'BtnShowLastItem
        '
        Me.BtnShowLastItem.BackColor = System.Drawing.Color.SkyBlue
        Me.BtnShowLastItem.Location = New System.Drawing.Point(688, 528)
        Me.BtnShowLastItem.Name = "BtnShowLastItem"
        Me.BtnShowLastItem.Size = New System.Drawing.Size(168, 32)
        Me.BtnShowLastItem.TabIndex = 7
        Me.BtnShowLastItem.Text = "Show Last Item Created"
        '
        'BtnGetCnCodes
        '
        Me.BtnGetCnCodes.BackColor = System.Drawing.Color.SkyBlue
        Me.BtnGetCnCodes.Location = New System.Drawing.Point(688, 480)
        Me.BtnGetCnCodes.Name = "BtnGetCnCodes"
        Me.BtnGetCnCodes.Size = New System.Drawing.Size(168, 32)
        Me.BtnGetCnCodes.TabIndex = 8
        Me.BtnGetCnCodes.Text = "Get CN Codes"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(688, 576)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(187, 37)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 9
        Me.PictureBox1.TabStop = False
        '
        'MainForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(888, 622)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.BtnGetCnCodes)
        Me.Controls.Add(Me.BtnShowLastItem)
        Me.Controls.Add(Me.BtnSave)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblErrorMsg)
        Me.Controls.Add(Me.flxStatus)
        Me.Controls.Add(Me.lblstatustitle)
        Me.Controls.Add(Me.lblStatus)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MainForm"
        Me.Text = "GALRENO Planning Integration"
        CType(Me.flxStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
