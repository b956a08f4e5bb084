<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
    Me.grpTest = New System.Windows.Forms.GroupBox
    Me.btnMsgClassName = New System.Windows.Forms.Button
    Me.btnMessageID = New System.Windows.Forms.Button
    Me.btnMsgName = New System.Windows.Forms.Button
    Me.btnMsgNameNumber = New System.Windows.Forms.Button
    Me.btnMsgClassNameNumber = New System.Windows.Forms.Button
    Me.Label1 = New System.Windows.Forms.Label
    Me.txtConnectString = New System.Windows.Forms.TextBox
    Me.btnExceptionClassName = New System.Windows.Forms.Button
    Me.groupBox1 = New System.Windows.Forms.GroupBox
    Me.btnException = New System.Windows.Forms.Button
    Me.btnArgNotNull = New System.Windows.Forms.Button
    Me.grpTest.SuspendLayout()
    Me.groupBox1.SuspendLayout()
    Me.SuspendLayout()
    '
    'grpTest
    '
    Me.grpTest.Controls.Add(Me.btnMsgClassName)
    Me.grpTest.Controls.Add(Me.btnMessageID)
    Me.grpTest.Controls.Add(Me.btnMsgName)
    Me.grpTest.Controls.Add(Me.btnMsgNameNumber)
    Me.grpTest.Controls.Add(Me.btnMsgClassNameNumber)
    Me.grpTest.Location = New System.Drawing.Point(14, 10)
    Me.grpTest.Name = "grpTest"
    Me.grpTest.Size = New System.Drawing.Size(705, 202)
    Me.grpTest.TabIndex = 38
    Me.grpTest.TabStop = False
    Me.grpTest.Text = "Test Message Class"
    '
    'btnMsgClassName
    '
    Me.btnMsgClassName.Location = New System.Drawing.Point(467, 28)
    Me.btnMsgClassName.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
    Me.btnMsgClassName.Name = "btnMsgClassName"
    Me.btnMsgClassName.Size = New System.Drawing.Size(216, 75)
    Me.btnMsgClassName.TabIndex = 40
    Me.btnMsgClassName.Text = "Get Message (Class, Name)"
    Me.btnMsgClassName.UseVisualStyleBackColor = True
    '
    'btnMessageID
    '
    Me.btnMessageID.Location = New System.Drawing.Point(243, 113)
    Me.btnMessageID.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
    Me.btnMessageID.Name = "btnMessageID"
    Me.btnMessageID.Size = New System.Drawing.Size(216, 75)
    Me.btnMessageID.TabIndex = 39
    Me.btnMessageID.Text = "Get Message (MessageID)"
    Me.btnMessageID.UseVisualStyleBackColor = True
    '
    'btnMsgName
    '
    Me.btnMsgName.Location = New System.Drawing.Point(243, 28)
    Me.btnMsgName.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
    Me.btnMsgName.Name = "btnMsgName"
    Me.btnMsgName.Size = New System.Drawing.Size(216, 75)
    Me.btnMsgName.TabIndex = 38
    Me.btnMsgName.Text = "Get Message (Name)"
    Me.btnMsgName.UseVisualStyleBackColor = True
    '
    'btnMsgNameNumber
    '
    Me.btnMsgNameNumber.Location = New System.Drawing.Point(19, 113)
    Me.btnMsgNameNumber.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
    Me.btnMsgNameNumber.Name = "btnMsgNameNumber"
    Me.btnMsgNameNumber.Size = New System.Drawing.Size(216, 75)
    Me.btnMsgNameNumber.TabIndex = 37
    Me.btnMsgNameNumber.Text = "Get Message (Name,Number)"
    Me.btnMsgNameNumber.UseVisualStyleBackColor = True
    '
    'btnMsgClassNameNumber
    '
    Me.btnMsgClassNameNumber.Location = New System.Drawing.Point(19, 28)
    Me.btnMsgClassNameNumber.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
    Me.btnMsgClassNameNumber.Name = "btnMsgClassNameNumber"
    Me.btnMsgClassNameNumber.Size = New System.Drawing.Size(216, 75)
    Me.btnMsgClassNameNumber.TabIndex = 36
    Me.btnMsgClassNameNumber.Text = "Get Message (Class,Name,Number)"
    Me.btnMsgClassNameNumber.UseVisualStyleBackColor = True
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(15, 40)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(214, 20)
    Me.Label1.TabIndex = 18
    Me.Label1.Text = "Northwind Connect String"
    '
    'txtConnectString
    '
    Me.txtConnectString.Location = New System.Drawing.Point(19, 63)
    Me.txtConnectString.Name = "txtConnectString"
    Me.txtConnectString.Size = New System.Drawing.Size(608, 26)
    Me.txtConnectString.TabIndex = 19
    Me.txtConnectString.Text = "Server=Localhost;Database=Northwind;uid=sa;pwd=<password>"
    '
    'btnExceptionClassName
    '
    Me.btnExceptionClassName.Location = New System.Drawing.Point(201, 95)
    Me.btnExceptionClassName.Name = "btnExceptionClassName"
    Me.btnExceptionClassName.Size = New System.Drawing.Size(176, 104)
    Me.btnExceptionClassName.TabIndex = 20
    Me.btnExceptionClassName.Text = "Display Message / Exception && Class Name"
    Me.btnExceptionClassName.UseVisualStyleBackColor = True
    '
    'groupBox1
    '
    Me.groupBox1.Controls.Add(Me.btnArgNotNull)
    Me.groupBox1.Controls.Add(Me.btnExceptionClassName)
    Me.groupBox1.Controls.Add(Me.txtConnectString)
    Me.groupBox1.Controls.Add(Me.Label1)
    Me.groupBox1.Controls.Add(Me.btnException)
    Me.groupBox1.Location = New System.Drawing.Point(14, 218)
    Me.groupBox1.Name = "groupBox1"
    Me.groupBox1.Size = New System.Drawing.Size(705, 217)
    Me.groupBox1.TabIndex = 39
    Me.groupBox1.TabStop = False
    Me.groupBox1.Text = "Test Based on Exception"
    '
    'btnException
    '
    Me.btnException.Location = New System.Drawing.Point(19, 95)
    Me.btnException.Name = "btnException"
    Me.btnException.Size = New System.Drawing.Size(176, 104)
    Me.btnException.TabIndex = 17
    Me.btnException.Text = "Display Message Based on Exception"
    Me.btnException.UseVisualStyleBackColor = True
    '
    'btnArgNotNull
    '
    Me.btnArgNotNull.Location = New System.Drawing.Point(383, 95)
    Me.btnArgNotNull.Name = "btnArgNotNull"
    Me.btnArgNotNull.Size = New System.Drawing.Size(176, 104)
    Me.btnArgNotNull.TabIndex = 21
    Me.btnArgNotNull.Text = "Argument Not Null"
    Me.btnArgNotNull.UseVisualStyleBackColor = True
    '
    'frmMain
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 20.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(732, 444)
    Me.Controls.Add(Me.grpTest)
    Me.Controls.Add(Me.groupBox1)
    Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
    Me.Name = "frmMain"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Display Messages"
    Me.grpTest.ResumeLayout(False)
    Me.groupBox1.ResumeLayout(False)
    Me.groupBox1.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
  Private WithEvents grpTest As System.Windows.Forms.GroupBox
  Friend WithEvents btnMsgClassName As System.Windows.Forms.Button
  Friend WithEvents btnMessageID As System.Windows.Forms.Button
  Friend WithEvents btnMsgName As System.Windows.Forms.Button
  Friend WithEvents btnMsgNameNumber As System.Windows.Forms.Button
  Friend WithEvents btnMsgClassNameNumber As System.Windows.Forms.Button
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents txtConnectString As System.Windows.Forms.TextBox
  Friend WithEvents btnExceptionClassName As System.Windows.Forms.Button
  Private WithEvents groupBox1 As System.Windows.Forms.GroupBox
  Friend WithEvents btnException As System.Windows.Forms.Button
  Friend WithEvents btnArgNotNull As System.Windows.Forms.Button

End Class
