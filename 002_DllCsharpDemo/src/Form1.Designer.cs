namespace DllCsharpDemo
{
    partial class Form1
    {
        /// <summary>
        /// 必需的设计器变量。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 清理所有正在使用的资源。
        /// </summary>
        /// <param name="disposing">如果应释放托管资源，为 true；否则为 false。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows 窗体设计器生成的代码

        /// <summary>
        /// 设计器支持所需的方法 - 不要
        /// 使用代码编辑器修改此方法的内容。
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(Form1));
            this.buttonExit = new System.Windows.Forms.Button();
            this.buttonStart = new System.Windows.Forms.Button();
            this.buttonStop = new System.Windows.Forms.Button();
            this.pictureBox1 = new System.Windows.Forms.PictureBox();
            this.buttonMeasure = new System.Windows.Forms.Button();
            this.labelStatus = new System.Windows.Forms.Label();
            this.pictureBox2 = new System.Windows.Forms.PictureBox();
            this.buttonSwitch = new System.Windows.Forms.Button();
            this.labelResults = new System.Windows.Forms.Label();
            this.buttonWorkZone = new System.Windows.Forms.Button();
            this.buttonConfigure = new System.Windows.Forms.Button();
            this.label1 = new System.Windows.Forms.Label();
            this.checkBoxLeft = new System.Windows.Forms.CheckBox();
            this.checkBoxUp = new System.Windows.Forms.CheckBox();
            this.checkBoxDown = new System.Windows.Forms.CheckBox();
            this.checkBoxRight = new System.Windows.Forms.CheckBox();
            this.buttonInstallCamera = new System.Windows.Forms.Button();
            this.buttonBgZone = new System.Windows.Forms.Button();
            this.buttonAutoSearchBg = new System.Windows.Forms.Button();
            this.pictureBox3 = new System.Windows.Forms.PictureBox();
            this.fileSystemWatcher1 = new System.IO.FileSystemWatcher();
            this.buttonBGrebuild = new System.Windows.Forms.Button();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox3)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.fileSystemWatcher1)).BeginInit();
            this.SuspendLayout();
            // 
            // buttonExit
            // 
            resources.ApplyResources(this.buttonExit, "buttonExit");
            this.buttonExit.Name = "buttonExit";
            this.buttonExit.UseVisualStyleBackColor = true;
            this.buttonExit.Click += new System.EventHandler(this.buttonExit_Click);
            // 
            // buttonStart
            // 
            resources.ApplyResources(this.buttonStart, "buttonStart");
            this.buttonStart.Name = "buttonStart";
            this.buttonStart.UseVisualStyleBackColor = true;
            this.buttonStart.Click += new System.EventHandler(this.buttonStart_Click);
            // 
            // buttonStop
            // 
            resources.ApplyResources(this.buttonStop, "buttonStop");
            this.buttonStop.Name = "buttonStop";
            this.buttonStop.UseVisualStyleBackColor = true;
            this.buttonStop.Click += new System.EventHandler(this.buttonStop_Click);
            // 
            // pictureBox1
            // 
            this.pictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            resources.ApplyResources(this.pictureBox1, "pictureBox1");
            this.pictureBox1.Name = "pictureBox1";
            this.pictureBox1.TabStop = false;
            this.pictureBox1.SizeChanged += new System.EventHandler(this.pictureBox1_SizeChanged);
            this.pictureBox1.Paint += new System.Windows.Forms.PaintEventHandler(this.pictureBox1_Paint);
            this.pictureBox1.MouseDown += new System.Windows.Forms.MouseEventHandler(this.pictureBox1_MouseDown);
            this.pictureBox1.MouseMove += new System.Windows.Forms.MouseEventHandler(this.pictureBox1_MouseMove);
            this.pictureBox1.MouseUp += new System.Windows.Forms.MouseEventHandler(this.pictureBox1_MouseUp);
            // 
            // buttonMeasure
            // 
            resources.ApplyResources(this.buttonMeasure, "buttonMeasure");
            this.buttonMeasure.Name = "buttonMeasure";
            this.buttonMeasure.UseVisualStyleBackColor = true;
            this.buttonMeasure.Click += new System.EventHandler(this.buttonMeasure_Click);
            // 
            // labelStatus
            // 
            resources.ApplyResources(this.labelStatus, "labelStatus");
            this.labelStatus.BackColor = System.Drawing.Color.Transparent;
            this.labelStatus.ForeColor = System.Drawing.Color.Red;
            this.labelStatus.Name = "labelStatus";
            // 
            // pictureBox2
            // 
            resources.ApplyResources(this.pictureBox2, "pictureBox2");
            this.pictureBox2.Name = "pictureBox2";
            this.pictureBox2.TabStop = false;
            // 
            // buttonSwitch
            // 
            this.buttonSwitch.BackColor = System.Drawing.Color.Transparent;
            resources.ApplyResources(this.buttonSwitch, "buttonSwitch");
            this.buttonSwitch.Name = "buttonSwitch";
            this.buttonSwitch.UseVisualStyleBackColor = false;
            this.buttonSwitch.Click += new System.EventHandler(this.buttonSwitch_Click);
            // 
            // labelResults
            // 
            resources.ApplyResources(this.labelResults, "labelResults");
            this.labelResults.BackColor = System.Drawing.Color.Transparent;
            this.labelResults.ForeColor = System.Drawing.Color.Red;
            this.labelResults.Name = "labelResults";
            // 
            // buttonWorkZone
            // 
            resources.ApplyResources(this.buttonWorkZone, "buttonWorkZone");
            this.buttonWorkZone.Name = "buttonWorkZone";
            this.buttonWorkZone.UseVisualStyleBackColor = true;
            this.buttonWorkZone.Click += new System.EventHandler(this.buttonWorkZone_Click);
            // 
            // buttonConfigure
            // 
            resources.ApplyResources(this.buttonConfigure, "buttonConfigure");
            this.buttonConfigure.Name = "buttonConfigure";
            this.buttonConfigure.UseVisualStyleBackColor = true;
            this.buttonConfigure.Click += new System.EventHandler(this.buttonConfigure_Click);
            // 
            // label1
            // 
            resources.ApplyResources(this.label1, "label1");
            this.label1.Name = "label1";
            // 
            // checkBoxLeft
            // 
            resources.ApplyResources(this.checkBoxLeft, "checkBoxLeft");
            this.checkBoxLeft.Name = "checkBoxLeft";
            this.checkBoxLeft.UseVisualStyleBackColor = true;
            this.checkBoxLeft.CheckedChanged += new System.EventHandler(this.checkBoxLeft_CheckedChanged);
            // 
            // checkBoxUp
            // 
            resources.ApplyResources(this.checkBoxUp, "checkBoxUp");
            this.checkBoxUp.Name = "checkBoxUp";
            this.checkBoxUp.UseVisualStyleBackColor = true;
            this.checkBoxUp.CheckedChanged += new System.EventHandler(this.checkBoxLeft_CheckedChanged);
            // 
            // checkBoxDown
            // 
            resources.ApplyResources(this.checkBoxDown, "checkBoxDown");
            this.checkBoxDown.Name = "checkBoxDown";
            this.checkBoxDown.UseVisualStyleBackColor = true;
            this.checkBoxDown.CheckedChanged += new System.EventHandler(this.checkBoxLeft_CheckedChanged);
            // 
            // checkBoxRight
            // 
            resources.ApplyResources(this.checkBoxRight, "checkBoxRight");
            this.checkBoxRight.Name = "checkBoxRight";
            this.checkBoxRight.UseVisualStyleBackColor = true;
            this.checkBoxRight.CheckedChanged += new System.EventHandler(this.checkBoxLeft_CheckedChanged);
            // 
            // buttonInstallCamera
            // 
            resources.ApplyResources(this.buttonInstallCamera, "buttonInstallCamera");
            this.buttonInstallCamera.Name = "buttonInstallCamera";
            this.buttonInstallCamera.UseVisualStyleBackColor = true;
            this.buttonInstallCamera.Click += new System.EventHandler(this.buttonInstallCamera_Click);
            // 
            // buttonBgZone
            // 
            resources.ApplyResources(this.buttonBgZone, "buttonBgZone");
            this.buttonBgZone.Name = "buttonBgZone";
            this.buttonBgZone.UseVisualStyleBackColor = true;
            this.buttonBgZone.Click += new System.EventHandler(this.buttonBgZone_Click);
            // 
            // buttonAutoSearchBg
            // 
            this.buttonAutoSearchBg.BackColor = System.Drawing.Color.Transparent;
            resources.ApplyResources(this.buttonAutoSearchBg, "buttonAutoSearchBg");
            this.buttonAutoSearchBg.Name = "buttonAutoSearchBg";
            this.buttonAutoSearchBg.UseVisualStyleBackColor = false;
            this.buttonAutoSearchBg.Click += new System.EventHandler(this.buttonAutoSearchBg_Click);
            // 
            // pictureBox3
            // 
            this.pictureBox3.Image = global::DllCsharpDemo.Properties.Resources.Zallatec307;
            resources.ApplyResources(this.pictureBox3, "pictureBox3");
            this.pictureBox3.Name = "pictureBox3";
            this.pictureBox3.TabStop = false;
            // 
            // fileSystemWatcher1
            // 
            this.fileSystemWatcher1.EnableRaisingEvents = true;
            this.fileSystemWatcher1.Filter = "*.pct";
            this.fileSystemWatcher1.SynchronizingObject = this;
            this.fileSystemWatcher1.Changed += new System.IO.FileSystemEventHandler(this.fileSystemWatcher1_Changed);
            // 
            // buttonBGrebuild
            // 
            resources.ApplyResources(this.buttonBGrebuild, "buttonBGrebuild");
            this.buttonBGrebuild.Name = "buttonBGrebuild";
            this.buttonBGrebuild.UseVisualStyleBackColor = true;
            this.buttonBGrebuild.Click += new System.EventHandler(this.buttonBGrebuild_Click);
            // 
            // Form1
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.White;
            this.Controls.Add(this.buttonBGrebuild);
            this.Controls.Add(this.pictureBox3);
            this.Controls.Add(this.buttonAutoSearchBg);
            this.Controls.Add(this.buttonBgZone);
            this.Controls.Add(this.buttonInstallCamera);
            this.Controls.Add(this.checkBoxDown);
            this.Controls.Add(this.checkBoxRight);
            this.Controls.Add(this.checkBoxUp);
            this.Controls.Add(this.checkBoxLeft);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.buttonConfigure);
            this.Controls.Add(this.buttonWorkZone);
            this.Controls.Add(this.labelResults);
            this.Controls.Add(this.buttonSwitch);
            this.Controls.Add(this.pictureBox2);
            this.Controls.Add(this.labelStatus);
            this.Controls.Add(this.buttonMeasure);
            this.Controls.Add(this.pictureBox1);
            this.Controls.Add(this.buttonStop);
            this.Controls.Add(this.buttonStart);
            this.Controls.Add(this.buttonExit);
            this.Name = "Form1";
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.Form1_FormClosed);
            this.Load += new System.EventHandler(this.Form1_Load);
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox3)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.fileSystemWatcher1)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.Button buttonExit;
        private System.Windows.Forms.Button buttonStart;
        private System.Windows.Forms.Button buttonStop;
        private System.Windows.Forms.PictureBox pictureBox1;
        private System.Windows.Forms.Button buttonMeasure;
        private System.Windows.Forms.Label labelStatus;
        private System.Windows.Forms.PictureBox pictureBox2;
        private System.Windows.Forms.Button buttonSwitch;
        private System.Windows.Forms.Label labelResults;
        private System.Windows.Forms.Button buttonWorkZone;
        private System.Windows.Forms.Button buttonConfigure;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.CheckBox checkBoxLeft;
        private System.Windows.Forms.CheckBox checkBoxUp;
        private System.Windows.Forms.CheckBox checkBoxDown;
        private System.Windows.Forms.CheckBox checkBoxRight;
        private System.Windows.Forms.Button buttonInstallCamera;
        private System.Windows.Forms.Button buttonBgZone;
        private System.Windows.Forms.Button buttonAutoSearchBg;
        private System.Windows.Forms.PictureBox pictureBox3;
        private System.IO.FileSystemWatcher fileSystemWatcher1;
        private System.Windows.Forms.Button buttonBGrebuild;
    }
}
