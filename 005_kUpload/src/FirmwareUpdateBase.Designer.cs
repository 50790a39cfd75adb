namespace kUpload
{
    partial class FirmwareUpdateBase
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
            this.kUpdateControlBase1 = new kUpload.KUpdateControlBase();
            this.kButton1 = new KMain.KControls.KButton();
            this.SuspendLayout();
            // 
            // kUpdateControlBase1
            // 
            this.kUpdateControlBase1.BackColor = System.Drawing.Color.White;
            this.kUpdateControlBase1.ConnectedModelName = "";
            this.kUpdateControlBase1.KnetID = 1;
            this.kUpdateControlBase1.KnetIDEnabled = false;
            this.kUpdateControlBase1.Location = new System.Drawing.Point(12, 43);
            this.kUpdateControlBase1.Name = "kUpdateControlBase1";
            this.kUpdateControlBase1.Size = new System.Drawing.Size(425, 266);
            this.kUpdateControlBase1.TabIndex = 12;
            // 
            // kButton1
            // 
            this.kButton1.ActualColor = System.Drawing.Color.FromArgb(((int)(((byte)(148)))), ((int)(((byte)(149)))), ((int)(((byte)(153)))));
            this.kButton1.BackColor = System.Drawing.Color.White;
            this.kButton1.BorderRadius = 5;
            this.kButton1.ButtonBorderColor = System.Drawing.Color.White;
            this.kButton1.ButtonEnabled = true;
            this.kButton1.ButtonText = "Close";
            this.kButton1.DisabledImage = null;
            this.kButton1.DrawImage = false;
            this.kButton1.FontSize = 9;
            this.kButton1.Image = null;
            this.kButton1.ImagePosition = new System.Drawing.Point(0, 0);
            this.kButton1.Location = new System.Drawing.Point(353, 321);
            this.kButton1.Name = "kButton1";
            this.kButton1.OverImage = null;
            this.kButton1.Seleceted = false;
            this.kButton1.SelecetedImage = null;
            this.kButton1.SelectOnClick = false;
            this.kButton1.Size = new System.Drawing.Size(76, 24);
            this.kButton1.TabIndex = 13;
            this.kButton1.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center;
            this.kButton1.Click += new System.EventHandler(this.kButton1_Click);
            // 
            // FirmwareUpdateBase
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(445, 357);
            this.Controls.Add(this.kButton1);
            this.Controls.Add(this.kUpdateControlBase1);
            this.MaximumSize = new System.Drawing.Size(1680, 1022);
            this.Name = "FirmwareUpdateBase";
            this.Resizable = false;
            this.ShowBackImage = false;
            this.ShowInTaskbar = false;
            this.ShowMaximize = false;
            this.ShowMinimize = false;
            this.ShowTitleIcon = false;
            this.Text = "Firmware Update";
            this.Controls.SetChildIndex(this.kUpdateControlBase1, 0);
            this.Controls.SetChildIndex(this.kButton1, 0);
            this.ResumeLayout(false);

        }

        #endregion

        private KUpdateControlBase kUpdateControlBase1;
        private KMain.KControls.KButton kButton1;

    }
}
