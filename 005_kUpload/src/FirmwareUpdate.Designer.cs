namespace kUpload
{
    partial class FirmwareUpdate
    {
        /// <summary> 
        /// Variable del diseñador necesaria.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// Limpiar los recursos que se estén usando.
        /// </summary>
        /// <param name="disposing">true si los recursos administrados se deben eliminar; false en caso contrario, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Código generado por el Diseñador de Windows Forms

        /// <summary> 
        /// Método necesario para admitir el Diseñador. No se puede modificar
        /// el contenido de este método con el editor de código.
        /// </summary>
        private void InitializeComponent()
        {
            this.kUpdateControl1 = new kUpload.kUpdateControl();
            this.kButton1 = new KMain.KControls.KButton();
            this.SuspendLayout();
            // 
            // kUpdateControl1
            // 
            this.kUpdateControl1.BackColor = System.Drawing.Color.White;
            this.kUpdateControl1.EnableControl = true;
            this.kUpdateControl1.Location = new System.Drawing.Point(12, 33);
            this.kUpdateControl1.Name = "kUpdateControl1";
            this.kUpdateControl1.Size = new System.Drawing.Size(451, 302);
            this.kUpdateControl1.TabIndex = 50;
            this.kUpdateControl1.statusChanged += new kUpload.kUpdateControl.statusChangedHandler(this.kUpdateControl1_statusChanged);
            // 
            // kButton1
            // 
            this.kButton1.ActualColor = System.Drawing.Color.FromArgb(((int)(((byte)(148)))), ((int)(((byte)(149)))), ((int)(((byte)(153)))));
            this.kButton1.BackColor = System.Drawing.Color.White;
            this.kButton1.ButtonBorderColor = System.Drawing.Color.White;
            this.kButton1.ButtonEnabled = true;
            this.kButton1.ButtonText = "CLOSE";
            this.kButton1.DisabledImage = null;
            this.kButton1.DrawImage = false;
            this.kButton1.FontSize = 9;
            this.kButton1.Image = null;
            this.kButton1.ImagePosition = new System.Drawing.Point(0, 0);
            this.kButton1.Location = new System.Drawing.Point(388, 341);
            this.kButton1.Name = "kButton1";
            this.kButton1.OverImage = null;
            this.kButton1.Seleceted = false;
            this.kButton1.SelecetedImage = null;
            this.kButton1.SelectOnClick = false;
            this.kButton1.Size = new System.Drawing.Size(75, 27);
            this.kButton1.TabIndex = 51;
            this.kButton1.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center;
            this.kButton1.Click += new System.EventHandler(this.kButton1_Click);
            // 
            // FirmwareUpdate
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(485, 379);
            this.Controls.Add(this.kButton1);
            this.Controls.Add(this.kUpdateControl1);
            this.Name = "FirmwareUpdate";
            this.Resizable = false;
            this.ShowBackImage = false;
            this.ShowInTaskbar = false;
            this.ShowMaximize = false;
            this.ShowMinimize = false;
            this.ShowTitleIcon = false;
            this.Text = "FirmwareUpdate";
            this.Controls.SetChildIndex(this.kUpdateControl1, 0);
            this.Controls.SetChildIndex(this.kButton1, 0);
            this.ResumeLayout(false);

        }

        #endregion

        private kUpdateControl kUpdateControl1;
        private KMain.KControls.KButton kButton1;
    }
}
