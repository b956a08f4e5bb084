namespace DisplayingMessages_CS
{
    partial class frmMain
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.grpTest = new System.Windows.Forms.GroupBox();
            this.btnMsgClassName = new System.Windows.Forms.Button();
            this.btnMessageID = new System.Windows.Forms.Button();
            this.btnMsgName = new System.Windows.Forms.Button();
            this.btnMsgNameNumber = new System.Windows.Forms.Button();
            this.btnMsgClassNameNumber = new System.Windows.Forms.Button();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.btnExceptionClassName = new System.Windows.Forms.Button();
            this.txtConnectString = new System.Windows.Forms.TextBox();
            this.Label1 = new System.Windows.Forms.Label();
            this.btnException = new System.Windows.Forms.Button();
            this.grpTest.SuspendLayout();
            this.groupBox1.SuspendLayout();
            this.SuspendLayout();
            // 
            // grpTest
            // 
            this.grpTest.Controls.Add(this.btnMsgClassName);
            this.grpTest.Controls.Add(this.btnMessageID);
            this.grpTest.Controls.Add(this.btnMsgName);
            this.grpTest.Controls.Add(this.btnMsgNameNumber);
            this.grpTest.Controls.Add(this.btnMsgClassNameNumber);
            this.grpTest.Location = new System.Drawing.Point(12, 8);
            this.grpTest.Name = "grpTest";
            this.grpTest.Size = new System.Drawing.Size(705, 202);
            this.grpTest.TabIndex = 36;
            this.grpTest.TabStop = false;
            this.grpTest.Text = "Test Message Class";
            // 
            // btnMsgClassName
            // 
            this.btnMsgClassName.Location = new System.Drawing.Point(467, 28);
            this.btnMsgClassName.Margin = new System.Windows.Forms.Padding(4, 5, 4, 5);
            this.btnMsgClassName.Name = "btnMsgClassName";
            this.btnMsgClassName.Size = new System.Drawing.Size(216, 75);
            this.btnMsgClassName.TabIndex = 40;
            this.btnMsgClassName.Text = "Get Message (Class, Name)";
            this.btnMsgClassName.UseVisualStyleBackColor = true;
            this.btnMsgClassName.Click += new System.EventHandler(this.btnMsgClassName_Click);
            // 
            // btnMessageID
            // 
            this.btnMessageID.Location = new System.Drawing.Point(243, 113);
            this.btnMessageID.Margin = new System.Windows.Forms.Padding(4, 5, 4, 5);
            this.btnMessageID.Name = "btnMessageID";
            this.btnMessageID.Size = new System.Drawing.Size(216, 75);
            this.btnMessageID.TabIndex = 39;
            this.btnMessageID.Text = "Get Message (MessageID)";
            this.btnMessageID.UseVisualStyleBackColor = true;
            this.btnMessageID.Click += new System.EventHandler(this.btnMessageID_Click);
            // 
            // btnMsgName
            // 
            this.btnMsgName.Location = new System.Drawing.Point(243, 28);
            this.btnMsgName.Margin = new System.Windows.Forms.Padding(4, 5, 4, 5);
            this.btnMsgName.Name = "btnMsgName";
            this.btnMsgName.Size = new System.Drawing.Size(216, 75);
            this.btnMsgName.TabIndex = 38;
            this.btnMsgName.Text = "Get Message (Name)";
            this.btnMsgName.UseVisualStyleBackColor = true;
            this.btnMsgName.Click += new System.EventHandler(this.btnMsgName_Click);
            // 
            // btnMsgNameNumber
            // 
            this.btnMsgNameNumber.Location = new System.Drawing.Point(19, 113);
            this.btnMsgNameNumber.Margin = new System.Windows.Forms.Padding(4, 5, 4, 5);
            this.btnMsgNameNumber.Name = "btnMsgNameNumber";
            this.btnMsgNameNumber.Size = new System.Drawing.Size(216, 75);
            this.btnMsgNameNumber.TabIndex = 37;
            this.btnMsgNameNumber.Text = "Get Message (Name,Number)";
            this.btnMsgNameNumber.UseVisualStyleBackColor = true;
            this.btnMsgNameNumber.Click += new System.EventHandler(this.btnMsgNameNumber_Click);
            // 
            // btnMsgClassNameNumber
            // 
            this.btnMsgClassNameNumber.Location = new System.Drawing.Point(19, 28);
            this.btnMsgClassNameNumber.Margin = new System.Windows.Forms.Padding(4, 5, 4, 5);
            this.btnMsgClassNameNumber.Name = "btnMsgClassNameNumber";
            this.btnMsgClassNameNumber.Size = new System.Drawing.Size(216, 75);
            this.btnMsgClassNameNumber.TabIndex = 36;
            this.btnMsgClassNameNumber.Text = "Get Message (Class,Name,Number)";
            this.btnMsgClassNameNumber.UseVisualStyleBackColor = true;
            this.btnMsgClassNameNumber.Click += new System.EventHandler(this.btnMsgClassNameNumber_Click);
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.btnExceptionClassName);
            this.groupBox1.Controls.Add(this.txtConnectString);
            this.groupBox1.Controls.Add(this.Label1);
            this.groupBox1.Controls.Add(this.btnException);
            this.groupBox1.Location = new System.Drawing.Point(12, 216);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(705, 217);
            this.groupBox1.TabIndex = 37;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "Test Based on Exception";
            // 
            // btnExceptionClassName
            // 
            this.btnExceptionClassName.Location = new System.Drawing.Point(201, 95);
            this.btnExceptionClassName.Name = "btnExceptionClassName";
            this.btnExceptionClassName.Size = new System.Drawing.Size(176, 104);
            this.btnExceptionClassName.TabIndex = 20;
            this.btnExceptionClassName.Text = "Display Message / Exception && Class Name";
            this.btnExceptionClassName.UseVisualStyleBackColor = true;
            this.btnExceptionClassName.Click += new System.EventHandler(this.btnExceptionClassName_Click);
            // 
            // txtConnectString
            // 
            this.txtConnectString.Location = new System.Drawing.Point(19, 63);
            this.txtConnectString.Name = "txtConnectString";
            this.txtConnectString.Size = new System.Drawing.Size(608, 26);
            this.txtConnectString.TabIndex = 19;
            this.txtConnectString.Text = "Server=Localhost;Database=Northwind;uid=sa;pwd=<password>";
            // 
            // Label1
            // 
            this.Label1.AutoSize = true;
            this.Label1.Location = new System.Drawing.Point(15, 40);
            this.Label1.Name = "Label1";
            this.Label1.Size = new System.Drawing.Size(214, 20);
            this.Label1.TabIndex = 18;
            this.Label1.Text = "Northwind Connect String";
            // 
            // btnException
            // 
            this.btnException.Location = new System.Drawing.Point(19, 95);
            this.btnException.Name = "btnException";
            this.btnException.Size = new System.Drawing.Size(176, 104);
            this.btnException.TabIndex = 17;
            this.btnException.Text = "Display Message Based on Exception";
            this.btnException.UseVisualStyleBackColor = true;
            this.btnException.Click += new System.EventHandler(this.btnException_Click);
            // 
            // frmMain
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(10F, 20F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(732, 444);
            this.Controls.Add(this.groupBox1);
            this.Controls.Add(this.grpTest);
            this.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Margin = new System.Windows.Forms.Padding(4, 5, 4, 5);
            this.Name = "frmMain";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Display Messages";
            this.grpTest.ResumeLayout(false);
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion
        private System.Windows.Forms.GroupBox grpTest;
        internal System.Windows.Forms.Button btnMsgClassName;
        internal System.Windows.Forms.Button btnMessageID;
        internal System.Windows.Forms.Button btnMsgName;
        internal System.Windows.Forms.Button btnMsgNameNumber;
        internal System.Windows.Forms.Button btnMsgClassNameNumber;
        private System.Windows.Forms.GroupBox groupBox1;
        internal System.Windows.Forms.Button btnExceptionClassName;
        internal System.Windows.Forms.TextBox txtConnectString;
        internal System.Windows.Forms.Label Label1;
        internal System.Windows.Forms.Button btnException;
    }
}
