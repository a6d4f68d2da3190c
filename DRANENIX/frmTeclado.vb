''' <summary>
''' On-screen keyboard for the tablet forms: the caller presets txtCodigo, and on OK the typed
''' text is in _Observaciones.
''' </summary>
Public Class frmTeclado
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtCodigo As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Public _Observaciones As String = ""

    ''' <summary>
    ''' Each string is one row of keys, with one button per character. The layout is built from the
    ''' base constructor, which reads any override, and its width is the longest row (at least 5)
    ''' times 48 pixels, so ten keys give 480.
    ''' </summary>
    Protected Overridable ReadOnly Property Keys As String()
        Get
            Return {"1234567890", "QWERTYUIOP", "ASDFGHJKLÑ", "ZXCVBNM-.,", " "}
        End Get
    End Property

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.txtCodigo = New System.Windows.Forms.TextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Dim w As Integer = Math.Max(5, Keys.Max(Function(r) r.Length)) * 48
        Me.txtCodigo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
        Me.txtCodigo.Location = New System.Drawing.Point(8, 8)
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.Size = New System.Drawing.Size(w - 8, 29)
        Me.Controls.Add(Me.txtCodigo)
        Dim y As Integer = 48
        For Each row As String In Keys
            Dim x As Integer = 8
            For Each ch As Char In row
                Dim b As New System.Windows.Forms.Button()
                b.Text = ch
                b.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
                b.Location = New System.Drawing.Point(x, y)
                b.Size = New System.Drawing.Size(If(ch = " "c, w - 8, 40), 40)
                AddHandler b.Click, AddressOf Key_Click
                Me.Controls.Add(b)
                x += 48
            Next
            y += 48
        Next
        Dim del As New System.Windows.Forms.Button()
        del.Text = "<-"
        del.Location = New System.Drawing.Point(8, y)
        del.Size = New System.Drawing.Size(88, 40)
        AddHandler del.Click, AddressOf Back_Click
        Me.Controls.Add(del)
        Me.btnOK.Text = "OK"
        Me.btnOK.Location = New System.Drawing.Point(w - 184, y)
        Me.btnOK.Size = New System.Drawing.Size(88, 40)
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(w - 88, y)
        Me.btnCancel.Size = New System.Drawing.Size(80, 40)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(w, y + 48)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Teclado"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Private Sub Key_Click(sender As Object, e As EventArgs)
        ' Inserts at the caret, replacing any selection.
        txtCodigo.SelectedText = CType(sender, System.Windows.Forms.Button).Text
    End Sub

    Private Sub Back_Click(sender As Object, e As EventArgs)
        ' Removes the last character, wherever the caret is.
        If txtCodigo.Text.Length > 0 Then txtCodigo.Text = txtCodigo.Text.Substring(0, txtCodigo.Text.Length - 1)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        _Observaciones = txtCodigo.Text
        ' Setting DialogResult closes a form shown with ShowDialog.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub
End Class
