namespace PrintTB
{
    partial class FormDlgAbout {
        /// <summary>
        /// 必要なデザイナ変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;
        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースが破棄される場合 true、破棄されない場合は false です。</param>
        protected override void Dispose(bool disposing) {
            if (disposing && (components != null)) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows フォーム デザイナで生成されたコード
        /// <summary>
        /// デザイナ サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディタで変更しないでください。
        /// </summary>
        private void InitializeComponent() {
            this.labelCopyright = new System.Windows.Forms.Label();
            this.labelInfo2 = new System.Windows.Forms.Label();
            this.linkWebsite = new System.Windows.Forms.LinkLabel();
            this.label6 = new System.Windows.Forms.Label();
            this.labelCompany = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.buttonOk = new System.Windows.Forms.Button();
            this.labelLine = new System.Windows.Forms.Label();
            this.labelVersion = new System.Windows.Forms.Label();
            this.labelProduct = new System.Windows.Forms.Label();
            this.label4 = new System.Windows.Forms.Label();
            this.labelLanguage = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.labelEdition = new System.Windows.Forms.Label();
            this.label5 = new System.Windows.Forms.Label();
            this.labelInfo1 = new System.Windows.Forms.Label();
            this.pictureAppIcon = new System.Windows.Forms.PictureBox();
            ((System.ComponentModel.ISupportInitialize)(this.pictureAppIcon)).BeginInit();
            this.SuspendLayout();
            // 
            // labelCopyright
            // 
            this.labelCopyright.Location = new System.Drawing.Point(22, 160);
            this.labelCopyright.Name = "labelCopyright";
            this.labelCopyright.Size = new System.Drawing.Size(370, 15);
            this.labelCopyright.TabIndex = 12;
            this.labelCopyright.Text = "Copyright";
            this.labelCopyright.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // labelInfo2
            // 
            this.labelInfo2.Location = new System.Drawing.Point(22, 210);
            this.labelInfo2.Name = "labelInfo2";
            this.labelInfo2.Size = new System.Drawing.Size(370, 15);
            this.labelInfo2.TabIndex = 14;
            this.labelInfo2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // linkWebsite
            // 
            this.linkWebsite.Location = new System.Drawing.Point(150, 125);
            this.linkWebsite.Name = "linkWebsite";
            this.linkWebsite.Size = new System.Drawing.Size(240, 19);
            this.linkWebsite.TabIndex = 11;
            this.linkWebsite.TabStop = true;
            this.linkWebsite.Text = "http://www.telsano.com/";
            this.linkWebsite.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linkWebsite.VisitedLinkColor = System.Drawing.Color.Blue;
            this.linkWebsite.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.linkWebsite_LinkClicked);
            // 
            // label6
            // 
            this.label6.Location = new System.Drawing.Point(25, 125);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(120, 19);
            this.label6.TabIndex = 10;
            this.label6.Text = "Website :";
            this.label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // labelCompany
            // 
            this.labelCompany.Location = new System.Drawing.Point(150, 105);
            this.labelCompany.Name = "labelCompany";
            this.labelCompany.Size = new System.Drawing.Size(240, 19);
            this.labelCompany.TabIndex = 9;
            this.labelCompany.Text = "Company";
            this.labelCompany.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label3
            // 
            this.label3.Location = new System.Drawing.Point(75, 65);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(70, 19);
            this.label3.TabIndex = 4;
            this.label3.Text = "Version :";
            this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // label1
            // 
            this.label1.Location = new System.Drawing.Point(75, 25);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(70, 19);
            this.label1.TabIndex = 0;
            this.label1.Text = "Product :";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // buttonOk
            // 
            this.buttonOk.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.buttonOk.Location = new System.Drawing.Point(300, 255);
            this.buttonOk.Name = "buttonOk";
            this.buttonOk.Size = new System.Drawing.Size(90, 23);
            this.buttonOk.TabIndex = 16;
            this.buttonOk.Text = "OK";
            // 
            // labelLine
            // 
            this.labelLine.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.labelLine.Location = new System.Drawing.Point(11, 240);
            this.labelLine.Name = "labelLine";
            this.labelLine.Size = new System.Drawing.Size(392, 2);
            this.labelLine.TabIndex = 15;
            // 
            // labelVersion
            // 
            this.labelVersion.Location = new System.Drawing.Point(150, 65);
            this.labelVersion.Name = "labelVersion";
            this.labelVersion.Size = new System.Drawing.Size(240, 19);
            this.labelVersion.TabIndex = 5;
            this.labelVersion.Text = "0.00";
            this.labelVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // labelProduct
            // 
            this.labelProduct.Location = new System.Drawing.Point(150, 25);
            this.labelProduct.Name = "labelProduct";
            this.labelProduct.Size = new System.Drawing.Size(240, 19);
            this.labelProduct.TabIndex = 1;
            this.labelProduct.Text = "Product";
            this.labelProduct.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label4
            // 
            this.label4.Location = new System.Drawing.Point(25, 85);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(120, 19);
            this.label4.TabIndex = 6;
            this.label4.Text = "Language :";
            this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // labelLanguage
            // 
            this.labelLanguage.Location = new System.Drawing.Point(150, 85);
            this.labelLanguage.Name = "labelLanguage";
            this.labelLanguage.Size = new System.Drawing.Size(240, 19);
            this.labelLanguage.TabIndex = 7;
            this.labelLanguage.Text = "Visual C#";
            this.labelLanguage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label2
            // 
            this.label2.Location = new System.Drawing.Point(75, 45);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(70, 19);
            this.label2.TabIndex = 2;
            this.label2.Text = "Edition :";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // labelEdition
            // 
            this.labelEdition.Location = new System.Drawing.Point(150, 45);
            this.labelEdition.Name = "labelEdition";
            this.labelEdition.Size = new System.Drawing.Size(240, 19);
            this.labelEdition.TabIndex = 3;
            this.labelEdition.Text = "Edition";
            this.labelEdition.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label5
            // 
            this.label5.Location = new System.Drawing.Point(25, 105);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(120, 19);
            this.label5.TabIndex = 8;
            this.label5.Text = "Company :";
            this.label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // labelInfo1
            // 
            this.labelInfo1.Location = new System.Drawing.Point(22, 192);
            this.labelInfo1.Name = "labelInfo1";
            this.labelInfo1.Size = new System.Drawing.Size(370, 15);
            this.labelInfo1.TabIndex = 13;
            this.labelInfo1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // pictureAppIcon
            // 
            this.pictureAppIcon.Location = new System.Drawing.Point(35, 25);
            this.pictureAppIcon.Name = "pictureAppIcon";
            this.pictureAppIcon.Size = new System.Drawing.Size(32, 32);
            this.pictureAppIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            this.pictureAppIcon.TabIndex = 30;
            this.pictureAppIcon.TabStop = false;
            // 
            // FormDlgAbout
            // 
            this.AcceptButton = this.buttonOk;
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(414, 298);
            this.ControlBox = false;
            this.Controls.Add(this.labelCopyright);
            this.Controls.Add(this.labelInfo2);
            this.Controls.Add(this.linkWebsite);
            this.Controls.Add(this.label6);
            this.Controls.Add(this.labelCompany);
            this.Controls.Add(this.label3);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.buttonOk);
            this.Controls.Add(this.labelLine);
            this.Controls.Add(this.labelVersion);
            this.Controls.Add(this.labelProduct);
            this.Controls.Add(this.pictureAppIcon);
            this.Controls.Add(this.label4);
            this.Controls.Add(this.labelLanguage);
            this.Controls.Add(this.label2);
            this.Controls.Add(this.labelEdition);
            this.Controls.Add(this.label5);
            this.Controls.Add(this.labelInfo1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.Name = "FormDlgAbout";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "About";
            this.Load += new System.EventHandler(this.FormDlgAbout_Load);
            ((System.ComponentModel.ISupportInitialize)(this.pictureAppIcon)).EndInit();
            this.ResumeLayout(false);
        }
        #endregion

        private System.Windows.Forms.LinkLabel linkWebsite;
        private System.Windows.Forms.PictureBox pictureAppIcon;
        private System.Windows.Forms.Label label6;
        private System.Windows.Forms.Label labelCompany;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Button buttonOk;
        private System.Windows.Forms.Label labelLine;
        private System.Windows.Forms.Label labelVersion;
        private System.Windows.Forms.Label labelProduct;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.Label labelLanguage;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Label labelEdition;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.Label labelInfo1;
        private System.Windows.Forms.Label labelInfo2;
        private System.Windows.Forms.Label labelCopyright;
    }
}
