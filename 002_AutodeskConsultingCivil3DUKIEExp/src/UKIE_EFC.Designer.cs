namespace Autodesk.Consulting.Civil3D.UKIE_ExportForConstruction
{
    partial class UKIE_EFC
    {
        private System.ComponentModel.IContainer components = null;
        private System.Windows.Forms.GroupBox groupBox3;
        private System.Windows.Forms.CheckBox chk2DExport;
        private System.Windows.Forms.Button btnExport;
        private System.Windows.Forms.CheckBox chkOpenDrawing;
        private System.Windows.Forms.Button btnFileSave;
        private System.Windows.Forms.TextBox txtFileSave;
        private System.Windows.Forms.CheckBox chkSaveNewDrawing;
        private System.Windows.Forms.CheckBox chkJoin;
        private System.Windows.Forms.ComboBox cmbLayer;
        private System.Windows.Forms.CheckBox chkLayer;
        private System.Windows.Forms.GroupBox gbCorridors;
        private System.Windows.Forms.CheckedListBox lstCorridorFeatureLines;
        private System.Windows.Forms.ComboBox cmbCorridors;
        private System.Windows.Forms.GroupBox gbSites;
        private System.Windows.Forms.CheckedListBox lstSiteFeatureLines;
        private System.Windows.Forms.ComboBox cmbSites;
        private System.Windows.Forms.SaveFileDialog saveFileDialog1;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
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
            this.groupBox3 = new System.Windows.Forms.GroupBox();
            this.chk2DExport = new System.Windows.Forms.CheckBox();
            this.btnExport = new System.Windows.Forms.Button();
            this.chkOpenDrawing = new System.Windows.Forms.CheckBox();
            this.btnFileSave = new System.Windows.Forms.Button();
            this.txtFileSave = new System.Windows.Forms.TextBox();
            this.chkSaveNewDrawing = new System.Windows.Forms.CheckBox();
            this.chkJoin = new System.Windows.Forms.CheckBox();
            this.cmbLayer = new System.Windows.Forms.ComboBox();
            this.chkLayer = new System.Windows.Forms.CheckBox();
            this.gbCorridors = new System.Windows.Forms.GroupBox();
            this.lstCorridorFeatureLines = new System.Windows.Forms.CheckedListBox();
            this.cmbCorridors = new System.Windows.Forms.ComboBox();
            this.gbSites = new System.Windows.Forms.GroupBox();
            this.lstSiteFeatureLines = new System.Windows.Forms.CheckedListBox();
            this.cmbSites = new System.Windows.Forms.ComboBox();
            this.saveFileDialog1 = new System.Windows.Forms.SaveFileDialog();
            this.groupBox3.SuspendLayout();
            this.gbCorridors.SuspendLayout();
            this.gbSites.SuspendLayout();
            this.SuspendLayout();
            // 
            // groupBox3
            // 
            this.groupBox3.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
            | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.groupBox3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.groupBox3.Controls.Add(this.chk2DExport);
            this.groupBox3.Controls.Add(this.btnExport);
            this.groupBox3.Controls.Add(this.chkOpenDrawing);
            this.groupBox3.Controls.Add(this.btnFileSave);
            this.groupBox3.Controls.Add(this.txtFileSave);
            this.groupBox3.Controls.Add(this.chkSaveNewDrawing);
            this.groupBox3.Controls.Add(this.chkJoin);
            this.groupBox3.Controls.Add(this.cmbLayer);
            this.groupBox3.Controls.Add(this.chkLayer);
            this.groupBox3.Location = new System.Drawing.Point(12, 366);
            this.groupBox3.Name = "groupBox3";
            this.groupBox3.Size = new System.Drawing.Size(340, 248);
            this.groupBox3.TabIndex = 3;
            this.groupBox3.TabStop = false;
            this.groupBox3.Text = "Export Options";
            // 
            // chk2DExport
            // 
            this.chk2DExport.AutoSize = true;
            this.chk2DExport.Location = new System.Drawing.Point(31, 147);
            this.chk2DExport.Name = "chk2DExport";
            this.chk2DExport.Size = new System.Drawing.Size(124, 17);
            this.chk2DExport.TabIndex = 10;
            this.chk2DExport.Text = "Export a 2D Drawing";
            this.chk2DExport.UseVisualStyleBackColor = true;
            this.chk2DExport.CheckedChanged += new System.EventHandler(this.Chk2DExport_CheckedChanged);
            // 
            // btnExport
            // 
            this.btnExport.Location = new System.Drawing.Point(9, 203);
            this.btnExport.Name = "btnExport";
            this.btnExport.Size = new System.Drawing.Size(318, 23);
            this.btnExport.TabIndex = 0;
            this.btnExport.Text = "Export Feature Lines";
            this.btnExport.UseVisualStyleBackColor = true;
            this.btnExport.Click += new System.EventHandler(this.BtnExport_Click);
            // 
            // chkOpenDrawing
            // 
            this.chkOpenDrawing.AutoSize = true;
            this.chkOpenDrawing.Location = new System.Drawing.Point(31, 171);
            this.chkOpenDrawing.Name = "chkOpenDrawing";
            this.chkOpenDrawing.Size = new System.Drawing.Size(112, 17);
            this.chkOpenDrawing.TabIndex = 9;
            this.chkOpenDrawing.Text = "Open the Drawing";
            this.chkOpenDrawing.UseVisualStyleBackColor = true;
            this.chkOpenDrawing.CheckedChanged += new System.EventHandler(this.ChkOpenDrawing_CheckedChanged);
            // 
            // btnFileSave
            // 
            this.btnFileSave.Location = new System.Drawing.Point(301, 115);
            this.btnFileSave.Name = "btnFileSave";
            this.btnFileSave.Size = new System.Drawing.Size(26, 23);
            this.btnFileSave.TabIndex = 8;
            this.btnFileSave.Text = "...";
            this.btnFileSave.UseVisualStyleBackColor = true;
            this.btnFileSave.Click += new System.EventHandler(this.BtnFileSave_Click);
            // 
            // txtFileSave
            // 
            this.txtFileSave.Location = new System.Drawing.Point(31, 118);
            this.txtFileSave.Name = "txtFileSave";
            this.txtFileSave.Size = new System.Drawing.Size(262, 20);
            this.txtFileSave.TabIndex = 7;
            // 
            // chkSaveNewDrawing
            // 
            this.chkSaveNewDrawing.AutoSize = true;
            this.chkSaveNewDrawing.Location = new System.Drawing.Point(13, 95);
            this.chkSaveNewDrawing.Name = "chkSaveNewDrawing";
            this.chkSaveNewDrawing.Size = new System.Drawing.Size(138, 17);
            this.chkSaveNewDrawing.TabIndex = 6;
            this.chkSaveNewDrawing.Text = "Save in a New Drawing";
            this.chkSaveNewDrawing.UseVisualStyleBackColor = true;
            this.chkSaveNewDrawing.CheckedChanged += new System.EventHandler(this.ChkSaveNewDrawing_CheckedChanged);
            // 
            // chkJoin
            // 
            this.chkJoin.AutoSize = true;
            this.chkJoin.Location = new System.Drawing.Point(13, 72);
            this.chkJoin.Name = "chkJoin";
            this.chkJoin.Size = new System.Drawing.Size(136, 17);
            this.chkJoin.TabIndex = 5;
            this.chkJoin.Text = "Join AutoCAD Polylines";
            this.chkJoin.UseVisualStyleBackColor = true;
            this.chkJoin.CheckedChanged += new System.EventHandler(this.ChkJoin_CheckedChanged);
            // 
            // cmbLayer
            // 
            this.cmbLayer.FormattingEnabled = true;
            this.cmbLayer.Location = new System.Drawing.Point(31, 45);
            this.cmbLayer.Name = "cmbLayer";
            this.cmbLayer.Size = new System.Drawing.Size(296, 21);
            this.cmbLayer.Sorted = true;
            this.cmbLayer.TabIndex = 4;
            this.cmbLayer.SelectedIndexChanged += new System.EventHandler(this.CmbLayer_SelectedIndexChanged);
            // 
            // chkLayer
            // 
            this.chkLayer.AutoSize = true;
            this.chkLayer.Location = new System.Drawing.Point(13, 22);
            this.chkLayer.Name = "chkLayer";
            this.chkLayer.Size = new System.Drawing.Size(160, 17);
            this.chkLayer.TabIndex = 3;
            this.chkLayer.Text = "Use Existing AutoCAD Layer";
            this.chkLayer.UseVisualStyleBackColor = true;
            this.chkLayer.CheckedChanged += new System.EventHandler(this.ChkLayer_CheckedChanged);
            // 
            // gbCorridors
            // 
            this.gbCorridors.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.gbCorridors.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.gbCorridors.Controls.Add(this.lstCorridorFeatureLines);
            this.gbCorridors.Controls.Add(this.cmbCorridors);
            this.gbCorridors.Location = new System.Drawing.Point(12, 12);
            this.gbCorridors.Name = "gbCorridors";
            this.gbCorridors.Size = new System.Drawing.Size(340, 184);
            this.gbCorridors.TabIndex = 4;
            this.gbCorridors.TabStop = false;
            this.gbCorridors.Text = "Corridors";
            // 
            // lstCorridorFeatureLines
            // 
            this.lstCorridorFeatureLines.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
            | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.lstCorridorFeatureLines.CheckOnClick = true;
            this.lstCorridorFeatureLines.FormattingEnabled = true;
            this.lstCorridorFeatureLines.Location = new System.Drawing.Point(13, 46);
            this.lstCorridorFeatureLines.MultiColumn = true;
            this.lstCorridorFeatureLines.Name = "lstCorridorFeatureLines";
            this.lstCorridorFeatureLines.Size = new System.Drawing.Size(316, 124);
            this.lstCorridorFeatureLines.Sorted = true;
            this.lstCorridorFeatureLines.TabIndex = 2;
            this.lstCorridorFeatureLines.SelectedIndexChanged += new System.EventHandler(this.LstCorridorFeatureLines_SelectedIndexChanged);
            // 
            // cmbCorridors
            // 
            this.cmbCorridors.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.cmbCorridors.FormattingEnabled = true;
            this.cmbCorridors.Location = new System.Drawing.Point(13, 19);
            this.cmbCorridors.Name = "cmbCorridors";
            this.cmbCorridors.Size = new System.Drawing.Size(316, 21);
            this.cmbCorridors.TabIndex = 0;
            this.cmbCorridors.SelectedIndexChanged += new System.EventHandler(this.CmbCorridors_SelectedIndexChanged);
            // 
            // gbSites
            // 
            this.gbSites.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.gbSites.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.gbSites.Controls.Add(this.lstSiteFeatureLines);
            this.gbSites.Controls.Add(this.cmbSites);
            this.gbSites.Location = new System.Drawing.Point(12, 202);
            this.gbSites.Name = "gbSites";
            this.gbSites.Size = new System.Drawing.Size(340, 158);
            this.gbSites.TabIndex = 5;
            this.gbSites.TabStop = false;
            this.gbSites.Text = "Sites \\ Feature Lines";
            // 
            // lstSiteFeatureLines
            // 
            this.lstSiteFeatureLines.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
            | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.lstSiteFeatureLines.CheckOnClick = true;
            this.lstSiteFeatureLines.FormattingEnabled = true;
            this.lstSiteFeatureLines.Location = new System.Drawing.Point(13, 46);
            this.lstSiteFeatureLines.MultiColumn = true;
            this.lstSiteFeatureLines.Name = "lstSiteFeatureLines";
            this.lstSiteFeatureLines.Size = new System.Drawing.Size(316, 94);
            this.lstSiteFeatureLines.Sorted = true;
            this.lstSiteFeatureLines.TabIndex = 3;
            this.lstSiteFeatureLines.SelectedValueChanged += new System.EventHandler(this.LstSiteFeatureLines_SelectedIndexChanged);
            // 
            // cmbSites
            // 
            this.cmbSites.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.cmbSites.FormattingEnabled = true;
            this.cmbSites.Location = new System.Drawing.Point(13, 19);
            this.cmbSites.Name = "cmbSites";
            this.cmbSites.Size = new System.Drawing.Size(316, 21);
            this.cmbSites.TabIndex = 1;
            this.cmbSites.SelectedIndexChanged += new System.EventHandler(this.CmbSites_SelectedIndexChanged);
            // 
            // UKIE_EFC
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.AutoSize = true;
            this.ClientSize = new System.Drawing.Size(364, 626);
            this.Controls.Add(this.gbSites);
            this.Controls.Add(this.gbCorridors);
            this.Controls.Add(this.groupBox3);
            this.Name = "UKIE_EFC";
            this.Text = "Export For Construction (UKIE)";
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.UKIE_EFC_FormClosed);
            this.Load += new System.EventHandler(this.UKIE_EFC_Load);
            this.groupBox3.ResumeLayout(false);
            this.groupBox3.PerformLayout();
            this.gbCorridors.ResumeLayout(false);
            this.gbSites.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
