<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.numPort = New System.Windows.Forms.NumericUpDown()
        Me.txtServer = New System.Windows.Forms.TextBox()
        Me.pcbMapa = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.numZ = New System.Windows.Forms.NumericUpDown()
        Me.btnPrekresli = New System.Windows.Forms.Button()
        Me.numX = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.numY = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnNajdiMesto = New System.Windows.Forms.Button()
        Me.listHledanaMesta = New System.Windows.Forms.ListBox()
        Me.Label6 = New System.Windows.Forms.Label()
        CType(Me.numPort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcbMapa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numZ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numY, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Server:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(154, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(28, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "port:"
        '
        'numPort
        '
        Me.numPort.Location = New System.Drawing.Point(188, 7)
        Me.numPort.Maximum = New Decimal(New Integer() {8020, 0, 0, 0})
        Me.numPort.Minimum = New Decimal(New Integer() {80, 0, 0, 0})
        Me.numPort.Name = "numPort"
        Me.numPort.Size = New System.Drawing.Size(40, 20)
        Me.numPort.TabIndex = 2
        Me.numPort.Value = New Decimal(New Integer() {80, 0, 0, 0})
        '
        'txtServer
        '
        Me.txtServer.Location = New System.Drawing.Point(59, 7)
        Me.txtServer.Name = "txtServer"
        Me.txtServer.Size = New System.Drawing.Size(89, 20)
        Me.txtServer.TabIndex = 3
        Me.txtServer.Text = My.Settings.Server
        '
        'pcbMapa
        '
        Me.pcbMapa.Location = New System.Drawing.Point(12, 31)
        Me.pcbMapa.Name = "pcbMapa"
        Me.pcbMapa.Size = New System.Drawing.Size(768, 768)
        Me.pcbMapa.TabIndex = 4
        Me.pcbMapa.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(438, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(17, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Z:"
        '
        'numZ
        '
        Me.numZ.Location = New System.Drawing.Point(461, 6)
        Me.numZ.Name = "numZ"
        Me.numZ.Size = New System.Drawing.Size(73, 20)
        Me.numZ.TabIndex = 10
        '
        'btnPrekresli
        '
        Me.btnPrekresli.Location = New System.Drawing.Point(540, 4)
        Me.btnPrekresli.Name = "btnPrekresli"
        Me.btnPrekresli.Size = New System.Drawing.Size(60, 23)
        Me.btnPrekresli.TabIndex = 11
        Me.btnPrekresli.Text = "Překresli"
        Me.btnPrekresli.UseVisualStyleBackColor = True
        '
        'numX
        '
        Me.numX.Location = New System.Drawing.Point(257, 6)
        Me.numX.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.numX.Name = "numX"
        Me.numX.Size = New System.Drawing.Size(73, 20)
        Me.numX.TabIndex = 13
        Me.numX.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(234, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(17, 13)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "X:"
        '
        'numY
        '
        Me.numY.Location = New System.Drawing.Point(359, 5)
        Me.numY.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.numY.Name = "numY"
        Me.numY.Size = New System.Drawing.Size(73, 20)
        Me.numY.TabIndex = 15
        Me.numY.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(336, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Y:"
        '
        'btnNajdiMesto
        '
        Me.btnNajdiMesto.Location = New System.Drawing.Point(606, 4)
        Me.btnNajdiMesto.Name = "btnNajdiMesto"
        Me.btnNajdiMesto.Size = New System.Drawing.Size(75, 23)
        Me.btnNajdiMesto.TabIndex = 17
        Me.btnNajdiMesto.Text = "Najit Město"
        Me.btnNajdiMesto.UseVisualStyleBackColor = True
        '
        'listHledanaMesta
        '
        Me.listHledanaMesta.FormattingEnabled = True
        Me.listHledanaMesta.Location = New System.Drawing.Point(786, 54)
        Me.listHledanaMesta.Name = "listHledanaMesta"
        Me.listHledanaMesta.Size = New System.Drawing.Size(154, 186)
        Me.listHledanaMesta.TabIndex = 18
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(786, 33)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(84, 13)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Hleadaná města"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(953, 741)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.listHledanaMesta)
        Me.Controls.Add(Me.btnNajdiMesto)
        Me.Controls.Add(Me.numY)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.numX)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnPrekresli)
        Me.Controls.Add(Me.numZ)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.pcbMapa)
        Me.Controls.Add(Me.txtServer)
        Me.Controls.Add(Me.numPort)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Form1"
        Me.Text = "Kudy tudy cestička"
        CType(Me.numPort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcbMapa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numZ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numY, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents numPort As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtServer As System.Windows.Forms.TextBox
    Friend WithEvents pcbMapa As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents numZ As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnPrekresli As System.Windows.Forms.Button
    Friend WithEvents numX As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents numY As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnNajdiMesto As System.Windows.Forms.Button
    Friend WithEvents listHledanaMesta As System.Windows.Forms.ListBox
    Friend WithEvents Label6 As System.Windows.Forms.Label

End Class
