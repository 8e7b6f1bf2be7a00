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
        Me.btnGerarCSV = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDelimitador = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtQualificador = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.rdbCabecalhoSim = New System.Windows.Forms.RadioButton()
        Me.rdbCabecalhoNao = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDestino = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'btnGerarCSV
        '
        Me.btnGerarCSV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGerarCSV.Location = New System.Drawing.Point(30, 207)
        Me.btnGerarCSV.Name = "btnGerarCSV"
        Me.btnGerarCSV.Size = New System.Drawing.Size(225, 60)
        Me.btnGerarCSV.TabIndex = 0
        Me.btnGerarCSV.Text = "Gerar CSV a partir do DataSet"
        Me.btnGerarCSV.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(28, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Delimitador"
        '
        'txtDelimitador
        '
        Me.txtDelimitador.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDelimitador.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDelimitador.Location = New System.Drawing.Point(121, 28)
        Me.txtDelimitador.Name = "txtDelimitador"
        Me.txtDelimitador.Size = New System.Drawing.Size(65, 26)
        Me.txtDelimitador.TabIndex = 2
        Me.txtDelimitador.Text = ","
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(28, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(86, 15)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Qualificadores"
        '
        'txtQualificador
        '
        Me.txtQualificador.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtQualificador.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQualificador.Location = New System.Drawing.Point(121, 61)
        Me.txtQualificador.Name = "txtQualificador"
        Me.txtQualificador.Size = New System.Drawing.Size(65, 26)
        Me.txtQualificador.TabIndex = 4
        Me.txtQualificador.Text = """"""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(28, 101)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(163, 15)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Coluna possui  Cabeçalho ? "
        '
        'rdbCabecalhoSim
        '
        Me.rdbCabecalhoSim.AutoSize = True
        Me.rdbCabecalhoSim.Checked = True
        Me.rdbCabecalhoSim.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbCabecalhoSim.Location = New System.Drawing.Point(31, 119)
        Me.rdbCabecalhoSim.Name = "rdbCabecalhoSim"
        Me.rdbCabecalhoSim.Size = New System.Drawing.Size(52, 22)
        Me.rdbCabecalhoSim.TabIndex = 6
        Me.rdbCabecalhoSim.TabStop = True
        Me.rdbCabecalhoSim.Text = "Sim"
        Me.rdbCabecalhoSim.UseVisualStyleBackColor = True
        '
        'rdbCabecalhoNao
        '
        Me.rdbCabecalhoNao.AutoSize = True
        Me.rdbCabecalhoNao.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbCabecalhoNao.Location = New System.Drawing.Point(84, 119)
        Me.rdbCabecalhoNao.Name = "rdbCabecalhoNao"
        Me.rdbCabecalhoNao.Size = New System.Drawing.Size(54, 22)
        Me.rdbCabecalhoNao.TabIndex = 7
        Me.rdbCabecalhoNao.Text = "Não"
        Me.rdbCabecalhoNao.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(28, 151)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(99, 15)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Local de Destino"
        '
        'txtDestino
        '
        Me.txtDestino.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDestino.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDestino.Location = New System.Drawing.Point(30, 169)
        Me.txtDestino.Name = "txtDestino"
        Me.txtDestino.Size = New System.Drawing.Size(225, 24)
        Me.txtDestino.TabIndex = 9
        Me.txtDestino.Text = "c:\dados\ArquivoTeste2.csv"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.ClientSize = New System.Drawing.Size(291, 279)
        Me.Controls.Add(Me.txtDestino)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.rdbCabecalhoNao)
        Me.Controls.Add(Me.rdbCabecalhoSim)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtQualificador)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtDelimitador)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnGerarCSV)
        Me.Name = "Form1"
        Me.Text = "Gerar CSV"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnGerarCSV As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDelimitador As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtQualificador As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents rdbCabecalhoSim As System.Windows.Forms.RadioButton
    Friend WithEvents rdbCabecalhoNao As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDestino As System.Windows.Forms.TextBox

End Class
