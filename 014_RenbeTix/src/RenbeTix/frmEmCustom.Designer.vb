Namespace RenbeTix
Partial Public Class frmEmCustom
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
#Region " Component Designer-maintained Code "

    'Requerido por el Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar utilizando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    Friend WithEvents FieldLabel1 As System.Windows.Forms.Label
    Friend WithEvents FieldTypeCombo1 As System.Windows.Forms.ComboBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents FieldLabel2 As System.Windows.Forms.Label
    Friend WithEvents FieldLabel3 As System.Windows.Forms.Label
    Friend WithEvents FieldLabel4 As System.Windows.Forms.Label
    Friend WithEvents FieldLabel5 As System.Windows.Forms.Label
    Friend WithEvents FieldLabel6 As System.Windows.Forms.Label
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents FieldTypeCombo2 As System.Windows.Forms.ComboBox
    Friend WithEvents FieldTypeCombo3 As System.Windows.Forms.ComboBox
    Friend WithEvents FieldTypeCombo4 As System.Windows.Forms.ComboBox
    Friend WithEvents FieldTypeCombo5 As System.Windows.Forms.ComboBox
    Friend WithEvents FieldTypeCombo6 As System.Windows.Forms.ComboBox
    Friend WithEvents FieldTypeCombo7 As System.Windows.Forms.ComboBox
    Friend WithEvents FieldLabel7 As System.Windows.Forms.Label
    Friend WithEvents FieldTypeCombo8 As System.Windows.Forms.ComboBox
    Friend WithEvents FieldLabel8 As System.Windows.Forms.Label
    Friend WithEvents txtTitle0 As System.Windows.Forms.TextBox
    Friend WithEvents txtTitle1 As System.Windows.Forms.TextBox
    Friend WithEvents txtTitle2 As System.Windows.Forms.TextBox
    Friend WithEvents txtTitle3 As System.Windows.Forms.TextBox
    Friend WithEvents txtTitle4 As System.Windows.Forms.TextBox
    Friend WithEvents txtTitle5 As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtTitle6 As System.Windows.Forms.TextBox
    Friend WithEvents txtTitle7 As System.Windows.Forms.TextBox
    Friend WithEvents lblAbbreviation As System.Windows.Forms.Label
    Friend WithEvents txtAbbreviation0 As System.Windows.Forms.TextBox
    Friend WithEvents txtAbbreviation3 As System.Windows.Forms.TextBox
    Friend WithEvents txtAbbreviation4 As System.Windows.Forms.TextBox
    Friend WithEvents txtAbbreviation5 As System.Windows.Forms.TextBox
    Friend WithEvents txtAbbreviation6 As System.Windows.Forms.TextBox
    Friend WithEvents txtAbbreviation7 As System.Windows.Forms.TextBox
    Friend WithEvents txtAbbreviation1 As System.Windows.Forms.TextBox
    Friend WithEvents txtAbbreviation2 As System.Windows.Forms.TextBox

    <DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.FieldLabel1 = New System.Windows.Forms.Label
        Me.txtTitle0 = New System.Windows.Forms.TextBox
        Me.FieldTypeCombo1 = New System.Windows.Forms.ComboBox
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.txtTitle1 = New System.Windows.Forms.TextBox
        Me.FieldLabel2 = New System.Windows.Forms.Label
        Me.txtTitle2 = New System.Windows.Forms.TextBox
        Me.FieldLabel3 = New System.Windows.Forms.Label
        Me.txtTitle3 = New System.Windows.Forms.TextBox
        Me.FieldLabel4 = New System.Windows.Forms.Label
        Me.txtTitle4 = New System.Windows.Forms.TextBox
        Me.FieldLabel5 = New System.Windows.Forms.Label
        Me.txtTitle5 = New System.Windows.Forms.TextBox
        Me.FieldLabel6 = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblType = New System.Windows.Forms.Label
        Me.FieldTypeCombo2 = New System.Windows.Forms.ComboBox
        Me.FieldTypeCombo3 = New System.Windows.Forms.ComboBox
        Me.FieldTypeCombo4 = New System.Windows.Forms.ComboBox
        Me.FieldTypeCombo5 = New System.Windows.Forms.ComboBox
        Me.FieldTypeCombo6 = New System.Windows.Forms.ComboBox
        Me.FieldTypeCombo7 = New System.Windows.Forms.ComboBox
        Me.txtTitle6 = New System.Windows.Forms.TextBox
        Me.FieldLabel7 = New System.Windows.Forms.Label
        Me.FieldTypeCombo8 = New System.Windows.Forms.ComboBox
        Me.txtTitle7 = New System.Windows.Forms.TextBox
        Me.FieldLabel8 = New System.Windows.Forms.Label
        Me.lblAbbreviation = New System.Windows.Forms.Label
        Me.txtAbbreviation0 = New System.Windows.Forms.TextBox
        Me.txtAbbreviation1 = New System.Windows.Forms.TextBox
        Me.txtAbbreviation2 = New System.Windows.Forms.TextBox
        Me.txtAbbreviation3 = New System.Windows.Forms.TextBox
        Me.txtAbbreviation4 = New System.Windows.Forms.TextBox
        Me.txtAbbreviation5 = New System.Windows.Forms.TextBox
        Me.txtAbbreviation6 = New System.Windows.Forms.TextBox
        Me.txtAbbreviation7 = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'FieldLabel1
        '
        Me.FieldLabel1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FieldLabel1.Location = New System.Drawing.Point(28, 44)
        Me.FieldLabel1.Name = "FieldLabel1"
        Me.FieldLabel1.Size = New System.Drawing.Size(44, 16)
        Me.FieldLabel1.TabIndex = 3
        Me.FieldLabel1.Text = "Field 1:"
        '
        'txtTitle0
        '
        Me.txtTitle0.Location = New System.Drawing.Point(76, 40)
        Me.txtTitle0.MaxLength = 15
        Me.txtTitle0.Name = "txtTitle0"
        Me.txtTitle0.Size = New System.Drawing.Size(164, 20)
        Me.txtTitle0.TabIndex = 4
        '
        'FieldTypeCombo1
        '
        Me.FieldTypeCombo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FieldTypeCombo1.Items.AddRange(New Object() {"Alpha-Numeric", "Date"})
        Me.FieldTypeCombo1.Location = New System.Drawing.Point(360, 40)
        Me.FieldTypeCombo1.Name = "FieldTypeCombo1"
        Me.FieldTypeCombo1.Size = New System.Drawing.Size(116, 21)
        Me.FieldTypeCombo1.TabIndex = 6
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(504, 88)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 37
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(504, 56)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 36
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(504, 24)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 35
        Me.btnOK.Text = "OK"
        '
        'txtTitle1
        '
        Me.txtTitle1.Location = New System.Drawing.Point(76, 72)
        Me.txtTitle1.MaxLength = 15
        Me.txtTitle1.Name = "txtTitle1"
        Me.txtTitle1.Size = New System.Drawing.Size(164, 20)
        Me.txtTitle1.TabIndex = 8
        '
        'FieldLabel2
        '
        Me.FieldLabel2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FieldLabel2.Location = New System.Drawing.Point(28, 76)
        Me.FieldLabel2.Name = "FieldLabel2"
        Me.FieldLabel2.Size = New System.Drawing.Size(44, 16)
        Me.FieldLabel2.TabIndex = 7
        Me.FieldLabel2.Text = "Field 2:"
        '
        'txtTitle2
        '
        Me.txtTitle2.Location = New System.Drawing.Point(76, 104)
        Me.txtTitle2.MaxLength = 15
        Me.txtTitle2.Name = "txtTitle2"
        Me.txtTitle2.Size = New System.Drawing.Size(164, 20)
        Me.txtTitle2.TabIndex = 12
        '
        'FieldLabel3
        '
        Me.FieldLabel3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FieldLabel3.Location = New System.Drawing.Point(28, 108)
        Me.FieldLabel3.Name = "FieldLabel3"
        Me.FieldLabel3.Size = New System.Drawing.Size(44, 16)
        Me.FieldLabel3.TabIndex = 11
        Me.FieldLabel3.Text = "Field 3:"
        '
        'txtTitle3
        '
        Me.txtTitle3.Location = New System.Drawing.Point(76, 136)
        Me.txtTitle3.MaxLength = 15
        Me.txtTitle3.Name = "txtTitle3"
        Me.txtTitle3.Size = New System.Drawing.Size(164, 20)
        Me.txtTitle3.TabIndex = 16
        '
        'FieldLabel4
        '
        Me.FieldLabel4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FieldLabel4.Location = New System.Drawing.Point(28, 140)
        Me.FieldLabel4.Name = "FieldLabel4"
        Me.FieldLabel4.Size = New System.Drawing.Size(44, 16)
        Me.FieldLabel4.TabIndex = 15
        Me.FieldLabel4.Text = "Field 4:"
        '
        'txtTitle4
        '
        Me.txtTitle4.Location = New System.Drawing.Point(76, 168)
        Me.txtTitle4.MaxLength = 15
        Me.txtTitle4.Name = "txtTitle4"
        Me.txtTitle4.Size = New System.Drawing.Size(164, 20)
        Me.txtTitle4.TabIndex = 20
        '
        'FieldLabel5
        '
        Me.FieldLabel5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FieldLabel5.Location = New System.Drawing.Point(28, 172)
        Me.FieldLabel5.Name = "FieldLabel5"
        Me.FieldLabel5.Size = New System.Drawing.Size(44, 16)
        Me.FieldLabel5.TabIndex = 19
        Me.FieldLabel5.Text = "Field 5:"
        '
        'txtTitle5
        '
        Me.txtTitle5.Location = New System.Drawing.Point(76, 200)
        Me.txtTitle5.MaxLength = 15
        Me.txtTitle5.Name = "txtTitle5"
        Me.txtTitle5.Size = New System.Drawing.Size(164, 20)
        Me.txtTitle5.TabIndex = 24
        '
        'FieldLabel6
        '
        Me.FieldLabel6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FieldLabel6.Location = New System.Drawing.Point(28, 204)
        Me.FieldLabel6.Name = "FieldLabel6"
        Me.FieldLabel6.Size = New System.Drawing.Size(44, 16)
        Me.FieldLabel6.TabIndex = 23
        Me.FieldLabel6.Text = "Field 6:"
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(80, 20)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(52, 16)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Title:"
        '
        'lblType
        '
        Me.lblType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType.Location = New System.Drawing.Point(364, 20)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(72, 16)
        Me.lblType.TabIndex = 2
        Me.lblType.Text = "Type:"
        '
        'FieldTypeCombo2
        '
        Me.FieldTypeCombo2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FieldTypeCombo2.Items.AddRange(New Object() {"Alpha-Numeric", "Date"})
        Me.FieldTypeCombo2.Location = New System.Drawing.Point(360, 72)
        Me.FieldTypeCombo2.Name = "FieldTypeCombo2"
        Me.FieldTypeCombo2.Size = New System.Drawing.Size(116, 21)
        Me.FieldTypeCombo2.TabIndex = 10
        '
        'FieldTypeCombo3
        '
        Me.FieldTypeCombo3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FieldTypeCombo3.Items.AddRange(New Object() {"Alpha-Numeric", "Date"})
        Me.FieldTypeCombo3.Location = New System.Drawing.Point(360, 104)
        Me.FieldTypeCombo3.Name = "FieldTypeCombo3"
        Me.FieldTypeCombo3.Size = New System.Drawing.Size(116, 21)
        Me.FieldTypeCombo3.TabIndex = 14
        '
        'FieldTypeCombo4
        '
        Me.FieldTypeCombo4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FieldTypeCombo4.Items.AddRange(New Object() {"Alpha-Numeric", "Date"})
        Me.FieldTypeCombo4.Location = New System.Drawing.Point(360, 136)
        Me.FieldTypeCombo4.Name = "FieldTypeCombo4"
        Me.FieldTypeCombo4.Size = New System.Drawing.Size(116, 21)
        Me.FieldTypeCombo4.TabIndex = 18
        '
        'FieldTypeCombo5
        '
        Me.FieldTypeCombo5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FieldTypeCombo5.Items.AddRange(New Object() {"Alpha-Numeric", "Date"})
        Me.FieldTypeCombo5.Location = New System.Drawing.Point(360, 168)
        Me.FieldTypeCombo5.Name = "FieldTypeCombo5"
        Me.FieldTypeCombo5.Size = New System.Drawing.Size(116, 21)
        Me.FieldTypeCombo5.TabIndex = 22
        '
        'FieldTypeCombo6
        '
        Me.FieldTypeCombo6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FieldTypeCombo6.Items.AddRange(New Object() {"Alpha-Numeric", "Date"})
        Me.FieldTypeCombo6.Location = New System.Drawing.Point(360, 200)
        Me.FieldTypeCombo6.Name = "FieldTypeCombo6"
        Me.FieldTypeCombo6.Size = New System.Drawing.Size(116, 21)
        Me.FieldTypeCombo6.TabIndex = 26
        '
        'FieldTypeCombo7
        '
        Me.FieldTypeCombo7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FieldTypeCombo7.Items.AddRange(New Object() {"Alpha-Numeric", "Date"})
        Me.FieldTypeCombo7.Location = New System.Drawing.Point(360, 232)
        Me.FieldTypeCombo7.Name = "FieldTypeCombo7"
        Me.FieldTypeCombo7.Size = New System.Drawing.Size(116, 21)
        Me.FieldTypeCombo7.TabIndex = 30
        '
        'txtTitle6
        '
        Me.txtTitle6.Location = New System.Drawing.Point(76, 232)
        Me.txtTitle6.MaxLength = 15
        Me.txtTitle6.Name = "txtTitle6"
        Me.txtTitle6.Size = New System.Drawing.Size(164, 20)
        Me.txtTitle6.TabIndex = 28
        '
        'FieldLabel7
        '
        Me.FieldLabel7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FieldLabel7.Location = New System.Drawing.Point(28, 236)
        Me.FieldLabel7.Name = "FieldLabel7"
        Me.FieldLabel7.Size = New System.Drawing.Size(44, 16)
        Me.FieldLabel7.TabIndex = 27
        Me.FieldLabel7.Text = "Field 7:"
        '
        'FieldTypeCombo8
        '
        Me.FieldTypeCombo8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FieldTypeCombo8.Items.AddRange(New Object() {"Alpha-Numeric", "Date"})
        Me.FieldTypeCombo8.Location = New System.Drawing.Point(360, 264)
        Me.FieldTypeCombo8.Name = "FieldTypeCombo8"
        Me.FieldTypeCombo8.Size = New System.Drawing.Size(116, 21)
        Me.FieldTypeCombo8.TabIndex = 34
        '
        'txtTitle7
        '
        Me.txtTitle7.Location = New System.Drawing.Point(76, 264)
        Me.txtTitle7.MaxLength = 15
        Me.txtTitle7.Name = "txtTitle7"
        Me.txtTitle7.Size = New System.Drawing.Size(164, 20)
        Me.txtTitle7.TabIndex = 32
        '
        'FieldLabel8
        '
        Me.FieldLabel8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FieldLabel8.Location = New System.Drawing.Point(28, 268)
        Me.FieldLabel8.Name = "FieldLabel8"
        Me.FieldLabel8.Size = New System.Drawing.Size(44, 16)
        Me.FieldLabel8.TabIndex = 31
        Me.FieldLabel8.Text = "Field 8:"
        '
        'lblAbbreviation
        '
        Me.lblAbbreviation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAbbreviation.Location = New System.Drawing.Point(260, 20)
        Me.lblAbbreviation.Name = "lblAbbreviation"
        Me.lblAbbreviation.Size = New System.Drawing.Size(84, 16)
        Me.lblAbbreviation.TabIndex = 1
        Me.lblAbbreviation.Text = "Abbreviation:"
        '
        'txtAbbreviation0
        '
        Me.txtAbbreviation0.Location = New System.Drawing.Point(260, 40)
        Me.txtAbbreviation0.MaxLength = 8
        Me.txtAbbreviation0.Name = "txtAbbreviation0"
        Me.txtAbbreviation0.Size = New System.Drawing.Size(80, 20)
        Me.txtAbbreviation0.TabIndex = 5
        '
        'txtAbbreviation1
        '
        Me.txtAbbreviation1.Location = New System.Drawing.Point(260, 72)
        Me.txtAbbreviation1.MaxLength = 8
        Me.txtAbbreviation1.Name = "txtAbbreviation1"
        Me.txtAbbreviation1.Size = New System.Drawing.Size(80, 20)
        Me.txtAbbreviation1.TabIndex = 9
        '
        'txtAbbreviation2
        '
        Me.txtAbbreviation2.Location = New System.Drawing.Point(260, 104)
        Me.txtAbbreviation2.MaxLength = 8
        Me.txtAbbreviation2.Name = "txtAbbreviation2"
        Me.txtAbbreviation2.Size = New System.Drawing.Size(80, 20)
        Me.txtAbbreviation2.TabIndex = 13
        '
        'txtAbbreviation3
        '
        Me.txtAbbreviation3.Location = New System.Drawing.Point(260, 136)
        Me.txtAbbreviation3.MaxLength = 8
        Me.txtAbbreviation3.Name = "txtAbbreviation3"
        Me.txtAbbreviation3.Size = New System.Drawing.Size(80, 20)
        Me.txtAbbreviation3.TabIndex = 17
        '
        'txtAbbreviation4
        '
        Me.txtAbbreviation4.Location = New System.Drawing.Point(260, 168)
        Me.txtAbbreviation4.MaxLength = 8
        Me.txtAbbreviation4.Name = "txtAbbreviation4"
        Me.txtAbbreviation4.Size = New System.Drawing.Size(80, 20)
        Me.txtAbbreviation4.TabIndex = 21
        '
        'txtAbbreviation5
        '
        Me.txtAbbreviation5.Location = New System.Drawing.Point(260, 200)
        Me.txtAbbreviation5.MaxLength = 8
        Me.txtAbbreviation5.Name = "txtAbbreviation5"
        Me.txtAbbreviation5.Size = New System.Drawing.Size(80, 20)
        Me.txtAbbreviation5.TabIndex = 25
        '
        'txtAbbreviation6
        '
        Me.txtAbbreviation6.Location = New System.Drawing.Point(260, 232)
        Me.txtAbbreviation6.MaxLength = 8
        Me.txtAbbreviation6.Name = "txtAbbreviation6"
        Me.txtAbbreviation6.Size = New System.Drawing.Size(80, 20)
        Me.txtAbbreviation6.TabIndex = 29
        '
        'txtAbbreviation7
        '
        Me.txtAbbreviation7.Location = New System.Drawing.Point(260, 264)
        Me.txtAbbreviation7.MaxLength = 8
        Me.txtAbbreviation7.Name = "txtAbbreviation7"
        Me.txtAbbreviation7.Size = New System.Drawing.Size(80, 20)
        Me.txtAbbreviation7.TabIndex = 33
        '
        'frmEmCustom
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(626, 320)
        Me.Controls.Add(Me.txtAbbreviation7)
        Me.Controls.Add(Me.txtAbbreviation6)
        Me.Controls.Add(Me.txtAbbreviation5)
        Me.Controls.Add(Me.txtAbbreviation4)
        Me.Controls.Add(Me.txtAbbreviation3)
        Me.Controls.Add(Me.txtAbbreviation2)
        Me.Controls.Add(Me.txtAbbreviation1)
        Me.Controls.Add(Me.txtAbbreviation0)
        Me.Controls.Add(Me.lblAbbreviation)
        Me.Controls.Add(Me.FieldTypeCombo8)
        Me.Controls.Add(Me.txtTitle7)
        Me.Controls.Add(Me.FieldLabel8)
        Me.Controls.Add(Me.FieldTypeCombo7)
        Me.Controls.Add(Me.txtTitle6)
        Me.Controls.Add(Me.FieldLabel7)
        Me.Controls.Add(Me.FieldTypeCombo6)
        Me.Controls.Add(Me.FieldTypeCombo5)
        Me.Controls.Add(Me.FieldTypeCombo4)
        Me.Controls.Add(Me.FieldTypeCombo3)
        Me.Controls.Add(Me.FieldTypeCombo2)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.txtTitle5)
        Me.Controls.Add(Me.FieldLabel6)
        Me.Controls.Add(Me.txtTitle4)
        Me.Controls.Add(Me.FieldLabel5)
        Me.Controls.Add(Me.txtTitle3)
        Me.Controls.Add(Me.FieldLabel4)
        Me.Controls.Add(Me.txtTitle2)
        Me.Controls.Add(Me.FieldLabel3)
        Me.Controls.Add(Me.txtTitle1)
        Me.Controls.Add(Me.FieldLabel2)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.FieldTypeCombo1)
        Me.Controls.Add(Me.txtTitle0)
        Me.Controls.Add(Me.FieldLabel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmEmCustom"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Custom Fields"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region

End Class
End Namespace
