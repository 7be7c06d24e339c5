<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Enrol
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
        Me.chh2 = New System.Windows.Forms.RadioButton()
        Me.chh1 = New System.Windows.Forms.RadioButton()
        Me.h2 = New System.Windows.Forms.PictureBox()
        Me.button2 = New System.Windows.Forms.Button()
        Me.h1 = New System.Windows.Forms.PictureBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.numid = New System.Windows.Forms.TextBox()
        Me.nombre = New System.Windows.Forms.TextBox()
        Me.cargo = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        CType(Me.h2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.h1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chh2
        '
        Me.chh2.AutoSize = True
        Me.chh2.Location = New System.Drawing.Point(289, 333)
        Me.chh2.Name = "chh2"
        Me.chh2.Size = New System.Drawing.Size(101, 17)
        Me.chh2.TabIndex = 50
        Me.chh2.TabStop = True
        Me.chh2.Text = "Huella Izquierda"
        Me.chh2.UseVisualStyleBackColor = True
        '
        'chh1
        '
        Me.chh1.AutoSize = True
        Me.chh1.Checked = True
        Me.chh1.Location = New System.Drawing.Point(44, 333)
        Me.chh1.Name = "chh1"
        Me.chh1.Size = New System.Drawing.Size(99, 17)
        Me.chh1.TabIndex = 49
        Me.chh1.TabStop = True
        Me.chh1.Text = "Huella Derecha"
        Me.chh1.UseVisualStyleBackColor = True
        '
        'h2
        '
        Me.h2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.h2.Location = New System.Drawing.Point(289, 71)
        Me.h2.Name = "h2"
        Me.h2.Size = New System.Drawing.Size(212, 245)
        Me.h2.TabIndex = 48
        Me.h2.TabStop = False
        '
        'button2
        '
        Me.button2.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.button2.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.button2.Location = New System.Drawing.Point(44, 365)
        Me.button2.Name = "button2"
        Me.button2.Size = New System.Drawing.Size(457, 29)
        Me.button2.TabIndex = 47
        Me.button2.Text = "Iniciar Captura"
        Me.button2.UseVisualStyleBackColor = False
        '
        'h1
        '
        Me.h1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.h1.Location = New System.Drawing.Point(44, 71)
        Me.h1.Name = "h1"
        Me.h1.Size = New System.Drawing.Size(212, 245)
        Me.h1.TabIndex = 46
        Me.h1.TabStop = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.Button1.Location = New System.Drawing.Point(44, 412)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(457, 50)
        Me.Button1.TabIndex = 51
        Me.Button1.Text = "GUARDAR REGISTRO"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(44, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 13)
        Me.Label1.TabIndex = 52
        Me.Label1.Text = "Nro Identificacion"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(163, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(91, 13)
        Me.Label2.TabIndex = 53
        Me.Label2.Text = "Nombre Completo"
        '
        'numid
        '
        Me.numid.Location = New System.Drawing.Point(44, 30)
        Me.numid.Name = "numid"
        Me.numid.Size = New System.Drawing.Size(100, 20)
        Me.numid.TabIndex = 54
        '
        'nombre
        '
        Me.nombre.Location = New System.Drawing.Point(166, 30)
        Me.nombre.Name = "nombre"
        Me.nombre.Size = New System.Drawing.Size(182, 20)
        Me.nombre.TabIndex = 55
        '
        'cargo
        '
        Me.cargo.Location = New System.Drawing.Point(363, 30)
        Me.cargo.Name = "cargo"
        Me.cargo.Size = New System.Drawing.Size(137, 20)
        Me.cargo.TabIndex = 57
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(360, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 13)
        Me.Label3.TabIndex = 56
        Me.Label3.Text = "Cargo"
        '
        'Enrol
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New System.Drawing.Size(549, 475)
        Me.Controls.Add(Me.cargo)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.nombre)
        Me.Controls.Add(Me.numid)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.chh2)
        Me.Controls.Add(Me.chh1)
        Me.Controls.Add(Me.h2)
        Me.Controls.Add(Me.button2)
        Me.Controls.Add(Me.h1)
        Me.Name = "Enrol"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Enrolar Usuarios"
        CType(Me.h2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.h1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chh2 As System.Windows.Forms.RadioButton
    Friend WithEvents chh1 As System.Windows.Forms.RadioButton
    Private WithEvents h2 As System.Windows.Forms.PictureBox
    Private WithEvents button2 As System.Windows.Forms.Button
    Private WithEvents h1 As System.Windows.Forms.PictureBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents numid As System.Windows.Forms.TextBox
    Friend WithEvents nombre As System.Windows.Forms.TextBox
    Friend WithEvents cargo As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label

End Class
