#pragma warning disable 1591

namespace Telsano.PrintPreview
{
    partial class AwDlgPrint {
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(AwDlgPrint));
            this.labelToEn = new System.Windows.Forms.Label();
            this.labelFromEn = new System.Windows.Forms.Label();
            this.textToPage = new System.Windows.Forms.TextBox();
            this.labelFromJa = new System.Windows.Forms.Label();
            this.textFromPage = new System.Windows.Forms.TextBox();
            this.radioAllPages = new System.Windows.Forms.RadioButton();
            this.labelToJa = new System.Windows.Forms.Label();
            this.buttonOk = new System.Windows.Forms.Button();
            this.labelCopies = new System.Windows.Forms.Label();
            this.checkCollate = new System.Windows.Forms.CheckBox();
            this.groupBox2 = new System.Windows.Forms.GroupBox();
            this.radioCurrentPage = new System.Windows.Forms.RadioButton();
            this.radioSomePages = new System.Windows.Forms.RadioButton();
            this.pictureCollateFalse = new System.Windows.Forms.PictureBox();
            this.groupBox3 = new System.Windows.Forms.GroupBox();
            this.numericCopies = new System.Windows.Forms.NumericUpDown();
            this.pictureCollateTrue = new System.Windows.Forms.PictureBox();
            this.comboPrinterName = new System.Windows.Forms.ComboBox();
            this.label1 = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.checkPrintToFile = new System.Windows.Forms.CheckBox();
            this.buttonProperty = new System.Windows.Forms.Button();
            this.label3 = new System.Windows.Forms.Label();
            this.label4 = new System.Windows.Forms.Label();
            this.label5 = new System.Windows.Forms.Label();
            this.labelInfo2 = new System.Windows.Forms.Label();
            this.labelInfo4 = new System.Windows.Forms.Label();
            this.labelInfo3 = new System.Windows.Forms.Label();
            this.labelInfo1 = new System.Windows.Forms.Label();
            this.buttonCancel = new System.Windows.Forms.Button();
            this.groupBox2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureCollateFalse)).BeginInit();
            this.groupBox3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.numericCopies)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.pictureCollateTrue)).BeginInit();
            this.groupBox1.SuspendLayout();
            this.SuspendLayout();
            // 
            // labelToEn
            // 
            this.labelToEn.Location = new System.Drawing.Point(85, 78);
            this.labelToEn.Name = "labelToEn";
            this.labelToEn.Size = new System.Drawing.Size(30, 12);
            this.labelToEn.TabIndex = 5;
            this.labelToEn.Text = "&to:";
            this.labelToEn.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // labelFromEn
            // 
            this.labelFromEn.Location = new System.Drawing.Point(85, 52);
            this.labelFromEn.Name = "labelFromEn";
            this.labelFromEn.Size = new System.Drawing.Size(30, 12);
            this.labelFromEn.TabIndex = 2;
            this.labelFromEn.Text = "&from:";
            this.labelFromEn.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // textToPage
            // 
            this.textToPage.ImeMode = System.Windows.Forms.ImeMode.Disable;
            this.textToPage.Location = new System.Drawing.Point(120, 75);
            this.textToPage.MaxLength = 5;
            this.textToPage.Name = "textToPage";
            this.textToPage.Size = new System.Drawing.Size(40, 19);
            this.textToPage.TabIndex = 6;
            this.textToPage.Text = "1";
            this.textToPage.TextChanged += new System.EventHandler(this.textToPage_TextChanged);
            // 
            // labelFromJa
            // 
            this.labelFromJa.Location = new System.Drawing.Point(165, 52);
            this.labelFromJa.Name = "labelFromJa";
            this.labelFromJa.Size = new System.Drawing.Size(85, 12);
            this.labelFromJa.TabIndex = 4;
            this.labelFromJa.Text = "";
            this.labelFromJa.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // textFromPage
            // 
            this.textFromPage.ImeMode = System.Windows.Forms.ImeMode.Disable;
            this.textFromPage.Location = new System.Drawing.Point(120, 49);
            this.textFromPage.MaxLength = 5;
            this.textFromPage.Name = "textFromPage";
            this.textFromPage.Size = new System.Drawing.Size(40, 19);
            this.textFromPage.TabIndex = 3;
            this.textFromPage.Text = "1";
            this.textFromPage.TextChanged += new System.EventHandler(this.textFromPage_TextChanged);
            // 
            // radioAllPages
            // 
            this.radioAllPages.Checked = true;
            this.radioAllPages.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.radioAllPages.Location = new System.Drawing.Point(20, 25);
            this.radioAllPages.Name = "radioAllPages";
            this.radioAllPages.Size = new System.Drawing.Size(100, 16);
            this.radioAllPages.TabIndex = 0;
            this.radioAllPages.TabStop = true;
            this.radioAllPages.Text = "&All";
            this.radioAllPages.CheckedChanged += new System.EventHandler(this.radioAllPages_CheckedChanged);
            // 
            // labelToJa
            // 
            this.labelToJa.Location = new System.Drawing.Point(165, 78);
            this.labelToJa.Name = "labelToJa";
            this.labelToJa.Size = new System.Drawing.Size(85, 12);
            this.labelToJa.TabIndex = 7;
            this.labelToJa.Text = "";
            this.labelToJa.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // buttonOk
            // 
            this.buttonOk.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.buttonOk.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.buttonOk.Location = new System.Drawing.Point(320, 285);
            this.buttonOk.Name = "buttonOk";
            this.buttonOk.Size = new System.Drawing.Size(80, 21);
            this.buttonOk.TabIndex = 3;
            this.buttonOk.Text = "OK";
            // 
            // labelCopies
            // 
            this.labelCopies.Location = new System.Drawing.Point(20, 25);
            this.labelCopies.Name = "labelCopies";
            this.labelCopies.Size = new System.Drawing.Size(105, 12);
            this.labelCopies.TabIndex = 0;
            this.labelCopies.Text = "Number of &copies:";
            this.labelCopies.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // checkCollate
            // 
            this.checkCollate.Enabled = false;
            this.checkCollate.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.checkCollate.Location = new System.Drawing.Point(20, 50);
            this.checkCollate.Name = "checkCollate";
            this.checkCollate.Size = new System.Drawing.Size(140, 18);
            this.checkCollate.TabIndex = 2;
            this.checkCollate.Text = "C&ollate";
            this.checkCollate.CheckedChanged += new System.EventHandler(this.checkCollate_CheckedChanged);
            // 
            // groupBox2
            // 
            this.groupBox2.Controls.Add(this.radioCurrentPage);
            this.groupBox2.Controls.Add(this.labelToEn);
            this.groupBox2.Controls.Add(this.labelFromEn);
            this.groupBox2.Controls.Add(this.textToPage);
            this.groupBox2.Controls.Add(this.labelFromJa);
            this.groupBox2.Controls.Add(this.textFromPage);
            this.groupBox2.Controls.Add(this.radioAllPages);
            this.groupBox2.Controls.Add(this.labelToJa);
            this.groupBox2.Controls.Add(this.radioSomePages);
            this.groupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.groupBox2.Location = new System.Drawing.Point(15, 140);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(260, 133);
            this.groupBox2.TabIndex = 1;
            this.groupBox2.TabStop = false;
            this.groupBox2.Text = "Print range";
            // 
            // radioCurrentPage
            // 
            this.radioCurrentPage.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.radioCurrentPage.Location = new System.Drawing.Point(20, 100);
            this.radioCurrentPage.Name = "radioCurrentPage";
            this.radioCurrentPage.Size = new System.Drawing.Size(200, 16);
            this.radioCurrentPage.TabIndex = 8;
            this.radioCurrentPage.Text = "C&urrent Page";
            this.radioCurrentPage.CheckedChanged += new System.EventHandler(this.radioCurrentPage_CheckedChanged);
            // 
            // radioSomePages
            // 
            this.radioSomePages.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.radioSomePages.Location = new System.Drawing.Point(20, 50);
            this.radioSomePages.Name = "radioSomePages";
            this.radioSomePages.Size = new System.Drawing.Size(100, 16);
            this.radioSomePages.TabIndex = 1;
            this.radioSomePages.Text = "Pa&ges";
            // 
            // pictureCollateFalse
            // 
            this.pictureCollateFalse.Image = ((System.Drawing.Image)(resources.GetObject("pictureCollateFalse.Image")));
            this.pictureCollateFalse.Location = new System.Drawing.Point(40, 70);
            this.pictureCollateFalse.Name = "pictureCollateFalse";
            this.pictureCollateFalse.Size = new System.Drawing.Size(100, 38);
            this.pictureCollateFalse.TabIndex = 5;
            this.pictureCollateFalse.TabStop = false;
            // 
            // groupBox3
            // 
            this.groupBox3.Controls.Add(this.pictureCollateFalse);
            this.groupBox3.Controls.Add(this.numericCopies);
            this.groupBox3.Controls.Add(this.labelCopies);
            this.groupBox3.Controls.Add(this.checkCollate);
            this.groupBox3.Controls.Add(this.pictureCollateTrue);
            this.groupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.groupBox3.Location = new System.Drawing.Point(290, 140);
            this.groupBox3.Name = "groupBox3";
            this.groupBox3.Size = new System.Drawing.Size(200, 133);
            this.groupBox3.TabIndex = 2;
            this.groupBox3.TabStop = false;
            this.groupBox3.Text = "Copies";
            // 
            // numericCopies
            // 
            this.numericCopies.ImeMode = System.Windows.Forms.ImeMode.Off;
            this.numericCopies.Location = new System.Drawing.Point(130, 22);
            this.numericCopies.Maximum = new decimal(new int[] {
            1000,
            0,
            0,
            0});
            this.numericCopies.Minimum = new decimal(new int[] {
            1,
            0,
            0,
            0});
            this.numericCopies.Name = "numericCopies";
            this.numericCopies.Size = new System.Drawing.Size(50, 19);
            this.numericCopies.TabIndex = 1;
            this.numericCopies.Value = new decimal(new int[] {
            1,
            0,
            0,
            0});
            this.numericCopies.ValueChanged += new System.EventHandler(this.numericCopies_ValueChanged);
            // 
            // pictureCollateTrue
            // 
            this.pictureCollateTrue.Image = ((System.Drawing.Image)(resources.GetObject("pictureCollateTrue.Image")));
            this.pictureCollateTrue.Location = new System.Drawing.Point(40, 70);
            this.pictureCollateTrue.Name = "pictureCollateTrue";
            this.pictureCollateTrue.Size = new System.Drawing.Size(100, 38);
            this.pictureCollateTrue.TabIndex = 5;
            this.pictureCollateTrue.TabStop = false;
            this.pictureCollateTrue.Visible = false;
            // 
            // comboPrinterName
            // 
            this.comboPrinterName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.comboPrinterName.Location = new System.Drawing.Point(95, 21);
            this.comboPrinterName.Name = "comboPrinterName";
            this.comboPrinterName.Size = new System.Drawing.Size(250, 20);
            this.comboPrinterName.TabIndex = 1;
            this.comboPrinterName.SelectedIndexChanged += new System.EventHandler(this.comboPrinterName_SelectedIndexChanged);
            // 
            // label1
            // 
            this.label1.Location = new System.Drawing.Point(20, 25);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(70, 12);
            this.label1.TabIndex = 0;
            this.label1.Text = "&Name:";
            // 
            // label2
            // 
            this.label2.Location = new System.Drawing.Point(20, 48);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(70, 12);
            this.label2.TabIndex = 2;
            this.label2.Text = "Status:";
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.checkPrintToFile);
            this.groupBox1.Controls.Add(this.buttonProperty);
            this.groupBox1.Controls.Add(this.comboPrinterName);
            this.groupBox1.Controls.Add(this.label1);
            this.groupBox1.Controls.Add(this.label2);
            this.groupBox1.Controls.Add(this.label3);
            this.groupBox1.Controls.Add(this.label4);
            this.groupBox1.Controls.Add(this.label5);
            this.groupBox1.Controls.Add(this.labelInfo2);
            this.groupBox1.Controls.Add(this.labelInfo4);
            this.groupBox1.Controls.Add(this.labelInfo3);
            this.groupBox1.Controls.Add(this.labelInfo1);
            this.groupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.groupBox1.Location = new System.Drawing.Point(15, 10);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(475, 120);
            this.groupBox1.TabIndex = 0;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "Printer";
            // 
            // checkPrintToFile
            // 
            this.checkPrintToFile.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.checkPrintToFile.Location = new System.Drawing.Point(355, 90);
            this.checkPrintToFile.Name = "checkPrintToFile";
            this.checkPrintToFile.Size = new System.Drawing.Size(115, 18);
            this.checkPrintToFile.TabIndex = 11;
            this.checkPrintToFile.Text = "Print to fi&le";
            // 
            // buttonProperty
            // 
            this.buttonProperty.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.buttonProperty.Location = new System.Drawing.Point(355, 21);
            this.buttonProperty.Name = "buttonProperty";
            this.buttonProperty.Size = new System.Drawing.Size(100, 21);
            this.buttonProperty.TabIndex = 10;
            this.buttonProperty.Text = "&Properties";
            this.buttonProperty.Click += new System.EventHandler(this.buttonProperty_Click);
            // 
            // label3
            // 
            this.label3.Location = new System.Drawing.Point(20, 63);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(70, 12);
            this.label3.TabIndex = 4;
            this.label3.Text = "Type:";
            // 
            // label4
            // 
            this.label4.Location = new System.Drawing.Point(20, 78);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(70, 12);
            this.label4.TabIndex = 6;
            this.label4.Text = "Where:";
            // 
            // label5
            // 
            this.label5.Location = new System.Drawing.Point(20, 93);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(70, 12);
            this.label5.TabIndex = 8;
            this.label5.Text = "Comment:";
            // 
            // labelInfo2
            // 
            this.labelInfo2.Location = new System.Drawing.Point(95, 63);
            this.labelInfo2.Name = "labelInfo2";
            this.labelInfo2.Size = new System.Drawing.Size(355, 12);
            this.labelInfo2.TabIndex = 5;
            // 
            // labelInfo4
            // 
            this.labelInfo4.Location = new System.Drawing.Point(95, 93);
            this.labelInfo4.Name = "labelInfo4";
            this.labelInfo4.Size = new System.Drawing.Size(245, 12);
            this.labelInfo4.TabIndex = 9;
            // 
            // labelInfo3
            // 
            this.labelInfo3.Location = new System.Drawing.Point(95, 78);
            this.labelInfo3.Name = "labelInfo3";
            this.labelInfo3.Size = new System.Drawing.Size(355, 12);
            this.labelInfo3.TabIndex = 7;
            // 
            // labelInfo1
            // 
            this.labelInfo1.Location = new System.Drawing.Point(95, 48);
            this.labelInfo1.Name = "labelInfo1";
            this.labelInfo1.Size = new System.Drawing.Size(355, 12);
            this.labelInfo1.TabIndex = 3;
            // 
            // buttonCancel
            // 
            this.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.buttonCancel.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.buttonCancel.Location = new System.Drawing.Point(410, 285);
            this.buttonCancel.Name = "buttonCancel";
            this.buttonCancel.Size = new System.Drawing.Size(80, 21);
            this.buttonCancel.TabIndex = 4;
            this.buttonCancel.Text = "Cancel";
            // 
            // AwDlgPrint
            // 
            this.AcceptButton = this.buttonOk;
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.CancelButton = this.buttonCancel;
            this.ClientSize = new System.Drawing.Size(504, 318);
            this.ControlBox = false;
            this.Controls.Add(this.buttonOk);
            this.Controls.Add(this.groupBox2);
            this.Controls.Add(this.groupBox3);
            this.Controls.Add(this.groupBox1);
            this.Controls.Add(this.buttonCancel);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.KeyPreview = true;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "AwDlgPrint";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Print";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.AwDlgPrint_FormClosing);
            this.Load += new System.EventHandler(this.AwDlgPrint_Load);
            this.groupBox2.ResumeLayout(false);
            this.groupBox2.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureCollateFalse)).EndInit();
            this.groupBox3.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.numericCopies)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.pictureCollateTrue)).EndInit();
            this.groupBox1.ResumeLayout(false);
            this.ResumeLayout(false);
        }
        #endregion

        private System.Windows.Forms.Label labelToEn;
        private System.Windows.Forms.Label labelFromEn;
        private System.Windows.Forms.TextBox textToPage;
        private System.Windows.Forms.Label labelFromJa;
        private System.Windows.Forms.TextBox textFromPage;
        private System.Windows.Forms.RadioButton radioAllPages;
        private System.Windows.Forms.Label labelToJa;
        private System.Windows.Forms.Button buttonOk;
        private System.Windows.Forms.Label labelCopies;
        private System.Windows.Forms.CheckBox checkCollate;
        private System.Windows.Forms.GroupBox groupBox2;
        private System.Windows.Forms.RadioButton radioSomePages;
        private System.Windows.Forms.PictureBox pictureCollateFalse;
        private System.Windows.Forms.GroupBox groupBox3;
        private System.Windows.Forms.NumericUpDown numericCopies;
        private System.Windows.Forms.PictureBox pictureCollateTrue;
        private System.Windows.Forms.ComboBox comboPrinterName;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.CheckBox checkPrintToFile;
        private System.Windows.Forms.Button buttonProperty;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.Label labelInfo2;
        private System.Windows.Forms.Label labelInfo4;
        private System.Windows.Forms.Label labelInfo3;
        private System.Windows.Forms.Label labelInfo1;
        private System.Windows.Forms.Button buttonCancel;
        private System.Windows.Forms.RadioButton radioCurrentPage;
    }
}
#pragma warning restore 1591
