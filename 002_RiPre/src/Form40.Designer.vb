<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form40
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form40))
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Button1 = New System.Windows.Forms.Button()
        GroupBox2 = New System.Windows.Forms.GroupBox()
        TextBox5 = New System.Windows.Forms.TextBox()
        TextBox4 = New System.Windows.Forms.TextBox()
        Label5 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        CheckBox1 = New System.Windows.Forms.CheckBox()
        TextBox3 = New System.Windows.Forms.TextBox()
        Label3 = New System.Windows.Forms.Label()
        GroupBox1 = New System.Windows.Forms.GroupBox()
        TextBox2 = New System.Windows.Forms.TextBox()
        TextBox1 = New System.Windows.Forms.TextBox()
        Label2 = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        GroupBox2.SuspendLayout()
        GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox2.Location = New System.Drawing.Point(24, 306)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(207, 20)
        Me.CheckBox2.TabIndex = 12
        Me.CheckBox2.Text = "Connessione crittografata SSL"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'TextBox6
        '
        Me.TextBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox6.Location = New System.Drawing.Point(115, 275)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(95, 22)
        Me.TextBox6.TabIndex = 11
        Me.TextBox6.Text = "25"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(21, 278)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 16)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Porta"
        '
        'Button1
        '
        Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Button1.Location = New System.Drawing.Point(101, 346)
        Button1.Name = "Button1"
        Button1.Size = New System.Drawing.Size(107, 23)
        Button1.TabIndex = 9
        Button1.Text = "Salva Impostazioni"
        Button1.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        GroupBox2.Controls.Add(TextBox5)
        GroupBox2.Controls.Add(TextBox4)
        GroupBox2.Controls.Add(Label5)
        GroupBox2.Controls.Add(Label4)
        GroupBox2.Controls.Add(CheckBox1)
        GroupBox2.Controls.Add(TextBox3)
        GroupBox2.Controls.Add(Label3)
        GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GroupBox2.Location = New System.Drawing.Point(12, 116)
        GroupBox2.Name = "GroupBox2"
        GroupBox2.Size = New System.Drawing.Size(285, 152)
        GroupBox2.TabIndex = 8
        GroupBox2.TabStop = False
        GroupBox2.Text = "Informazioni Server di posta in uscita"
        '
        'TextBox5
        '
        TextBox5.Location = New System.Drawing.Point(103, 113)
        TextBox5.Name = "TextBox5"
        TextBox5.ReadOnly = True
        TextBox5.Size = New System.Drawing.Size(158, 22)
        TextBox5.TabIndex = 6
        '
        'TextBox4
        '
        TextBox4.Location = New System.Drawing.Point(103, 79)
        TextBox4.Name = "TextBox4"
        TextBox4.ReadOnly = True
        TextBox4.Size = New System.Drawing.Size(158, 22)
        TextBox4.TabIndex = 5
        '
        'Label5
        '
        Label5.AutoSize = True
        Label5.Location = New System.Drawing.Point(9, 116)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(68, 16)
        Label5.TabIndex = 4
        Label5.Text = "Password"
        '
        'Label4
        '
        Label4.AutoSize = True
        Label4.Location = New System.Drawing.Point(9, 82)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(84, 16)
        Label4.TabIndex = 3
        Label4.Text = "Nome utente"
        '
        'CheckBox1
        '
        CheckBox1.AutoSize = True
        CheckBox1.Location = New System.Drawing.Point(12, 52)
        CheckBox1.Name = "CheckBox1"
        CheckBox1.Size = New System.Drawing.Size(220, 20)
        CheckBox1.TabIndex = 2
        CheckBox1.Text = "Il server richiede l'autenticazione"
        CheckBox1.UseVisualStyleBackColor = True
        '
        'TextBox3
        '
        TextBox3.Location = New System.Drawing.Point(103, 23)
        TextBox3.Name = "TextBox3"
        TextBox3.Size = New System.Drawing.Size(158, 22)
        TextBox3.TabIndex = 1
        '
        'Label3
        '
        Label3.AutoSize = True
        Label3.Location = New System.Drawing.Point(9, 26)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(89, 16)
        Label3.TabIndex = 0
        Label3.Text = "Server SMTP"
        '
        'GroupBox1
        '
        GroupBox1.Controls.Add(TextBox2)
        GroupBox1.Controls.Add(TextBox1)
        GroupBox1.Controls.Add(Label2)
        GroupBox1.Controls.Add(Label1)
        GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GroupBox1.Location = New System.Drawing.Point(12, 12)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Size = New System.Drawing.Size(285, 98)
        GroupBox1.TabIndex = 7
        GroupBox1.TabStop = False
        GroupBox1.Text = "Informazioni Utente"
        '
        'TextBox2
        '
        TextBox2.Location = New System.Drawing.Point(71, 57)
        TextBox2.Name = "TextBox2"
        TextBox2.Size = New System.Drawing.Size(190, 22)
        TextBox2.TabIndex = 3
        '
        'TextBox1
        '
        TextBox1.Location = New System.Drawing.Point(71, 24)
        TextBox1.Name = "TextBox1"
        TextBox1.Size = New System.Drawing.Size(190, 22)
        TextBox1.TabIndex = 2
        '
        'Label2
        '
        Label2.AutoSize = True
        Label2.Location = New System.Drawing.Point(9, 60)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(42, 16)
        Label2.TabIndex = 1
        Label2.Text = "Email"
        '
        'Label1
        '
        Label1.AutoSize = True
        Label1.Location = New System.Drawing.Point(9, 27)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(45, 16)
        Label1.TabIndex = 0
        Label1.Text = "Nome"
        '
        'Form40
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(311, 393)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Button1)
        Me.Controls.Add(GroupBox2)
        Me.Controls.Add(GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form40"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Impostazioni Invio email"
        GroupBox2.ResumeLayout(False)
        GroupBox2.PerformLayout()
        GroupBox1.ResumeLayout(False)
        GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
