namespace DllCsharpDemo
{
    partial class FormInstallCamera
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.pictureBox1 = new System.Windows.Forms.PictureBox();
            this.label30 = new System.Windows.Forms.Label();
            this.textBoxSetupWCoef = new System.Windows.Forms.TextBox();
            this.textBoxSetupHCoef = new System.Windows.Forms.TextBox();
            this.buttonStartDebug = new System.Windows.Forms.Button();
            this.label1 = new System.Windows.Forms.Label();
            this.labelStatus = new System.Windows.Forms.Label();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).BeginInit();
            this.SuspendLayout();
            // 
            // pictureBox1
            // 
            this.pictureBox1.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
            | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.pictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pictureBox1.ErrorImage = null;
            this.pictureBox1.Image = global::DllCsharpDemo.Properties.Resources.Zallatec307;
            this.pictureBox1.InitialImage = null;
            this.pictureBox1.Location = new System.Drawing.Point(12, 13);
            this.pictureBox1.Name = "pictureBox1";
            this.pictureBox1.Size = new System.Drawing.Size(585, 447);
            this.pictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            this.pictureBox1.TabIndex = 4;
            this.pictureBox1.TabStop = false;
            // 
            // label30
            // 
            this.label30.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.label30.AutoSize = true;
            this.label30.Location = new System.Drawing.Point(14, 481);
            this.label30.Name = "label30";
            this.label30.Size = new System.Drawing.Size(74, 13);
            this.label30.TabIndex = 42;
            this.label30.Text = "Window Coef:";
            // 
            // textBoxSetupWCoef
            // 
            this.textBoxSetupWCoef.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.textBoxSetupWCoef.Location = new System.Drawing.Point(99, 478);
            this.textBoxSetupWCoef.Name = "textBoxSetupWCoef";
            this.textBoxSetupWCoef.Size = new System.Drawing.Size(40, 20);
            this.textBoxSetupWCoef.TabIndex = 43;
            this.textBoxSetupWCoef.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            this.textBoxSetupWCoef.TextChanged += new System.EventHandler(this.textBoxSetupWCoef_TextChanged);
            // 
            // textBoxSetupHCoef
            // 
            this.textBoxSetupHCoef.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.textBoxSetupHCoef.Location = new System.Drawing.Point(145, 478);
            this.textBoxSetupHCoef.Name = "textBoxSetupHCoef";
            this.textBoxSetupHCoef.Size = new System.Drawing.Size(40, 20);
            this.textBoxSetupHCoef.TabIndex = 45;
            this.textBoxSetupHCoef.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            this.textBoxSetupHCoef.TextChanged += new System.EventHandler(this.textBoxSetupHCoef_TextChanged);
            // 
            // buttonStartDebug
            // 
            this.buttonStartDebug.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.buttonStartDebug.Location = new System.Drawing.Point(489, 476);
            this.buttonStartDebug.Name = "buttonStartDebug";
            this.buttonStartDebug.Size = new System.Drawing.Size(108, 25);
            this.buttonStartDebug.TabIndex = 46;
            this.buttonStartDebug.Text = "Start Debug";
            this.buttonStartDebug.UseVisualStyleBackColor = true;
            this.buttonStartDebug.Click += new System.EventHandler(this.buttonStartDebug_Click);
            // 
            // label1
            // 
            this.label1.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(191, 481);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(28, 13);
            this.label1.TabIndex = 47;
            this.label1.Text = "(0,1]";
            // 
            // labelStatus
            // 
            this.labelStatus.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.labelStatus.AutoSize = true;
            this.labelStatus.BackColor = System.Drawing.Color.Transparent;
            this.labelStatus.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.labelStatus.ForeColor = System.Drawing.Color.Red;
            this.labelStatus.Location = new System.Drawing.Point(27, 436);
            this.labelStatus.Name = "labelStatus";
            this.labelStatus.Size = new System.Drawing.Size(26, 12);
            this.labelStatus.TabIndex = 48;
            this.labelStatus.Text = "...";
            // 
            // FormInstallCamera
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(609, 514);
            this.Controls.Add(this.labelStatus);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.buttonStartDebug);
            this.Controls.Add(this.textBoxSetupHCoef);
            this.Controls.Add(this.label30);
            this.Controls.Add(this.textBoxSetupWCoef);
            this.Controls.Add(this.pictureBox1);
            this.Name = "FormInstallCamera";
            this.Text = "相机水平校准工具";
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.FormInstallCamera_FormClosed);
            this.Load += new System.EventHandler(this.FormInstallCamera_Load);
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        private System.Windows.Forms.PictureBox pictureBox1;
        private System.Windows.Forms.Label label30;
        private System.Windows.Forms.TextBox textBoxSetupWCoef;
        private System.Windows.Forms.TextBox textBoxSetupHCoef;
        private System.Windows.Forms.Button buttonStartDebug;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label labelStatus;
    }
}
