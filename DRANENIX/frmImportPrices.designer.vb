<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportPrices
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.butonPonerPR = New System.Windows.Forms.Button()
        Me.btnSubirPreciosPR = New System.Windows.Forms.Button()
        Me.btnPonerOUTL = New System.Windows.Forms.Button()
        Me.btnSubirPreciosChile = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(160, 69)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 34)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Generar"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(24, 103)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(251, 109)
        Me.PictureBox1.TabIndex = 10
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(55, 126)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(251, 109)
        Me.PictureBox2.TabIndex = 9
        Me.PictureBox2.TabStop = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(54, 70)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(100, 20)
        Me.TextBox1.TabIndex = 11
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(54, 15)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(319, 20)
        Me.TextBox2.TabIndex = 13
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(383, 12)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(32, 23)
        Me.Button2.TabIndex = 12
        Me.Button2.Text = "..."
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 13)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Archivo"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(23, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 13)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Hoja"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(54, 41)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(319, 20)
        Me.TextBox3.TabIndex = 15
        Me.TextBox3.Text = "Hoja1"
        '
        'butonPonerPR
        '
        Me.butonPonerPR.Location = New System.Drawing.Point(241, 69)
        Me.butonPonerPR.Name = "butonPonerPR"
        Me.butonPonerPR.Size = New System.Drawing.Size(87, 36)
        Me.butonPonerPR.TabIndex = 17
        Me.butonPonerPR.Text = "Poner Outl Chile"
        Me.butonPonerPR.UseVisualStyleBackColor = True
        '
        'btnSubirPreciosPR
        '
        Me.btnSubirPreciosPR.Location = New System.Drawing.Point(338, 70)
        Me.btnSubirPreciosPR.Name = "btnSubirPreciosPR"
        Me.btnSubirPreciosPR.Size = New System.Drawing.Size(87, 36)
        Me.btnSubirPreciosPR.TabIndex = 18
        Me.btnSubirPreciosPR.Text = "Subir  Chile"
        Me.btnSubirPreciosPR.UseVisualStyleBackColor = True
        '
        'btnPonerOUTL
        '
        Me.btnPonerOUTL.Location = New System.Drawing.Point(241, 111)
        Me.btnPonerOUTL.Name = "btnPonerOUTL"
        Me.btnPonerOUTL.Size = New System.Drawing.Size(87, 36)
        Me.btnPonerOUTL.TabIndex = 19
        Me.btnPonerOUTL.Text = "Poner OUTL PR"
        Me.btnPonerOUTL.UseVisualStyleBackColor = True
        '
        'btnSubirPreciosChile
        '
        Me.btnSubirPreciosChile.Location = New System.Drawing.Point(338, 110)
        Me.btnSubirPreciosChile.Name = "btnSubirPreciosChile"
        Me.btnSubirPreciosChile.Size = New System.Drawing.Size(87, 36)
        Me.btnSubirPreciosChile.TabIndex = 20
        Me.btnSubirPreciosChile.Text = "Subir PR"
        Me.btnSubirPreciosChile.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(338, 152)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(87, 36)
        Me.Button3.TabIndex = 22
        Me.Button3.Text = "Subir  Panama"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(241, 152)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(87, 36)
        Me.Button4.TabIndex = 21
        Me.Button4.Text = "Poner Outl Panama"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'frmImportPrices
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(437, 226)
        Me.Controls.Add(Me.btnPonerOUTL)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.btnSubirPreciosPR)
        Me.Controls.Add(Me.butonPonerPR)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnSubirPreciosChile)
        Me.Name = "frmImportPrices"
        Me.Text = "Image of Price to Number"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents butonPonerPR As System.Windows.Forms.Button
    Friend WithEvents btnSubirPreciosPR As System.Windows.Forms.Button
    Friend WithEvents btnPonerOUTL As System.Windows.Forms.Button
    Friend WithEvents btnSubirPreciosChile As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
End Class
